<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblBorderH = New System.Windows.Forms.Label()
        Me.lblBorderW = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ファイルToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.新規作成ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.画像の取得ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.名前を付けて保存ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.出力先設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.現在の位置サイズToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NowPositionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.出力先フォルダの指定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOutput_Path = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.標準出力形式ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnustd_bitmap_Flg1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.画質ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnustd_bitmap_Flg2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnustd_bitmap_Flg3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnunot_open_ask_msgbox_Flg = New System.Windows.Forms.ToolStripMenuItem()
        Me.連続処理ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.現在同じ条件ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.設定保存呼出ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.現在の設定を保存するToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.保存した設定を読み込むToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.終了ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.拡大縮小ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.倍率指定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.拡大ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.縮小ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.左余白追加ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.左余白減少ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.上余白追加ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.上余白減少ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.背景ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.余白の色ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.余白の色を自動設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.余白の色を画像から指定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.余白を画像にするToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.背景画像の選択ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.背景画像の並べ方ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBackGourndImage_Flg0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBackGourndImage_Flg2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBackGourndImage_Flg1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBackGourndImage_Flg3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBackGourndImage_Flg4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.透過して上乗せするToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.領域指定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.幅ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.高さToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.幅と高さのサイズを交換ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.基本サイズToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.X600ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.X480ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.X336ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.X235ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.X120ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.主たる待受サイズToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.X1280ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.X960ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.X854ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.X800ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.X400ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.X320ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.画像を明るくするToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.画像を暗くするToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.コントラストを上げるToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.コントラストを下げるToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.回転と反転ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.左に90度ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.右に90度ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.水平反転ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.垂直反転ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.設定のリセットToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.設定リセットToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.明るさリセットToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.コントラストのリセットToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.timIdo = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.Panel1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(551, 330)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 22)
        Me.ToolStripContainer1.Size = New System.Drawing.Size(551, 376)
        Me.ToolStripContainer1.TabIndex = 3
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.MenuStrip1)
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.lblBorderH)
        Me.Panel1.Controls.Add(Me.lblBorderW)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(551, 330)
        Me.Panel1.TabIndex = 1
        '
        'lblBorderH
        '
        Me.lblBorderH.BackColor = System.Drawing.Color.DarkGray
        Me.lblBorderH.Location = New System.Drawing.Point(381, 170)
        Me.lblBorderH.Name = "lblBorderH"
        Me.lblBorderH.Size = New System.Drawing.Size(84, 35)
        Me.lblBorderH.TabIndex = 1
        Me.lblBorderH.Visible = False
        '
        'lblBorderW
        '
        Me.lblBorderW.BackColor = System.Drawing.Color.DarkGray
        Me.lblBorderW.Location = New System.Drawing.Point(381, 124)
        Me.lblBorderW.Name = "lblBorderW"
        Me.lblBorderW.Size = New System.Drawing.Size(84, 35)
        Me.lblBorderW.TabIndex = 1
        Me.lblBorderW.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Location = New System.Drawing.Point(20, 54)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(246, 151)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.None
        ' Mono's menu font is 11 points, against 9 on Windows, which pushed the last menu out of a
        ' 240-pixel frame.
        Me.MenuStrip1.Font = New System.Drawing.Font(System.Drawing.SystemFonts.MenuFont.FontFamily, 9.0!)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイルToolStripMenuItem, Me.拡大縮小ToolStripMenuItem, Me.領域指定ToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(551, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ファイルToolStripMenuItem
        '
        Me.ファイルToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.新規作成ToolStripMenuItem, Me.画像の取得ToolStripMenuItem, Me.名前を付けて保存ToolStripMenuItem, Me.ToolStripMenuItem1, Me.出力先設定ToolStripMenuItem, Me.連続処理ToolStripMenuItem, Me.設定保存呼出ToolStripMenuItem, Me.ToolStripMenuItem9, Me.終了ToolStripMenuItem})
        Me.ファイルToolStripMenuItem.Name = "ファイルToolStripMenuItem"
        Me.ファイルToolStripMenuItem.Size = New System.Drawing.Size(53, 20)
        Me.ファイルToolStripMenuItem.Text = "ファイル"
        '
        '新規作成ToolStripMenuItem
        '
        Me.新規作成ToolStripMenuItem.Name = "新規作成ToolStripMenuItem"
        Me.新規作成ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.新規作成ToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.新規作成ToolStripMenuItem.Text = "新規作成"
        '
        '画像の取得ToolStripMenuItem
        '
        Me.画像の取得ToolStripMenuItem.Name = "画像の取得ToolStripMenuItem"
        Me.画像の取得ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.画像の取得ToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.画像の取得ToolStripMenuItem.Text = "出力先に保存"
        '
        '名前を付けて保存ToolStripMenuItem
        '
        Me.名前を付けて保存ToolStripMenuItem.Name = "名前を付けて保存ToolStripMenuItem"
        Me.名前を付けて保存ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.名前を付けて保存ToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.名前を付けて保存ToolStripMenuItem.Text = "名前を付けて保存"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(199, 6)
        '
        '出力先設定ToolStripMenuItem
        '
        Me.出力先設定ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.現在の位置サイズToolStripMenuItem, Me.出力先フォルダの指定ToolStripMenuItem, Me.ToolStripMenuItem8, Me.標準出力形式ToolStripMenuItem, Me.mnunot_open_ask_msgbox_Flg})
        Me.出力先設定ToolStripMenuItem.Name = "出力先設定ToolStripMenuItem"
        Me.出力先設定ToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.出力先設定ToolStripMenuItem.Text = "動作設定"
        '
        '現在の位置サイズToolStripMenuItem
        '
        Me.現在の位置サイズToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NowPositionToolStripMenuItem})
        Me.現在の位置サイズToolStripMenuItem.Name = "現在の位置サイズToolStripMenuItem"
        Me.現在の位置サイズToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.現在の位置サイズToolStripMenuItem.Text = "現在の位置・サイズ"
        '
        'NowPositionToolStripMenuItem
        '
        Me.NowPositionToolStripMenuItem.Enabled = False
        Me.NowPositionToolStripMenuItem.Name = "NowPositionToolStripMenuItem"
        Me.NowPositionToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.NowPositionToolStripMenuItem.Text = "NowPosition"
        '
        '出力先フォルダの指定ToolStripMenuItem
        '
        Me.出力先フォルダの指定ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOutput_Path})
        Me.出力先フォルダの指定ToolStripMenuItem.Name = "出力先フォルダの指定ToolStripMenuItem"
        Me.出力先フォルダの指定ToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.出力先フォルダの指定ToolStripMenuItem.Text = "出力先パスの変更"
        '
        'mnuOutput_Path
        '
        Me.mnuOutput_Path.Name = "mnuOutput_Path"
        Me.mnuOutput_Path.Size = New System.Drawing.Size(113, 22)
        Me.mnuOutput_Path.Text = "出力先:"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(230, 6)
        '
        '標準出力形式ToolStripMenuItem
        '
        Me.標準出力形式ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnustd_bitmap_Flg1, Me.mnustd_bitmap_Flg2, Me.mnustd_bitmap_Flg3})
        Me.標準出力形式ToolStripMenuItem.Name = "標準出力形式ToolStripMenuItem"
        Me.標準出力形式ToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.標準出力形式ToolStripMenuItem.Text = "標準出力形式"
        '
        'mnustd_bitmap_Flg1
        '
        Me.mnustd_bitmap_Flg1.Checked = True
        Me.mnustd_bitmap_Flg1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnustd_bitmap_Flg1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.画質ToolStripMenuItem})
        Me.mnustd_bitmap_Flg1.Name = "mnustd_bitmap_Flg1"
        Me.mnustd_bitmap_Flg1.Size = New System.Drawing.Size(99, 22)
        Me.mnustd_bitmap_Flg1.Text = "JPEG"
        '
        '画質ToolStripMenuItem
        '
        Me.画質ToolStripMenuItem.Name = "画質ToolStripMenuItem"
        Me.画質ToolStripMenuItem.Size = New System.Drawing.Size(110, 22)
        Me.画質ToolStripMenuItem.Text = "画質："
        '
        'mnustd_bitmap_Flg2
        '
        Me.mnustd_bitmap_Flg2.Checked = True
        Me.mnustd_bitmap_Flg2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnustd_bitmap_Flg2.Name = "mnustd_bitmap_Flg2"
        Me.mnustd_bitmap_Flg2.Size = New System.Drawing.Size(99, 22)
        Me.mnustd_bitmap_Flg2.Text = "PNG"
        '
        'mnustd_bitmap_Flg3
        '
        Me.mnustd_bitmap_Flg3.Checked = True
        Me.mnustd_bitmap_Flg3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnustd_bitmap_Flg3.Name = "mnustd_bitmap_Flg3"
        Me.mnustd_bitmap_Flg3.Size = New System.Drawing.Size(99, 22)
        Me.mnustd_bitmap_Flg3.Text = "BMP"
        '
        'mnunot_open_ask_msgbox_Flg
        '
        Me.mnunot_open_ask_msgbox_Flg.Checked = True
        Me.mnunot_open_ask_msgbox_Flg.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnunot_open_ask_msgbox_Flg.Name = "mnunot_open_ask_msgbox_Flg"
        Me.mnunot_open_ask_msgbox_Flg.Size = New System.Drawing.Size(233, 22)
        Me.mnunot_open_ask_msgbox_Flg.Text = "保存した際のメッセージ表示しない"
        '
        '連続処理ToolStripMenuItem
        '
        Me.連続処理ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.現在同じ条件ToolStripMenuItem})
        Me.連続処理ToolStripMenuItem.Name = "連続処理ToolStripMenuItem"
        Me.連続処理ToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.連続処理ToolStripMenuItem.Text = "一括処理"
        '
        '現在同じ条件ToolStripMenuItem
        '
        Me.現在同じ条件ToolStripMenuItem.Name = "現在同じ条件ToolStripMenuItem"
        Me.現在同じ条件ToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.現在同じ条件ToolStripMenuItem.Text = "現在と同じ条件で複数の画像を切り抜く"
        '
        '設定保存呼出ToolStripMenuItem
        '
        Me.設定保存呼出ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.現在の設定を保存するToolStripMenuItem, Me.保存した設定を読み込むToolStripMenuItem})
        Me.設定保存呼出ToolStripMenuItem.Name = "設定保存呼出ToolStripMenuItem"
        Me.設定保存呼出ToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.設定保存呼出ToolStripMenuItem.Text = "設定保存・呼出"
        '
        '現在の設定を保存するToolStripMenuItem
        '
        Me.現在の設定を保存するToolStripMenuItem.Name = "現在の設定を保存するToolStripMenuItem"
        Me.現在の設定を保存するToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.現在の設定を保存するToolStripMenuItem.Text = "現在の設定を、保存する"
        '
        '保存した設定を読み込むToolStripMenuItem
        '
        Me.保存した設定を読み込むToolStripMenuItem.Name = "保存した設定を読み込むToolStripMenuItem"
        Me.保存した設定を読み込むToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.保存した設定を読み込むToolStripMenuItem.Text = "保存した設定を、読み込む"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(199, 6)
        '
        '終了ToolStripMenuItem
        '
        Me.終了ToolStripMenuItem.Name = "終了ToolStripMenuItem"
        Me.終了ToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.終了ToolStripMenuItem.Text = "ソフトの終了"
        '
        '拡大縮小ToolStripMenuItem
        '
        Me.拡大縮小ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.倍率指定ToolStripMenuItem, Me.拡大ToolStripMenuItem, Me.縮小ToolStripMenuItem, Me.ToolStripMenuItem2, Me.左余白追加ToolStripMenuItem, Me.左余白減少ToolStripMenuItem, Me.上余白追加ToolStripMenuItem, Me.上余白減少ToolStripMenuItem, Me.ToolStripMenuItem3, Me.背景ToolStripMenuItem, Me.余白を画像にするToolStripMenuItem, Me.透過して上乗せするToolStripMenuItem})
        Me.拡大縮小ToolStripMenuItem.Name = "拡大縮小ToolStripMenuItem"
        Me.拡大縮小ToolStripMenuItem.Size = New System.Drawing.Size(73, 20)
        Me.拡大縮小ToolStripMenuItem.Text = "拡縮・余白"
        '
        '倍率指定ToolStripMenuItem
        '
        Me.倍率指定ToolStripMenuItem.Name = "倍率指定ToolStripMenuItem"
        Me.倍率指定ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Space), System.Windows.Forms.Keys)
        Me.倍率指定ToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.倍率指定ToolStripMenuItem.Text = "倍率指定"
        '
        '拡大ToolStripMenuItem
        '
        Me.拡大ToolStripMenuItem.Name = "拡大ToolStripMenuItem"
        Me.拡大ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.拡大ToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.拡大ToolStripMenuItem.Text = "拡大"
        '
        '縮小ToolStripMenuItem
        '
        Me.縮小ToolStripMenuItem.Name = "縮小ToolStripMenuItem"
        Me.縮小ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.縮小ToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.縮小ToolStripMenuItem.Text = "縮小"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(226, 6)
        '
        '左余白追加ToolStripMenuItem
        '
        Me.左余白追加ToolStripMenuItem.Name = "左余白追加ToolStripMenuItem"
        Me.左余白追加ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Right), System.Windows.Forms.Keys)
        Me.左余白追加ToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.左余白追加ToolStripMenuItem.Text = "左余白・追加"
        '
        '左余白減少ToolStripMenuItem
        '
        Me.左余白減少ToolStripMenuItem.Name = "左余白減少ToolStripMenuItem"
        Me.左余白減少ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Left), System.Windows.Forms.Keys)
        Me.左余白減少ToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.左余白減少ToolStripMenuItem.Text = "左余白・減少"
        '
        '上余白追加ToolStripMenuItem
        '
        Me.上余白追加ToolStripMenuItem.Name = "上余白追加ToolStripMenuItem"
        Me.上余白追加ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        Me.上余白追加ToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.上余白追加ToolStripMenuItem.Text = "上余白・追加"
        '
        '上余白減少ToolStripMenuItem
        '
        Me.上余白減少ToolStripMenuItem.Name = "上余白減少ToolStripMenuItem"
        Me.上余白減少ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        Me.上余白減少ToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.上余白減少ToolStripMenuItem.Text = "上余白・減少"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(226, 6)
        '
        '背景ToolStripMenuItem
        '
        Me.背景ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.余白の色ToolStripMenuItem, Me.余白の色を自動設定ToolStripMenuItem, Me.余白の色を画像から指定ToolStripMenuItem})
        Me.背景ToolStripMenuItem.Name = "背景ToolStripMenuItem"
        Me.背景ToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.背景ToolStripMenuItem.Text = "背景の塗りつぶし設定"
        '
        '余白の色ToolStripMenuItem
        '
        Me.余白の色ToolStripMenuItem.Name = "余白の色ToolStripMenuItem"
        Me.余白の色ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.余白の色ToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.余白の色ToolStripMenuItem.Text = "背景の色の指定"
        '
        '余白の色を自動設定ToolStripMenuItem
        '
        Me.余白の色を自動設定ToolStripMenuItem.Name = "余白の色を自動設定ToolStripMenuItem"
        Me.余白の色を自動設定ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.余白の色を自動設定ToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.余白の色を自動設定ToolStripMenuItem.Text = "背景の色を自動設定"
        '
        '余白の色を画像から指定ToolStripMenuItem
        '
        Me.余白の色を画像から指定ToolStripMenuItem.Name = "余白の色を画像から指定ToolStripMenuItem"
        Me.余白の色を画像から指定ToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.余白の色を画像から指定ToolStripMenuItem.Text = "背景の色を画面内から指定"
        '
        '余白を画像にするToolStripMenuItem
        '
        Me.余白を画像にするToolStripMenuItem.Checked = True
        Me.余白を画像にするToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.余白を画像にするToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.背景画像の選択ToolStripMenuItem, Me.背景画像の並べ方ToolStripMenuItem})
        Me.余白を画像にするToolStripMenuItem.Name = "余白を画像にするToolStripMenuItem"
        Me.余白を画像にするToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.余白を画像にするToolStripMenuItem.Text = "背景を画像にする"
        '
        '背景画像の選択ToolStripMenuItem
        '
        Me.背景画像の選択ToolStripMenuItem.Name = "背景画像の選択ToolStripMenuItem"
        Me.背景画像の選択ToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.背景画像の選択ToolStripMenuItem.Text = "背景画像の選択"
        '
        '背景画像の並べ方ToolStripMenuItem
        '
        Me.背景画像の並べ方ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBackGourndImage_Flg0, Me.mnuBackGourndImage_Flg2, Me.mnuBackGourndImage_Flg1, Me.mnuBackGourndImage_Flg3, Me.mnuBackGourndImage_Flg4})
        Me.背景画像の並べ方ToolStripMenuItem.Name = "背景画像の並べ方ToolStripMenuItem"
        Me.背景画像の並べ方ToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.背景画像の並べ方ToolStripMenuItem.Text = "背景画像の配置"
        '
        'mnuBackGourndImage_Flg0
        '
        Me.mnuBackGourndImage_Flg0.Checked = True
        Me.mnuBackGourndImage_Flg0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuBackGourndImage_Flg0.Name = "mnuBackGourndImage_Flg0"
        Me.mnuBackGourndImage_Flg0.Size = New System.Drawing.Size(172, 22)
        Me.mnuBackGourndImage_Flg0.Text = "左上に配置"
        '
        'mnuBackGourndImage_Flg2
        '
        Me.mnuBackGourndImage_Flg2.Checked = True
        Me.mnuBackGourndImage_Flg2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuBackGourndImage_Flg2.Name = "mnuBackGourndImage_Flg2"
        Me.mnuBackGourndImage_Flg2.Size = New System.Drawing.Size(172, 22)
        Me.mnuBackGourndImage_Flg2.Text = "中央に配置"
        '
        'mnuBackGourndImage_Flg1
        '
        Me.mnuBackGourndImage_Flg1.Checked = True
        Me.mnuBackGourndImage_Flg1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuBackGourndImage_Flg1.Name = "mnuBackGourndImage_Flg1"
        Me.mnuBackGourndImage_Flg1.Size = New System.Drawing.Size(172, 22)
        Me.mnuBackGourndImage_Flg1.Text = "並べて表示"
        '
        'mnuBackGourndImage_Flg3
        '
        Me.mnuBackGourndImage_Flg3.Checked = True
        Me.mnuBackGourndImage_Flg3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuBackGourndImage_Flg3.Name = "mnuBackGourndImage_Flg3"
        Me.mnuBackGourndImage_Flg3.Size = New System.Drawing.Size(172, 22)
        Me.mnuBackGourndImage_Flg3.Text = "画面に合わせて伸縮"
        '
        'mnuBackGourndImage_Flg4
        '
        Me.mnuBackGourndImage_Flg4.Checked = True
        Me.mnuBackGourndImage_Flg4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuBackGourndImage_Flg4.Name = "mnuBackGourndImage_Flg4"
        Me.mnuBackGourndImage_Flg4.Size = New System.Drawing.Size(172, 22)
        Me.mnuBackGourndImage_Flg4.Text = "画面縦横に合わせる"
        '
        '透過して上乗せするToolStripMenuItem
        '
        Me.透過して上乗せするToolStripMenuItem.Name = "透過して上乗せするToolStripMenuItem"
        Me.透過して上乗せするToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.透過して上乗せするToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.透過して上乗せするToolStripMenuItem.Text = "元画像の透過色の設定"
        '
        '領域指定ToolStripMenuItem
        '
        Me.領域指定ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.幅ToolStripMenuItem, Me.高さToolStripMenuItem, Me.幅と高さのサイズを交換ToolStripMenuItem, Me.ToolStripMenuItem5, Me.基本サイズToolStripMenuItem, Me.主たる待受サイズToolStripMenuItem, Me.ToolStripMenuItem6, Me.画像を明るくするToolStripMenuItem, Me.画像を暗くするToolStripMenuItem, Me.コントラストを上げるToolStripMenuItem, Me.コントラストを下げるToolStripMenuItem, Me.ToolStripMenuItem4, Me.回転と反転ToolStripMenuItem, Me.ToolStripMenuItem7, Me.設定のリセットToolStripMenuItem})
        Me.領域指定ToolStripMenuItem.Name = "領域指定ToolStripMenuItem"
        Me.領域指定ToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.領域指定ToolStripMenuItem.Text = "画像設定"
        '
        '幅ToolStripMenuItem
        '
        Me.幅ToolStripMenuItem.Name = "幅ToolStripMenuItem"
        Me.幅ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.幅ToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.幅ToolStripMenuItem.Text = "切り抜き幅の指定"
        '
        '高さToolStripMenuItem
        '
        Me.高さToolStripMenuItem.Name = "高さToolStripMenuItem"
        Me.高さToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.高さToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.高さToolStripMenuItem.Text = "切り抜き高さの指定"
        '
        '幅と高さのサイズを交換ToolStripMenuItem
        '
        Me.幅と高さのサイズを交換ToolStripMenuItem.Name = "幅と高さのサイズを交換ToolStripMenuItem"
        Me.幅と高さのサイズを交換ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.幅と高さのサイズを交換ToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.幅と高さのサイズを交換ToolStripMenuItem.Text = "幅と高さのサイズを交換"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(224, 6)
        '
        '基本サイズToolStripMenuItem
        '
        Me.基本サイズToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.X600ToolStripMenuItem, Me.X480ToolStripMenuItem, Me.X336ToolStripMenuItem, Me.X235ToolStripMenuItem, Me.X120ToolStripMenuItem})
        Me.基本サイズToolStripMenuItem.Name = "基本サイズToolStripMenuItem"
        Me.基本サイズToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.基本サイズToolStripMenuItem.Text = "基本サイズ"
        '
        'X600ToolStripMenuItem
        '
        Me.X600ToolStripMenuItem.Name = "X600ToolStripMenuItem"
        Me.X600ToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.X600ToolStripMenuItem.Text = "800x600"
        '
        'X480ToolStripMenuItem
        '
        Me.X480ToolStripMenuItem.Name = "X480ToolStripMenuItem"
        Me.X480ToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.X480ToolStripMenuItem.Text = "640x480"
        '
        'X336ToolStripMenuItem
        '
        Me.X336ToolStripMenuItem.Name = "X336ToolStripMenuItem"
        Me.X336ToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.X336ToolStripMenuItem.Text = "448x336"
        '
        'X235ToolStripMenuItem
        '
        Me.X235ToolStripMenuItem.Name = "X235ToolStripMenuItem"
        Me.X235ToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.X235ToolStripMenuItem.Text = "314x235"
        '
        'X120ToolStripMenuItem
        '
        Me.X120ToolStripMenuItem.Name = "X120ToolStripMenuItem"
        Me.X120ToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.X120ToolStripMenuItem.Text = "160x120"
        '
        '主たる待受サイズToolStripMenuItem
        '
        Me.主たる待受サイズToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.X1280ToolStripMenuItem, Me.X960ToolStripMenuItem, Me.X854ToolStripMenuItem, Me.X800ToolStripMenuItem, Me.X400ToolStripMenuItem, Me.X320ToolStripMenuItem})
        Me.主たる待受サイズToolStripMenuItem.Name = "主たる待受サイズToolStripMenuItem"
        Me.主たる待受サイズToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.主たる待受サイズToolStripMenuItem.Text = "主たる待受サイズ"
        '
        'X1280ToolStripMenuItem
        '
        Me.X1280ToolStripMenuItem.Name = "X1280ToolStripMenuItem"
        Me.X1280ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.X1280ToolStripMenuItem.Text = "720x1280"
        '
        'X960ToolStripMenuItem
        '
        Me.X960ToolStripMenuItem.Name = "X960ToolStripMenuItem"
        Me.X960ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.X960ToolStripMenuItem.Text = "540x960"
        '
        'X854ToolStripMenuItem
        '
        Me.X854ToolStripMenuItem.Name = "X854ToolStripMenuItem"
        Me.X854ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.X854ToolStripMenuItem.Text = "480x854"
        '
        'X800ToolStripMenuItem
        '
        Me.X800ToolStripMenuItem.Name = "X800ToolStripMenuItem"
        Me.X800ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.X800ToolStripMenuItem.Text = "480x800"
        '
        'X400ToolStripMenuItem
        '
        Me.X400ToolStripMenuItem.Name = "X400ToolStripMenuItem"
        Me.X400ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.X400ToolStripMenuItem.Text = "240x400"
        '
        'X320ToolStripMenuItem
        '
        Me.X320ToolStripMenuItem.Name = "X320ToolStripMenuItem"
        Me.X320ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.X320ToolStripMenuItem.Text = "240x320"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(224, 6)
        '
        '画像を明るくするToolStripMenuItem
        '
        Me.画像を明るくするToolStripMenuItem.Name = "画像を明るくするToolStripMenuItem"
        Me.画像を明るくするToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.画像を明るくするToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.画像を明るくするToolStripMenuItem.Text = "画像を明るくする"
        '
        '画像を暗くするToolStripMenuItem
        '
        Me.画像を暗くするToolStripMenuItem.Name = "画像を暗くするToolStripMenuItem"
        Me.画像を暗くするToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.画像を暗くするToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.画像を暗くするToolStripMenuItem.Text = "画像を暗くする"
        '
        'コントラストを上げるToolStripMenuItem
        '
        Me.コントラストを上げるToolStripMenuItem.Name = "コントラストを上げるToolStripMenuItem"
        Me.コントラストを上げるToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.K), System.Windows.Forms.Keys)
        Me.コントラストを上げるToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.コントラストを上げるToolStripMenuItem.Text = "コントラストを上げる"
        '
        'コントラストを下げるToolStripMenuItem
        '
        Me.コントラストを下げるToolStripMenuItem.Name = "コントラストを下げるToolStripMenuItem"
        Me.コントラストを下げるToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.コントラストを下げるToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.コントラストを下げるToolStripMenuItem.Text = "コントラストを下げる"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(224, 6)
        '
        '回転と反転ToolStripMenuItem
        '
        Me.回転と反転ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.左に90度ToolStripMenuItem, Me.右に90度ToolStripMenuItem, Me.水平反転ToolStripMenuItem, Me.垂直反転ToolStripMenuItem})
        Me.回転と反転ToolStripMenuItem.Name = "回転と反転ToolStripMenuItem"
        Me.回転と反転ToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.回転と反転ToolStripMenuItem.Text = "回転と反転"
        '
        '左に90度ToolStripMenuItem
        '
        Me.左に90度ToolStripMenuItem.Name = "左に90度ToolStripMenuItem"
        Me.左に90度ToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.左に90度ToolStripMenuItem.Text = "左に90度回転"
        '
        '右に90度ToolStripMenuItem
        '
        Me.右に90度ToolStripMenuItem.Name = "右に90度ToolStripMenuItem"
        Me.右に90度ToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.右に90度ToolStripMenuItem.Text = "右に90度回転"
        '
        '水平反転ToolStripMenuItem
        '
        Me.水平反転ToolStripMenuItem.Name = "水平反転ToolStripMenuItem"
        Me.水平反転ToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.水平反転ToolStripMenuItem.Text = "水平反転"
        '
        '垂直反転ToolStripMenuItem
        '
        Me.垂直反転ToolStripMenuItem.Name = "垂直反転ToolStripMenuItem"
        Me.垂直反転ToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.垂直反転ToolStripMenuItem.Text = "垂直反転"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(224, 6)
        '
        '設定のリセットToolStripMenuItem
        '
        Me.設定のリセットToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.設定リセットToolStripMenuItem, Me.明るさリセットToolStripMenuItem, Me.コントラストのリセットToolStripMenuItem})
        Me.設定のリセットToolStripMenuItem.Name = "設定のリセットToolStripMenuItem"
        Me.設定のリセットToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.設定のリセットToolStripMenuItem.Text = "設定のリセット"
        '
        '設定リセットToolStripMenuItem
        '
        Me.設定リセットToolStripMenuItem.Name = "設定リセットToolStripMenuItem"
        Me.設定リセットToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.設定リセットToolStripMenuItem.Text = "すべての設定のリセット"
        '
        '明るさリセットToolStripMenuItem
        '
        Me.明るさリセットToolStripMenuItem.Name = "明るさリセットToolStripMenuItem"
        Me.明るさリセットToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.明るさリセットToolStripMenuItem.Text = "明るさリセット"
        '
        'コントラストのリセットToolStripMenuItem
        '
        Me.コントラストのリセットToolStripMenuItem.Name = "コントラストのリセットToolStripMenuItem"
        Me.コントラストのリセットToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.コントラストのリセットToolStripMenuItem.Text = "コントラストのリセット"
        '
        'timIdo
        '
        Me.timIdo.Interval = 10
        '
        'StatusStrip1
        '
        ' Mono's tool-strip font is larger than Windows' 9 points, which cut the file name off the
        ' status bar of a 240-pixel frame.
        Me.StatusStrip1.Font = New System.Drawing.Font(System.Drawing.SystemFonts.MenuFont.FontFamily, 9.0!)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 354)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(551, 22)
        Me.StatusStrip1.TabIndex = 4
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.AutoSize = False
        Me.ToolStripStatusLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(119, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Form1
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(551, 376)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ファイルToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 終了ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 拡大縮小ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 拡大ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 縮小ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 画像の取得ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblBorderW As System.Windows.Forms.Label
    Friend WithEvents lblBorderH As System.Windows.Forms.Label
    Friend WithEvents 領域指定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 幅ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 高さToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 左余白追加ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 左余白減少ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 上余白追加ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 上余白減少ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 新規作成ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 倍率指定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents timIdo As System.Windows.Forms.Timer
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 幅と高さのサイズを交換ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 基本サイズToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 主たる待受サイズToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents X600ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents X480ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents X336ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents X235ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents X120ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents X1280ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents X960ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents X854ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents X800ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents X400ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents X320ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 名前を付けて保存ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 出力先設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 出力先フォルダの指定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 画像を明るくするToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 画像を暗くするToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents コントラストを上げるToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents コントラストを下げるToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 設定のリセットToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 設定リセットToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 明るさリセットToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents コントラストのリセットToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 回転と反転ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 左に90度ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 右に90度ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 水平反転ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 垂直反転ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnunot_open_ask_msgbox_Flg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 標準出力形式ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnustd_bitmap_Flg1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnustd_bitmap_Flg2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnustd_bitmap_Flg3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 画質ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 連続処理ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 現在同じ条件ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 現在の位置サイズToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NowPositionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOutput_Path As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 設定保存呼出ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 現在の設定を保存するToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 保存した設定を読み込むToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 背景ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 余白の色ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 余白の色を自動設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 余白の色を画像から指定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 余白を画像にするToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 背景画像の選択ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 背景画像の並べ方ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBackGourndImage_Flg1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBackGourndImage_Flg2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBackGourndImage_Flg0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBackGourndImage_Flg3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBackGourndImage_Flg4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 透過して上乗せするToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
End Class
