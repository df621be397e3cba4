' Loads one picture into a fixed-size panel, lets the user zoom, move, rotate, flip, tone and
' colour-key it, and calls Save_Image_Sub to save the result, one file at a time or for a batch
' list. Form1_Load is the single entry for every load: startup, the 新規作成 menu, a dropped file
' (through a short timer), a settings reload and each batch item, told apart by sender. Moto_Image
' keeps the loaded picture, already limited to twice the screen size, and ThumbnailImage_Get
' rebuilds PictureBox1.Image from it after each change to zoom_Flg, brightness, contrast,
' rotation, flip or colour key. Open_Flg and ThumbnailImage_Running_Flg stop loads and redraws
' from nesting while DoEvents lets other events run. Crop size, picture offset and options go to
' INI_Save_Load(True) on closing, before a batch ends and before settings are exported.
Imports System.Runtime.InteropServices
Imports System.IO
Public Class Form1
    '--------------------------------------------------------
    '　■■■■　関数名　■■■■■■■■■■■■■■■■■■
    '
    '--------------------------------------------------------
    Private Declare Function GetShortPathName Lib "kernel32" Alias "GetShortPathNameA" (ByVal LongPath As String, ByVal ShortPath As String, ByVal ShortPathSize As Integer) As Integer
    '--------------------------------------------------------
    '　■■■■　クラス内・変数　■■■■■■■■■■■■■■■■■■
    '
    '--------------------------------------------------------
    ''' <summary>
    ''' 読込中の元画像
    ''' 　（表示用は”Me.PictureBox1.Image”を使用）
    ''' </summary>
    ''' <remarks></remarks>
    Private Moto_Image As System.Drawing.Image = Nothing
    ''' <summary>現在、ファイルを読込中？</summary>
    Private Open_Flg As Boolean = False
    Private Resizing_Flg As Boolean = False
    ''' <summary>
    ''' ドロップした場合に、フォーム読込が終わってから
    ''' ドロップファイル読込を行うためのタイマー変数
    ''' </summary>
    ''' <remarks></remarks>
    Private D_D_Timer As System.Windows.Forms.Timer
    ''' <summary>
    ''' True only while 現在同じ条件ToolStripMenuItem_Click walks its list; ThumbnailImage_Get then skips
    ''' Show_Setting after each redraw.
    ''' </summary>
    Private Renzoku_Convert_Flg As Boolean = False
    '--------------------------------------------------------
    '　■■■■　定数　■■■■■■■■■■■■■■■■■■
    '
    '--------------------------------------------------------
    Const GetShortPathName_Str As String = "出力先↓"
    '--------------------------------------------------------
    '　■■■■　部分移動用　■■■■■■■■■■■■■■■■■■
    '
    '--------------------------------------------------------
    Private bf_Mouse_x, bf_Mouse_y, bf_Form_x, bf_Form_y As Integer
    ''' <summary>
    ''' Set by the pick-colour menu item; while True, PictureBox1_MouseDown reads a colour instead
    ''' of starting a drag. A right click, a pick or a failed pick clears it.
    ''' </summary>
    Private Selecting_Color_Flg As Boolean = False
    ''' <summary>
    ''' 保存した設定を呼び込む際に設定します
    ''' </summary>
    ''' <remarks></remarks>
    Private ReLoad_Flg As Boolean = False
    '--------------------------------------------------------
    '　■■■■　ドラック&ドロップ用のイベント　■■■■■■■■■■■■■■■■■■
    '
    '--------------------------------------------------------
    Private Sub Form1_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        ' Only the first dropped path is used, and only when its lower-cased extension is one of
        ' the five listed. Any other drop is ignored. A drop without a file list makes the array
        ' Nothing, and the exception that follows is swallowed.
        Try
            Dim Fiel_Names() As String = e.Data.GetData(DataFormats.FileDrop)
            Select Case IO.Path.GetExtension(Fiel_Names(0)).ToLower
                Case ".jpg", ".gif", ".bmp", ".png", ".jpeg"
                    Moto_FileName = Fiel_Names(0)
                    ' 読込を確保する為に、タイマーイベントを設定
                    D_D_Timer = New Timer()
                    ' The Tick handler is Form1_Load with the timer as sender, which selects its
                    ' drag-and-drop branch. That branch stops and disposes the timer, so the load
                    ' runs once, about 10 ms after this handler has returned.
                    AddHandler D_D_Timer.Tick, AddressOf Me.Form1_Load
                    D_D_Timer.Interval = 10
                    D_D_Timer.Enabled = True
            End Select
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Form1_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        Try
            ' Copy is offered only for file lists and only while Open_Flg is False, so a drop
            ' cannot start a load while another is still running.
            If e.Data.GetDataPresent(DataFormats.FileDrop) AndAlso Not Open_Flg Then e.Effect = DragDropEffects.Copy Else e.Effect = DragDropEffects.None
        Catch ex As Exception
            e.Effect = DragDropEffects.None
        End Try
    End Sub

    Private Sub Form1_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Runs after FormClosing has saved the settings and released the images and the drag
        ' timer.
        Me.Dispose()
        Me.DestroyHandle()
    End Sub
    Private Sub Form1_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The panel size is read back only when no load is running, because a load resizes the
        ' window. The picture offset is stored next, so both reach INI_Save_Load(True), which must
        ' run before the disposals below clear PictureBox1.
        If Not (Open_Flg) Then Call Control_Width_Height_Get()
        Span_Left = PictureBox1.Left
        Span_Top = PictureBox1.Top
        Call INI_Save_Load(True)
        ' Everything is released only after the save, because the save step reads PictureBox1's
        ' position first.
        If Me.Moto_Image IsNot Nothing Then Me.Moto_Image.Dispose() : Me.Moto_Image = Nothing
        If Me.PictureBox1.Image IsNot Nothing Then Me.PictureBox1.Image.Dispose() : Me.PictureBox1.Image = Nothing
        If Me.PictureBox1 IsNot Nothing Then Me.PictureBox1.Dispose() : Me.PictureBox1 = Nothing
        If Me.timIdo IsNot Nothing Then Me.timIdo.Dispose() : Me.timIdo = Nothing
    End Sub
    ''' <summary>
    ''' 拡大率、表示位置の初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Zoom_Span_Syokika_Sub()
        ' Resets only view and tone: crop size, margin colour, colour key and output folder stay
        ' as they are. Callers then run ThumbnailImage_Get, so the next redraw starts at 1× in the
        ' top-left corner.
        zoom_Flg = 1 ' 拡大率 1で等倍
        Me.PictureBox1.Left = 0 ' 表示位置 0,0で左上
        Me.PictureBox1.Top = 0
        Span_Left = 0 '初期化
        Span_Top = 0
        Brightness_Value = 0 ' 明るさ設定の初期化
        Contrast_Value = 0 ' コントラスト設定の初期化
        img_Rotate_Flg = 0 ' 回転設定の初期化
        img_Flip_Flg = 0 ' 反転設定の初期化
    End Sub
    ''' <summary>
    ''' Reached with five kinds of sender: the form on Load or on a settings reload, the 新規作成 menu
    ''' item, D_D_Timer after a drop, and a String path from the batch loop. Only the form sender
    ''' reads settings and sizes the window. Only the String sender skips the file checks and the
    ''' dialog. Open_Flg is set at entry and cleared on each way out, except when the form is closed
    ''' for lack of a picture.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load, 新規作成ToolStripMenuItem.Click
        ' A call made while a load is still running does nothing at all.
        If Not (Open_Flg) Then
            Open_Flg = True
            Dim StartPncFile As String = ""

            ' A String sender is a batch path. Its type name "System.String", lower-cased, holds
            ' "string" at index 7, so the test is above 0. Every other sender goes through the
            ' interface branches below.
            If sender.GetType.ToString.ToLower.IndexOf("string") > 0 Then
                '連続切り抜き処理用
                StartPncFile = sender
            Else
                '起動時にファイル名を指定されていれば処理

                Try
                    ' Title and icon come from the application info and a bundled resource. If
                    ' either fails, a fixed title is used instead.
                    Me.Text = Application.ProductName & " " & My.Application.Info.Version.ToString
                    Me.Icon = My.Resources._2013_11_09_南知多_285_convert

                Catch ex As Exception
                    Me.Text = "画像切り抜き"
                End Try
                ' The form as sender means startup, or a reload started by the settings import,
                ' which sets ReLoad_Flg.
                If (sender.Equals(Me)) Then
                    '起動時読込。
                    ''前回終了時の設定を読み込む
                    Call INI_Save_Load(False)
                    mnunot_open_ask_msgbox_Flg.Checked = (not_open_ask_msgbox_Flg = 1)

                    ' A stored value outside 1..3 becomes 1. Exactly one of the three format items
                    ' is then checked, and the JPEG quality item shows only for 1.
                    If Not (std_bitmap_Flg >= 1) OrElse Not (std_bitmap_Flg <= 3) Then std_bitmap_Flg = 1
                    mnustd_bitmap_Flg1.Checked = (std_bitmap_Flg = 1)
                    画質ToolStripMenuItem.Visible = (std_bitmap_Flg = 1)
                    mnustd_bitmap_Flg2.Checked = (std_bitmap_Flg = 2)
                    mnustd_bitmap_Flg3.Checked = (std_bitmap_Flg = 3)
                    画質ToolStripMenuItem.Text = "画質:" & Jpg_Quality_Flg.ToString

                    Me.lblBorderW.BackColor = SystemColors.ScrollBar
                    Me.lblBorderH.BackColor = SystemColors.ScrollBar

                    Me.PictureBox1.Left = 0 ' 表示位置 0,0で左上
                    Me.PictureBox1.Top = 0
                    Me.PictureBox1.Width = 4000
                    Me.PictureBox1.Height = 4000
                    Application.DoEvents()
                    ' 画像位置を退避位置から読込
                    Me.PictureBox1.Left = Span_Left
                    Me.PictureBox1.Top = Span_Top


                    Me.Panel1.BackColor = Span_Color
                    ' Example: a window 816 wide with an 800-wide client area gives span_w 16. A
                    ' panel 817 wide with an 800-wide client area adds span_pw 17, so span_w is 33
                    ' and a pic_Width of 800 sets the window 833 wide.
                    span_w = Me.Width - Me.ClientRectangle.Width
                    span_h = Me.Height - Me.ClientRectangle.Height
                    ' 表示切取領域サイズ取得
                    span_pw = (Me.Panel1.Width - Me.Panel1.ClientRectangle.Width)
                    span_ph = (Me.Panel1.Height - Me.Panel1.ClientRectangle.Height)
                    ' Mono's Panel keeps its full ClientRectangle with its scroll bars shown, so the
                    ' measure gives 0 there: the scroll bar sizes stand in for it.
                    If span_pw = 0 Then span_pw = SystemInformation.VerticalScrollBarWidth
                    If span_ph = 0 Then span_ph = SystemInformation.HorizontalScrollBarHeight
                    '全体サイズに加算
                    span_w += span_pw
                    span_h += span_ph
                    Me.Width = pic_Width + span_w
                    Me.Height = pic_Height + span_h

                    ' Tall presets are enabled only when the working area, less the window chrome,
                    ' is at least that high. 720×1280, for instance, needs h ≥ 1280; the 800×600
                    ' preset needs w ≥ 800.
                    Dim w As Integer = Screen.PrimaryScreen.WorkingArea.Width - span_w
                    Dim h As Integer = Screen.PrimaryScreen.WorkingArea.Height - span_h
                    X1280ToolStripMenuItem.Enabled = (h >= 1280)
                    X960ToolStripMenuItem.Enabled = (h >= 960)
                    X854ToolStripMenuItem.Enabled = (h >= 854)
                    X800ToolStripMenuItem.Enabled = (h >= 800)
                    X600ToolStripMenuItem.Enabled = (w >= 800)
                    Call BackGourndImage_Flg_Check_Sub()
                    ' A saved background file that exists and loads becomes the panel background
                    ' with the saved layout. A missing or unreadable file clears the stored name
                    ' and unchecks the menu item.
                    If IO.File.Exists(BackGourndImage_FileName) Then
                        Try
                            ' The file is let go once copied, and the picture it replaces is disposed.
                            Using bg_Image As System.Drawing.Image = System.Drawing.Bitmap.FromFile(BackGourndImage_FileName)
                                Dim Old_Image As System.Drawing.Image = Me.Panel1.BackgroundImage
                                Me.Panel1.BackgroundImage = New System.Drawing.Bitmap(bg_Image)
                                If Old_Image IsNot Nothing Then Old_Image.Dispose()
                            End Using
                            ' BackGourndImage_Flg is used directly as an ImageLayout value, which
                            ' the layout menu keeps in 0..4.
                            Me.Panel1.BackgroundImageLayout = CType(BackGourndImage_Flg, System.Windows.Forms.ImageLayout)
                            余白を画像にするToolStripMenuItem.Checked = True
                            背景画像の並べ方ToolStripMenuItem.Enabled = True
                        Catch ex As Exception
                            ' A failed image load ends in the same clean-up as a missing file.
                            GoTo False_GO
                        End Try
                    Else
False_GO:
                        BackGourndImage_FileName = ""
                        余白を画像にするToolStripMenuItem.Checked = False
                        背景画像の並べ方ToolStripMenuItem.Enabled = False

                    End If

                    ' 幅の設定
                    Control_Width()
                    ' 高さの設定
                    Control_Height()

                    ' 出力先をセット
                    Call GetShortPathName_Sub()

                    ' During a settings reload ReLoad_Flg is True, so the command-line picture is
                    ' not applied again and Moto_FileName stays as it is.
                    If (ReLoad_Flg = False) Then
                        Dim commandArgs() As String = My.Application.CommandLineArgs.ToArray() ' パラメータ配列を取得
                        If commandArgs.Length > 0 Then
                            ' 起動パラメータ検定（画像ファイル）
                            Select Case IO.Path.GetExtension(commandArgs(0)).ToLower
                                Case ".jpg", ".gif", ".bmp", ".png", ".jpeg"
                                    ' Only the first argument counts, and only with a listed
                                    ' extension. It resets zoom, offset and tone because it is a
                                    ' new picture.
                                    Moto_FileName = commandArgs(0)
                                    '拡大縮小・明るさ設定の初期化
                                    Call Zoom_Span_Syokika_Sub() '拡大率・座標等初期化
                            End Select
                        End If
                    End If
                ElseIf (sender.Equals(D_D_Timer)) Then
                    ' ドラックアンドドロップから、呼ばれた場合の処理
                    ' ---------------------------------------------------------
                    D_D_Timer.Enabled = False
                    ' The timer is stopped and released first, so a later Tick cannot run this
                    ' load again.
                    D_D_Timer.Dispose()
                    D_D_Timer = Nothing
                    '拡大縮小・明るさ設定の初期化
                    Call Zoom_Span_Syokika_Sub() '拡大率・座標等初期化

                End If
                If sender.GetType.ToString.ToLower.IndexOf("string") > 0 Then
                    '連続処理用
                    StartPncFile = sender
                Else


                    ' An empty name, a file that no longer exists, or the 新規作成 item leads to the
                    ' open dialog. If the window has no handle yet, the method returns instead and
                    ' clears Open_Flg so a later call can load.
                    If Moto_FileName = "" OrElse Not IO.File.Exists(Moto_FileName) OrElse (sender.Equals(新規作成ToolStripMenuItem)) Then
                        If Not Me.IsHandleCreated Then
                            Open_Flg = False
                            Exit Sub
                        End If
                        GoTo Form_Get
                    Else
                        ' Otherwise the remembered Moto_FileName is loaded again.
                        StartPncFile = Moto_FileName
                    End If
                End If
            End If
            ' The image held until now is disposed once the new one has been read, and kept when
            ' the file holds no image.
            Dim Held_Image As System.Drawing.Image = Me.Moto_Image
            Try
                ' 元画像を取得
                '使用中、ファイルロックさせない為の一工夫
                Using fs As New System.IO.FileStream(StartPncFile, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
                    Me.Moto_Image = New System.Drawing.Bitmap(fs)
                End Using
                ' Mono's Bitmap takes a stream that holds no image without an error and fails only
                ' when the image is used: measuring it here brings that error into this Try, and the
                ' Catch puts the image held before back.
                Me.Moto_Image.GetBounds(GraphicsUnit.Pixel)
                If Held_Image IsNot Nothing Then Held_Image.Dispose()
            Catch ex As Exception
                ' If the Bitmap constructor itself throws, Moto_Image still refers to Held_Image,
                ' so nothing is disposed. Only a bitmap that was built and then failed GetBounds
                ' is released. The dialog follows in either case.
                If Me.Moto_Image IsNot Held_Image Then Me.Moto_Image.Dispose() : Me.Moto_Image = Held_Image
                GoTo Form_Get
            End Try

            ' A successful read skips the dialog and goes on to the downscaling step.
            GoTo Kijyutu
Form_Get:
            '元画像取得ダイアログを表示
            Using openFileDialog1 As New OpenFileDialog()
                openFileDialog1.Filter =
                        "画像ファイル(*.jpg;*.png;*.gif;*.bmp)|*.jpg;*.jpeg;*.png;*.gif;*.bmp"

                openFileDialog1.Title = "これから切り抜く画像ファイルを選択してください"
                ' 単一ファイルのみ選択
                openFileDialog1.Multiselect = False

                ' A chosen file is read the same way as above. Success resets the view and goes to
                ' the downscaling step. Failure restores the earlier picture and falls through as
                ' if the dialog had been cancelled.
                If (openFileDialog1.ShowDialog() = DialogResult.OK) Then
                    Try
                        Moto_FileName = openFileDialog1.FileName
                        Held_Image = Me.Moto_Image
                        '使用中、ファイルロックさせない為の一工夫
                        Using fs As New System.IO.FileStream(Moto_FileName, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
                            Me.Moto_Image = New System.Drawing.Bitmap(fs)
                        End Using
                        Me.Moto_Image.GetBounds(GraphicsUnit.Pixel)
                        If Held_Image IsNot Nothing Then Held_Image.Dispose()

                        ' 拡大縮小・表示位置初期化
                        Call Zoom_Span_Syokika_Sub()


                        GoTo Kijyutu
                    Catch ex As Exception
                        If Me.Moto_Image IsNot Held_Image Then Me.Moto_Image.Dispose() : Me.Moto_Image = Held_Image
                    End Try

                End If

                ' After a cancel or a failed read, a form sender (startup or settings reload)
                ' closes the window. Any other sender keeps the earlier picture and just ends the
                ' load.
                If (sender.Equals(Me)) Then
                    Me.Close()
                    Exit Sub
                Else
                    Open_Flg = False

                End If
            End Using

            Exit Sub
' Pictures much larger than the screen are reduced once here, so every later redraw scales from at
' most twice the working area.
Kijyutu:
            ' 原画像の表示サイズを環境の2倍までに抑える
            Dim zoom_Warikomi As Single = 1
            Try
                ' 幅が画面幅の2倍より大きい
                If Me.Moto_Image.Width > (Screen.PrimaryScreen.WorkingArea.Width * 2) AndAlso Moto_Image.Width > Moto_Image.Height Then
                    zoom_Warikomi = (Screen.PrimaryScreen.WorkingArea.Width * 2) / Me.Moto_Image.Width
                ElseIf Moto_Image.Height > (Screen.PrimaryScreen.WorkingArea.Height * 2) Then
                    zoom_Warikomi = (Screen.PrimaryScreen.WorkingArea.Height * 2) / Me.Moto_Image.Height
                Else
                    GoTo No_Warikomi
                End If
                ' 縮小画像サイズを拡大率に合わせて取得
                Dim New_size As Bitmap = New System.Drawing.Bitmap(CType((Me.Moto_Image.Width * zoom_Warikomi), Integer), CType((Me.Moto_Image.Height * zoom_Warikomi), Integer))
                ' 縮小画像にリサイズ
                Using gr As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(New_size)
                    ' The fill comes first, so transparent parts of a PNG or GIF take the margin
                    ' colour in the reduced copy. With an opaque Span_Color, the copy has no
                    ' transparent pixels left.
                    gr.FillRectangle(New System.Drawing.SolidBrush(Span_Color), gr.VisibleClipBounds)
                    gr.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
                    gr.PixelOffsetMode = System.Drawing.Drawing2D.PixelOffsetMode.HighQuality
                    gr.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
                    gr.DrawImage(Me.Moto_Image, 0, 0, New_size.Width, New_size.Height)
                    If gr IsNot Nothing Then gr.Dispose()
                End Using
                ' 元画像破棄
                Me.Moto_Image.Dispose() : Me.Moto_Image = Nothing
                ' 元画像に縮小画像を上乗せ
                Me.Moto_Image = CType(New_size.Clone, System.Drawing.Bitmap)
                New_size.Dispose() : New_size = Nothing
No_Warikomi:
            Catch ex As Exception
            End Try
            ' データを元に縮小画像を作成、PictureBox1.Imageへセット

            Call ThumbnailImage_Get(Keys.Select)

            ' Any exception in the downscaling is swallowed, and the picture is shown at its
            ' loaded size.
            Open_Flg = False

        End If

    End Sub

    Private Sub 終了ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了ToolStripMenuItem.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Menus, the mouse wheel and other handlers pass a Keys value to select one change. The four
    ''' move keys shift PictureBox1 and return. Every other listed key changes a setting and then
    ''' rebuilds the image: scale Moto_Image by zoom_Flg, apply the optional colour key, then
    ''' brightness, contrast, rotation and flip, and finally size PictureBox1 to the result.
    ''' </summary>
    Private Sub ThumbnailImage_Get(ByVal KeyCode As Keys)
        Select Case KeyCode
            Case Keys.Space '倍率指定
                Dim zoomscale As Single
                ' The prompt is filled with the current zoom as "0.00". Text that does not parse,
                ' or a value outside 0.01..4, leaves the zoom unchanged and skips the redraw. The
                ' lower end is a Single, as the typed value is: 0.01 as a Double is above 0.01!.
                If (Single.TryParse(InputBox_Show("0.01～4.00の間の半角数値で、倍率を入力してください", "倍率指定", zoom_Flg.ToString("0.00")), zoomscale)) Then
                    '倍率を0.01～4の範囲で設定
                    If (zoomscale >= 0.01F) AndAlso (zoomscale <= 4) Then zoom_Flg = zoomscale Else GoTo KeyDown_End
                Else
                    GoTo KeyDown_End
                End If
            Case Keys.Up
                '拡大
                zoom_Flg = If((zoom_Flg <= 4.0F), (zoom_Flg + 0.01), 4.0F)
            Case Keys.Down
                '縮小
                zoom_Flg = If((zoom_Flg > 0.01), (zoom_Flg - 0.01), 0.01)
            Case Keys.A
                'PictureBoxの位置を左へ移動
                Me.PictureBox1.Left = If((Me.PictureBox1.Left > (-5000)), (Me.PictureBox1.Left - 1), -5000)
                Exit Sub
            Case Keys.Z
                'PictureBoxの位置を上へ移動
                Me.PictureBox1.Top = If((Me.PictureBox1.Top > (-5000)), (Me.PictureBox1.Top - 1), -5000)
                Exit Sub
            Case Keys.X
                'PictureBoxの位置を下へ移動
                Me.PictureBox1.Top = If((Me.PictureBox1.Top < 5000), (Me.PictureBox1.Top + 1), 5000)
                Exit Sub
            Case Keys.S
                'PictureBoxの位置を右へ移動
                Me.PictureBox1.Left = If((Me.PictureBox1.Left < 5000), (Me.PictureBox1.Left + 1), 5000)
                Exit Sub
            Case Keys.I
                ' Brightness moves by 1 within −254..254 and contrast by 0.5 within −99..99. The
                ' rebuild below passes both to AdjustBrightness and AdjustContrast.
                Brightness_Value = If((Brightness_Value < 254), (Brightness_Value + 1), 254)
            Case Keys.O
                Brightness_Value = If((Brightness_Value > (-254)), (Brightness_Value - 1), (-254))
            Case Keys.K
                Contrast_Value = If((Contrast_Value < 99), (Contrast_Value + 0.5F), 99)
            Case Keys.L
                Contrast_Value = If((Contrast_Value > (-99.0F)), (Contrast_Value - 0.5F), -99)
            Case Keys.Select
            ' Keys.Select falls through with no change and only redraws. Any key not listed leaves
            ' without redrawing.
            Case Else
                GoTo KeyDown_End
        End Select
        ' DoEvents lets wheel, key and menu events in during a rebuild. A nested call made
        ' meanwhile can still change a setting, but it skips its own rebuild while this flag is
        ' set.
        If Not (ThumbnailImage_Running_Flg) Then
            ThumbnailImage_Running_Flg = True
            ' 処理強制停止キー入力を有効にするため
            Application.DoEvents()
            ' 縮小後の大きさ取得
            ' A bitmap needs at least 1 pixel a side, however far a small image is zoomed down.
            Dim zoom_Width As Integer = Math.Max(1, CType((Me.Moto_Image.Width * zoom_Flg), Integer))
            Dim zoom_Height As Integer = Math.Max(1, CType((Me.Moto_Image.Height * zoom_Flg), Integer))
            ' 縮小画像ロード
            Dim New_size As New System.Drawing.Bitmap(zoom_Width, zoom_Height)
            ' 縮小画像にリサイズ
            Using gr As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(New_size)
                gr.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
                gr.PixelOffsetMode = System.Drawing.Drawing2D.PixelOffsetMode.HighQuality
                gr.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
                gr.DrawImage(Me.Moto_Image, 0, 0, New_size.Width, New_size.Height)
                If gr IsNot Nothing Then gr.Dispose()
            End Using
            ' Colour-key transparency: pixels inside the chosen range are drawn as transparent
            ' over the bundled background resource, stretched to the zoomed size. A pixel is keyed
            ' when each of R, G and B lies between the two ends' smaller and larger value, as
            ' Windows' SetColorKey does. The key is applied to the pixels here, because Mono's
            ' SetColorKey compares the packed colour value instead and keys colours outside the range.
            If Transparent_Color_Flg = 1 Then
                ' The bundled background is stretched to exactly the zoomed size, so it lies under
                ' every pixel of New_size.
                Using imgDest As New System.Drawing.Bitmap(My.Resources.下地データ_透過_, New_size.Width, New_size.Height)
                    Using gr2 As Graphics = Graphics.FromImage(imgDest)
                        ' 画像の属性を設定するオブジェクト（ImageAttributes）
                        Dim attr As New System.Drawing.Imaging.ImageAttributes()

                        ' colorの範囲の色を透過先色にする（カラーキー指定）
                        Dim Key_Low As Color = Color.FromArgb(Math.Min(Transparent_Color_Start.R, Transparent_Color_End.R), Math.Min(Transparent_Color_Start.G, Transparent_Color_End.G), Math.Min(Transparent_Color_Start.B, Transparent_Color_End.B))
                        Dim Key_High As Color = Color.FromArgb(Math.Max(Transparent_Color_Start.R, Transparent_Color_End.R), Math.Max(Transparent_Color_Start.G, Transparent_Color_End.G), Math.Max(Transparent_Color_Start.B, Transparent_Color_End.B))
                        ' 画素の並びは B, G, R, A
                        Dim data As System.Drawing.Imaging.BitmapData = New_size.LockBits(New Rectangle(0, 0, New_size.Width, New_size.Height), System.Drawing.Imaging.ImageLockMode.ReadWrite, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
                        ' Format32bppArgb rows are Width×4 bytes, so stepping by 4 through
                        ' Stride×Height bytes visits every pixel. A keyed pixel only has its alpha
                        ' byte set to 0; its colour bytes are kept.
                        Dim px(data.Stride * data.Height - 1) As Byte
                        Marshal.Copy(data.Scan0, px, 0, px.Length)
                        For p As Integer = 0 To px.Length - 4 Step 4
                            If Key_Low.B <= px(p) AndAlso px(p) <= Key_High.B AndAlso Key_Low.G <= px(p + 1) AndAlso px(p + 1) <= Key_High.G AndAlso Key_Low.R <= px(p + 2) AndAlso px(p + 2) <= Key_High.R Then px(p + 3) = 0
                        Next
                        Marshal.Copy(px, 0, data.Scan0, px.Length)
                        New_size.UnlockBits(data)

                        'ImageAttributesを指定して描画
                        gr2.DrawImage(New_size,
                                         New Rectangle(New Point(0, 0), New_size.Size),
                                         0, 0, New_size.Width(), New_size.Height(),
                                         GraphicsUnit.Pixel,
                                         attr)
                        attr.Dispose()

                    End Using ' Graphics 破棄
                    New_size.Dispose() : New_size = Nothing
                    ' From here on, New_size holds the keyed picture over its background, and the
                    ' steps below work on that.
                    New_size = CType(imgDest.Clone, System.Drawing.Bitmap)
                    imgDest.Dispose()
                    ' Bitmap 破棄
                End Using

            End If

            ' PictureBox1表示処理
            If (Me.PictureBox1.Image IsNot Nothing) Then Me.PictureBox1.Image.Dispose() : Me.PictureBox1.Image = Nothing
            ' 明るさ・コントラストを調整した画像をPictureBox1に表示
            ' libgdiplus (Mono) loses a flip of a bitmap that has been drawn on, as an adjusted one
            ' has: the flips below work on a clone of it.
            Using Adjusted_Image As System.Drawing.Image = AdjustContrast(AdjustBrightness(New_size, Brightness_Value), Contrast_Value)
                Me.PictureBox1.Image = CType(Adjusted_Image.Clone, System.Drawing.Image)
            End Using

            ' 回転処理
            Select Case img_Rotate_Flg
                Case 1
                    Me.PictureBox1.Image.RotateFlip(System.Drawing.RotateFlipType.Rotate90FlipNone)
                Case 2
                    Me.PictureBox1.Image.RotateFlip(System.Drawing.RotateFlipType.Rotate180FlipNone)
                Case 3
                    Me.PictureBox1.Image.RotateFlip(System.Drawing.RotateFlipType.Rotate270FlipNone)
            End Select
            '                 反転処理
            Select Case img_Flip_Flg
                Case 1
                    Me.PictureBox1.Image.RotateFlip(System.Drawing.RotateFlipType.RotateNoneFlipX)
                Case 2
                    Me.PictureBox1.Image.RotateFlip(System.Drawing.RotateFlipType.RotateNoneFlipY)
                Case 3
                    Me.PictureBox1.Image.RotateFlip(System.Drawing.RotateFlipType.RotateNoneFlipXY)
            End Select
            ' Under Mono a flip of an image that has already been painted is lost, so the paint
            ' waits until the flip is done.
            Application.DoEvents()
            ' 表示されている部分の大きさを変更
            Me.PictureBox1.Width = Me.PictureBox1.Image.Width
            Me.PictureBox1.Height = Me.PictureBox1.Image.Height
            New_size.Dispose() : New_size = Nothing
            ' Only a typed zoom brings back a picture that lies wholly above or left of the panel.
            ' Step zooms leave the offset as it is.
            If (KeyCode = Keys.Space) Then
                '倍率を元に戻す場合は位置を左上に揃える
                If (Me.PictureBox1.Left + Me.PictureBox1.Width) < 0 Then Me.PictureBox1.Left = 0
                If (Me.PictureBox1.Top + Me.PictureBox1.Height) < 0 Then Me.PictureBox1.Top = 0
            End If
            '描画編集
            Me.PictureBox1.Refresh()
            '連続処理中ならば処理しない
            If (Renzoku_Convert_Flg = False) Then Call Show_Setting()
            ' Cleared only when the rebuild finishes, so an exception before this point leaves
            ' later calls skipping the rebuild.
            ThumbnailImage_Running_Flg = False
        End If
KeyDown_End:
    End Sub

    ''' <summary>
    ''' Margin items move the picture rather than resize anything. Adding a left margin sends
    ''' Keys.S, which moves it one pixel right, and adding a top margin sends Keys.X, which moves it
    ''' down.
    ''' </summary>
    Private Sub 拡大ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 拡大ToolStripMenuItem.Click, 縮小ToolStripMenuItem.Click, 左余白追加ToolStripMenuItem.Click, 左余白減少ToolStripMenuItem.Click, 上余白追加ToolStripMenuItem.Click, 上余白減少ToolStripMenuItem.Click, 倍率指定ToolStripMenuItem.Click, 画像を明るくするToolStripMenuItem.Click, 画像を暗くするToolStripMenuItem.Click, コントラストを上げるToolStripMenuItem.Click, コントラストを下げるToolStripMenuItem.Click
        Select Case True
            Case sender.Equals(拡大ToolStripMenuItem)
                Call ThumbnailImage_Get(Keys.Up)
            Case sender.Equals(縮小ToolStripMenuItem)
                Call ThumbnailImage_Get(Keys.Down)
            Case sender.Equals(左余白追加ToolStripMenuItem)
                Call ThumbnailImage_Get(Keys.S)
            Case sender.Equals(左余白減少ToolStripMenuItem)
                Call ThumbnailImage_Get(Keys.A)
            Case sender.Equals(上余白追加ToolStripMenuItem)
                Call ThumbnailImage_Get(Keys.X)
            Case sender.Equals(上余白減少ToolStripMenuItem)
                Call ThumbnailImage_Get(Keys.Z)
            Case sender.Equals(倍率指定ToolStripMenuItem)
                Call ThumbnailImage_Get(Keys.Space)
            Case sender.Equals(画像を明るくするToolStripMenuItem)
                Call ThumbnailImage_Get(Keys.I)
            Case sender.Equals(画像を暗くするToolStripMenuItem)
                Call ThumbnailImage_Get(Keys.O)
            Case sender.Equals(コントラストを上げるToolStripMenuItem)
                Call ThumbnailImage_Get(Keys.K)
            Case sender.Equals(コントラストを下げるToolStripMenuItem)
                Call ThumbnailImage_Get(Keys.L)
        End Select
    End Sub

    ''' <summary>
    ''' A missing output folder stops only the 画像の取得 item, which then opens the folder dialog.
    ''' 名前を付けて保存 goes on to Save_Image_Sub whether or not the folder exists.
    ''' </summary>
    Private Sub 画像の取得ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 画像の取得ToolStripMenuItem.Click, 名前を付けて保存ToolStripMenuItem.Click
        ' 出力先フォルダの存在確認
        If Not (System.IO.Directory.Exists(Output_Path)) Then
            If (sender.Equals(Me.画像の取得ToolStripMenuItem)) Then
                MessageBox.Show("出力先に指定されているフォルダ" & Environment.NewLine & Output_Path & Environment.NewLine & "は、存在しません。出力先を変更してください", "出力先の指定が不正", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Call 出力先フォルダの指定ToolStripMenuItem_Click(Nothing, Nothing)
                Exit Sub
            End If
        End If
        ' 切り抜き領域が無ければ処理しない
        If Me.Panel1.ClientRectangle.Width <= span_pw Then Exit Sub
        If Me.Panel1.ClientRectangle.Height <= span_ph Then Exit Sub
        ' 画像を保存
        Call Save_Image_Sub(sender, True)
    End Sub

    Private Sub Form1_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        ' Each wheel event changes zoom by one 0.01 step: a negative delta zooms out, any other
        ' zooms in.
        If e.Delta < 0 Then
            Call ThumbnailImage_Get(Keys.Down)
        Else
            Call ThumbnailImage_Get(Keys.Up)
        End If
    End Sub

    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Resize can fire while the form is still being built; Show_Setting runs only once the
        ' window handle exists.
        If Me.IsHandleCreated Then Call Show_Setting()
    End Sub

    ''' <summary>
    ''' Both prompts show the current value. Text that does not parse, or a number of 0 or less,
    ''' changes nothing. A size equal to the panel's current client size skips the resize.
    ''' </summary>
    Private Sub 幅ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 幅ToolStripMenuItem.Click, 高さToolStripMenuItem.Click
        If sender.Equals(高さToolStripMenuItem) Then
            ' 確認
            Dim bf_s As Integer = pic_Height
            If (Integer.TryParse(InputBox_Show("高さのピクセルサイズを、入力してください。", "高さの指定", pic_Height.ToString), bf_s)) Then
                '数値で設定されていれば、切り抜き高さ設定
                If (bf_s > 0) Then
                    If Me.Panel1.ClientRectangle.Height <> bf_s Then
                        pic_Height = bf_s
                        Call Control_Height()
                        Call Show_Setting()
                    End If
                End If
            End If
        Else
            Dim bf_s As Integer = pic_Width
            If (Integer.TryParse(InputBox_Show("幅のピクセルサイズを、入力してください。", "幅の指定", pic_Width.ToString), bf_s)) Then
                '数値で設定されていれば、切り抜き幅設定
                If (bf_s > 0) Then
                    If (Me.Panel1.ClientRectangle.Width <> bf_s) Then
                        pic_Width = bf_s
                        Call Control_Width()
                        Call Show_Setting()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the crop size back from the panel. Example: a panel 817 wide with an 800-wide client
    ''' area gives pic_Width 800. If both are 817 (no difference measured), span_pw 17 is taken off,
    ''' which also gives 800.
    ''' </summary>
    Private Sub Control_Width_Height_Get()
        ' サイズの取得
        If ((Me.Panel1.Width - Me.Panel1.ClientRectangle.Width) = 0) Then
            pic_Width = Me.Panel1.ClientRectangle.Width - span_pw
        Else
            pic_Width = Me.Panel1.ClientRectangle.Width
        End If
        If ((Me.Panel1.Height - Me.Panel1.ClientRectangle.Height) = 0) Then
            pic_Height = Me.Panel1.ClientRectangle.Height - span_ph
        Else
            pic_Height = Me.Panel1.ClientRectangle.Height
        End If
    End Sub

    ''' <summary>
    ''' A maximised or minimised window is first made normal, since its width cannot be set
    ''' otherwise. The window then grows by the gap between the wanted and the current client width.
    ''' Example: client 780 and pic_Width 800 adds 20.
    ''' </summary>
    Private Sub Control_Width()
        If (Me.WindowState = System.Windows.Forms.FormWindowState.Maximized OrElse Me.WindowState = System.Windows.Forms.FormWindowState.Minimized) Then
            Me.WindowState = System.Windows.Forms.FormWindowState.Normal
            Application.DoEvents()
        End If
        ' When the panel shows no scroll-bar difference, span_pw is added as well, so room for the
        ' scroll bar is kept.
        If ((Me.Panel1.Width - Me.Panel1.ClientRectangle.Width) = 0) Then
            Me.Width = Me.Width + ((pic_Width - Me.Panel1.ClientRectangle.Width) + span_pw)
        Else
            Me.Width = Me.Width + (pic_Width - Me.Panel1.ClientRectangle.Width)
        End If
    End Sub

    ''' <summary>
    ''' Works like Control_Width, but for height, using span_ph.
    ''' </summary>
    Private Sub Control_Height()
        If (Me.WindowState = System.Windows.Forms.FormWindowState.Maximized OrElse Me.WindowState = System.Windows.Forms.FormWindowState.Minimized) Then
            Me.WindowState = System.Windows.Forms.FormWindowState.Normal
            Application.DoEvents()
        End If
        If ((Me.Panel1.Height - Me.Panel1.ClientRectangle.Height) = 0) Then
            Me.Height = Me.Height + ((pic_Height - Me.Panel1.ClientRectangle.Height) + span_ph)
        Else
            Me.Height = Me.Height + (pic_Height - Me.Panel1.ClientRectangle.Height)
        End If
    End Sub

    ''' <summary>
    ''' The output folder is shown in its short 8.3 form under a fixed heading. The 5120-space
    ''' buffer gives the ANSI call room to write the path and its closing NUL character.
    ''' </summary>
    Private Sub GetShortPathName_Sub()
        Try
            Dim WK_file As String = "".PadRight(5120)

            GetShortPathName(Output_Path, WK_file, WK_file.Length)
            ' The text before the first NUL is the short path. No NUL, or one at index 0, means
            ' nothing was written, and the full path is shown instead. Any exception also falls
            ' back to the full path.
            If WK_file.IndexOf(Convert.ToChar(0)) > 0 Then
                mnuOutput_Path.Text = (GetShortPathName_Str & Environment.NewLine) & WK_file.Substring(0, WK_file.IndexOf(Convert.ToChar(0)))
            Else
                mnuOutput_Path.Text = (GetShortPathName_Str & Environment.NewLine) & Output_Path
            End If
        Catch ex As Exception
            mnuOutput_Path.Text = (GetShortPathName_Str & Environment.NewLine) & Output_Path
        End Try
    End Sub

    Private Sub Panel1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles Panel1.Scroll
        Call Show_Setting()
    End Sub

    ''' <summary>
    ''' The dialog opens on the current margin colour. OK stores it as Span_Color and the panel
    ''' colour, then redraws.
    ''' </summary>
    Private Sub 余白の色ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 余白の色ToolStripMenuItem.Click
        Using ColorDialog1 As New System.Windows.Forms.ColorDialog()
            ColorDialog1.Color = Span_Color
            ColorDialog1.AllowFullOpen = True
            ColorDialog1.FullOpen = True
            ColorDialog1.SolidColorOnly = False
            If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Span_Color = ColorDialog1.Color
                Panel1.BackColor = ColorDialog1.Color
                Call ThumbnailImage_Get(Keys.Select)
                '描画編集
                Me.Panel1.Refresh()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Also called with Nothing from the save handlers when the output folder is missing. The
    ''' dialog opens on the current folder only if it still exists, and a new choice updates the
    ''' menu label at once.
    ''' </summary>
    Private Sub 出力先フォルダの指定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 出力先フォルダの指定ToolStripMenuItem.Click, mnuOutput_Path.Click
        ファイルToolStripMenuItem.HideDropDown()
        Using fb As New FolderBrowserDialog
            fb.Description = "出力先フォルダを指定してください。"

            '最初に選択するフォルダを指定する
            '指定しない（空の文字列）の時は、現在のディレクトリが選択される
            If System.IO.Directory.Exists(Output_Path) Then
                fb.SelectedPath = Output_Path
            End If

            'ダイアログを表示する
            If fb.ShowDialog(Me) = DialogResult.OK Then
                Output_Path = fb.SelectedPath
                ' 出力先を表示
                Call GetShortPathName_Sub()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' In pick-colour mode a right click cancels, a click on the panel margin starts a normal drag,
    ''' and a click on the picture samples the panel capture. Outside that mode a left press starts
    ''' a drag through timIdo.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown, Panel1.MouseDown
        If Selecting_Color_Flg Then
            ' 余白の色を選択中なら、ここで取得を行う
            If e.Button = Windows.Forms.MouseButtons.Right Then
                MessageBox.Show("画像からの色の選択状態を、解除しました。", "選択解除", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf sender.Equals(Panel1) Then
                ' 余白部分のクリックは移動処理へ
                GoTo Ido_Start
            Else
                Dim xx, yy As Integer
                ' PictureBox1's Left and Top are its offset inside Panel1, so adding them turns
                ' the click into a point in the capture. Example: a click at (10,20) with the
                ' picture at (−50,30) gives (−40,50), which is outside and shows the failure
                ' message.
                xx = e.X + PictureBox1.Left
                yy = e.Y + PictureBox1.Top
                Using sr = New System.Drawing.Bitmap(Capture_Panel1)
                    If xx < 0 OrElse xx > (sr.Width - 1) Then
NG:
                        MessageBox.Show("余白の色を選択できませんでした。", "選択失敗", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ElseIf yy < 0 OrElse yy > (sr.Height - 1) Then
                        GoTo NG
                    Else
                        Try
                            ' Both the margin colour and the panel colour take the sampled pixel,
                            ' then the picture is redrawn.
                            Span_Color = sr.GetPixel(xx, yy)
                            Panel1.BackColor = sr.GetPixel(xx, yy)


                            Call ThumbnailImage_Get(Keys.Select)
                            '描画編集
                            Me.Panel1.Refresh()

                            MessageBox.Show("余白の色を選択しました。", "選択完了", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Catch ex As Exception
                            GoTo NG
                        End Try
                    End If
                    sr.Dispose()
                End Using
            End If
            ' The cursor and the mode are reset after a pick, a failure or a cancel. A panel click
            ' jumps past this and keeps the mode.
            Me.PictureBox1.Cursor = Cursors.Default
            Selecting_Color_Flg = False
            Exit Sub
        End If
Ido_Start:
        ' A press while a drag is already running is ignored. A right press otherwise only makes
        ' sure the timer is off.
        If timIdo.Enabled Then Exit Sub ' 既に動いていれば何もしない
        ' 右クリックされた場合は処理停止
        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            timIdo.Enabled = False
        Else
            timIdo.Enabled = False
            ' The mouse position in screen coordinates and the picture's offset are recorded, so
            ' each tick can add the mouse movement to the starting offset.
            bf_Mouse_x = MousePosition.X
            bf_Mouse_y = MousePosition.Y
            bf_Form_x = Me.PictureBox1.Left
            bf_Form_y = Me.PictureBox1.Top
            timIdo.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' While the left button is held, the picture follows the mouse. Example: a start offset of
    ''' −100 and a mouse moved 30 to the right give Left −70. Releasing the button stops the timer,
    ''' and Show_Setting runs on each tick either way.
    ''' </summary>
    Private Sub timIdo_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timIdo.Tick
        '左ボタンが押されているか調べる
        If (Control.MouseButtons And MouseButtons.Left) = MouseButtons.Left Then
            'マウスの現在位置を取得する
            Dim mp As Point = MousePosition
            'PictureBoxを移動する
            Me.PictureBox1.Left = bf_Form_x + (mp.X - bf_Mouse_x)
            Me.PictureBox1.Top = bf_Form_y + (mp.Y - bf_Mouse_y)
        Else
            'ボタンが押されていないため、タイマーを止める
            timIdo.Enabled = False
        End If
        Call Show_Setting()
    End Sub

    Private Sub 余白の色を自動設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 余白の色を自動設定ToolStripMenuItem.Click
        ' 余白の自動色変更
        Dim Auto_Color As System.Drawing.Color = Gazou_Bokashi_Syori()
        Span_Color = Auto_Color
        Panel1.BackColor = Auto_Color
        Call ThumbnailImage_Get(Keys.Select)
        '描画編集
        Me.Panel1.Refresh()

    End Sub

    ''' <summary>
    ''' Returns the average colour of sixteen pixels, a 2×2 block at each corner of the part of the
    ''' picture visible in the panel. A picture wholly outside the panel, or a capture under 10
    ''' pixels a side, returns the pixel at (1,1) instead. Any exception returns Span_Color.
    ''' </summary>
    Private Function Gazou_Bokashi_Syori() As System.Drawing.Color
        ' 表示領域の四隅の平均色を返す（Error時は余白の色）
        Dim cr As New System.Drawing.Color
        Dim x, y As Integer
        x = 0
        y = 0
        Try
            ' 表示位置をPictureBoxが超えていれば処理を中断
            If (PictureBox1.Left > Panel1.ClientRectangle.Width) OrElse ((PictureBox1.Left + PictureBox1.Width) < 0) Then
                Return New System.Drawing.Bitmap(PictureBox1.Image).GetPixel(1, 1)
            End If
            If (PictureBox1.Top > Panel1.ClientRectangle.Height) OrElse (PictureBox1.Top + PictureBox1.Height) < 0 Then
                Return New System.Drawing.Bitmap(PictureBox1.Image).GetPixel(1, 1)
            End If
            ' 現在の表示領域のキャプチャーを取得
            Dim sr As System.Drawing.Image = Capture_Panel1()
            ' 10*10ピクセル以下ならば処理を中断
            If (sr.Width < 10) OrElse (sr.Height < 10) Then
                Return New System.Drawing.Bitmap(sr).GetPixel(1, 1)
            End If
            ' 表示領域キャプチャーから切り抜き範囲を取得（元画像のサイズを超えない場所を取得）
            Dim x1, y1, w1, h1 As Integer
            ' x1 and y1 are where the visible part starts in the capture: the picture's offset, or
            ' 0 when it starts left of or above the panel.
            x1 = If((PictureBox1.Left < 0), 0, PictureBox1.Left)
            y1 = If((PictureBox1.Top < 0), 0, PictureBox1.Top)

            ' 切り抜き幅、高さが画像内に収まっているか調査
            Dim cm As Integer = 1
            ' The visible width cm has three cases: the picture fits inside, so its own width; it
            ' starts at 0 and runs past the usable width, so the usable width; otherwise the part
            ' on screen. Example: usable width 800, Left −100 and width 500 gives 400; Left 300
            ' and width 700 gives 500.
            If (x1 > 0) AndAlso ((PictureBox1.Left + PictureBox1.Width) < Panel1.ClientRectangle.Width - If((Panel1.Width - Panel1.ClientRectangle.Width) = 0, span_pw, 0)) Then
                cm = PictureBox1.Width
            ElseIf (x1 = 0) AndAlso ((PictureBox1.Left + PictureBox1.Width) > Panel1.ClientRectangle.Width - If((Panel1.Width - Panel1.ClientRectangle.Width) = 0, span_pw, 0)) Then
                cm = Panel1.ClientRectangle.Width - If((Panel1.Width - Panel1.ClientRectangle.Width) = 0, span_pw, 0)
            Else
                cm = If(((PictureBox1.Left + PictureBox1.Width) < (Panel1.ClientRectangle.Width - If((Panel1.Width - Panel1.ClientRectangle.Width) = 0, span_pw, 0))), (PictureBox1.Width + PictureBox1.Left), (Panel1.ClientRectangle.Width - PictureBox1.Left) - If((Panel1.Width - Panel1.ClientRectangle.Width) = 0, span_pw, 0))
            End If
            Dim cm2 As Integer = 1
            If (y1 > 0) AndAlso ((PictureBox1.Top + PictureBox1.Height) < (Panel1.ClientRectangle.Height - If((Panel1.Height - Panel1.ClientRectangle.Height) = 0, span_ph, 0))) Then
                cm2 = PictureBox1.Height
            ElseIf (y1 = 0) AndAlso ((PictureBox1.Top + PictureBox1.Height) > (Panel1.ClientRectangle.Height - If((Panel1.Height - Panel1.ClientRectangle.Height) = 0, span_ph, 0))) Then
                cm2 = Panel1.ClientRectangle.Height - If((Panel1.Height - Panel1.ClientRectangle.Height) = 0, span_ph, 0)
            Else
                cm2 = If(((PictureBox1.Top + PictureBox1.Height) < (Panel1.ClientRectangle.Height - If((Panel1.Height - Panel1.ClientRectangle.Height) = 0, span_ph, 0))), (PictureBox1.Height + PictureBox1.Top), (Panel1.ClientRectangle.Height - PictureBox1.Top) - If((Panel1.Height - Panel1.ClientRectangle.Height) = 0, span_ph, 0))
            End If
            '切り抜き幅、高さ、位置が有効な数値であれば処理を行う
            If (cm > 0) AndAlso (cm2 > 0) Then
                Dim srcRect As New System.Drawing.Rectangle(x1, y1, cm, cm2)
                '切り抜き画像
                Dim destRect As New System.Drawing.Rectangle(0, 0, srcRect.Width, srcRect.Height)
                Dim newImage As New System.Drawing.Bitmap(srcRect.Width, srcRect.Height)
                Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(newImage)
                    g.DrawImage(sr, destRect, srcRect, System.Drawing.GraphicsUnit.Pixel)
                    g.Dispose()
                End Using
                sr.Dispose()
                Dim count As Integer = 0
                Dim res_r, res_g, res_b As Integer
                res_r = 0
                res_g = 0
                res_b = 0
                x = 0
                ' The corner loops run x and y over the first and last two columns and rows. A
                ' visible part narrower or shorter than 2 pixels makes GetPixel throw, which
                ' returns Span_Color.
                Do
                    y = 0
                    ' 左上の2*2ピクセル
                    Do
                        Dim cr2 As System.Drawing.Color = newImage.GetPixel(x, y)
                        res_r += cr2.R
                        res_g += cr2.G
                        res_b += cr2.B
                        count += 1
                        Application.DoEvents()
                        y += 1
                    Loop While (y <= 1)
                    x += 1
                Loop While (x <= 1)

                ' 右上の2*2ピクセル
                For x = (newImage.Width - 2) To (newImage.Width - 1)
                    For y = 0 To 1
                        Dim cr2 As System.Drawing.Color = newImage.GetPixel(x, y)
                        res_r += cr2.R
                        res_g += cr2.G
                        res_b += cr2.B
                        count += 1
                        'GetPixelはロード時間が長い
                        Application.DoEvents()
                    Next y
                Next x
                x = 0
                Do
                    ' 左下の2*2ピクセル
                    For y = (newImage.Height - 2) To (newImage.Height - 1)
                        Dim cr2 As System.Drawing.Color = newImage.GetPixel(x, y)
                        res_r += cr2.R
                        res_g += cr2.G
                        res_b += cr2.B
                        count += 1
                        'GetPixelはロード時間が長い
                        Application.DoEvents()
                    Next y
                    x += 1
                Loop While (x <= 1)
                ' 右下の2*2ピクセル
                For x = (newImage.Width - 2) To (newImage.Width - 1)
                    For y = (newImage.Height - 2) To (newImage.Height - 1)
                        Dim cr2 As System.Drawing.Color = newImage.GetPixel(x, y)
                        res_r += cr2.R
                        res_g += cr2.G
                        res_b += cr2.B
                        count += 1
                        Application.DoEvents()
                    Next y
                Next x
                newImage.Dispose()
                newImage = Nothing
                ' Dividing with / gives a Double that is rounded when stored in the Integer.
                ' Example: a red total of 2008 over 16 samples is 125.5, which rounds to 126.
                res_r = (res_r / count)
                res_g = (res_g / count)
                res_b = (res_b / count)
                cr = System.Drawing.Color.FromArgb(255, res_r, res_g, res_b)
            End If
        Catch ex As Exception
            GoTo Return_Col
        End Try
        Return cr
Return_Col:
        Return Span_Color

    End Function

    ''' <summary>
    ''' When not_open_ask_msgbox_Flg is 1, the confirmation is skipped. The current panel size is
    ''' read first, so the swap uses what is on screen.
    ''' </summary>
    Private Sub 幅と高さのサイズを交換ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 幅と高さのサイズを交換ToolStripMenuItem.Click
        If Not (not_open_ask_msgbox_Flg = 1) Then
            ' 確認
            If MessageBox.Show("幅と高さのサイズを交換しますか？", "幅と高さの交換", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        End If
        Call Control_Width_Height_Get()
        Dim heig_Bf As Integer = pic_Width
        pic_Width = pic_Height
        ' Width is applied before height, with DoEvents between them so the layout settles after
        ' the first change.
        Call Control_Width()
        Application.DoEvents()
        pic_Height = heig_Bf
        Call Control_Height()
    End Sub

    ''' <summary>
    ''' Each preset sets a width and height pair and resizes the window, width first. The tall
    ''' presets can only be clicked if the startup check enabled them.
    ''' </summary>
    Private Sub X600ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles X600ToolStripMenuItem.Click, X480ToolStripMenuItem.Click, X336ToolStripMenuItem.Click, X235ToolStripMenuItem.Click, X120ToolStripMenuItem.Click, X1280ToolStripMenuItem.Click, X960ToolStripMenuItem.Click, X854ToolStripMenuItem.Click, X800ToolStripMenuItem.Click, X400ToolStripMenuItem.Click, X320ToolStripMenuItem.Click
        Select Case True
            Case sender.Equals(X600ToolStripMenuItem)
                pic_Width = 800
                pic_Height = 600
            Case sender.Equals(X480ToolStripMenuItem)
                pic_Width = 640
                pic_Height = 480
            Case sender.Equals(X336ToolStripMenuItem)
                pic_Width = 448
                pic_Height = 336
            Case sender.Equals(X235ToolStripMenuItem)
                pic_Width = 314
                pic_Height = 235
            Case sender.Equals(X120ToolStripMenuItem)
                pic_Width = 160
                pic_Height = 120
            Case sender.Equals(X1280ToolStripMenuItem)
                pic_Width = 720
                pic_Height = 1280
            Case sender.Equals(X960ToolStripMenuItem)
                pic_Width = 540
                pic_Height = 960
            Case sender.Equals(X854ToolStripMenuItem)
                pic_Width = 480
                pic_Height = 854
            Case sender.Equals(X800ToolStripMenuItem)
                pic_Width = 480
                pic_Height = 800
            Case sender.Equals(X400ToolStripMenuItem)
                pic_Width = 240
                pic_Height = 400
            Case sender.Equals(X320ToolStripMenuItem)
                pic_Width = 240
                pic_Height = 320
        End Select
        Call Control_Width()
        Application.DoEvents()
        Call Control_Height()
    End Sub
    ''' <summary>
    ''' Runs the full view reset, the same as loading a new picture, after a Yes.
    ''' </summary>
    Private Sub 設定リセットToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 設定リセットToolStripMenuItem.Click
        ' 確認
        If (MessageBox.Show("各設定を、すべてリセットしますか？", "リセットの確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes) Then
            '拡大縮小・明るさ設定の初期化
            Call Zoom_Span_Syokika_Sub() '拡大率・座標等初期化
            ' 最新データにPictureBox1を更新
            Call ThumbnailImage_Get(Keys.Select)
        End If
    End Sub

    Private Sub 明るさリセットToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 明るさリセットToolStripMenuItem.Click
        If (MessageBox.Show("明るさの設定を、リセットしますか？", "明るさリセットの確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes) Then
            Brightness_Value = 0 ' 明るさ設定の初期化
            ' 最新データにPictureBox1を更新
            Call ThumbnailImage_Get(Keys.Select)
        End If
    End Sub

    Private Sub コントラストのリセットToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles コントラストのリセットToolStripMenuItem.Click
        If (MessageBox.Show("コントラストの設定を、リセットしますか？", "コントラストのリセットの確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes) Then
            Contrast_Value = 0.0F ' コントラスト設定の初期化
            ' 最新データにPictureBox1を更新
            Call ThumbnailImage_Get(Keys.Select)
        End If
    End Sub

    ''' <summary>
    ''' Turns cycle through 0..3 in both directions. Flips toggle one bit of img_Flip_Flg and move
    ''' the picture to the mirrored position about the panel centre, so the same area stays in view.
    ''' </summary>
    Private Sub 左に90度ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 左に90度ToolStripMenuItem.Click, 右に90度ToolStripMenuItem.Click, 水平反転ToolStripMenuItem.Click, 垂直反転ToolStripMenuItem.Click
        Select Case True
            Case sender.Equals(左に90度ToolStripMenuItem)
                ' Example: left from 0 gives 3 and right from 3 gives 0.
                img_Rotate_Flg = If((img_Rotate_Flg <= 0), 3, (img_Rotate_Flg - 1))
            Case sender.Equals(右に90度ToolStripMenuItem)
                img_Rotate_Flg = If((img_Rotate_Flg >= 3), 0, (img_Rotate_Flg + 1))
            Case sender.Equals(水平反転ToolStripMenuItem)
                ' 1ビット目が0なら
                If ((img_Flip_Flg And &H1) = 0) Then
                    ' 1ビット目を1にする
                    img_Flip_Flg = img_Flip_Flg Or &H1
                Else
                    ' 1ビット目を0にする
                    img_Flip_Flg = img_Flip_Flg Xor &H1
                End If
                ' 中央座標
                Dim ws As Integer = (Me.Panel1.ClientRectangle.Width - If(((Me.Panel1.Width - Me.Panel1.ClientRectangle.Width) = 0), span_pw, 0))
                ' Example: a usable width of 800 gives centre 400. A picture with Left 100 and
                ' width 500 ends at 600, which is 200 past the centre, so its new Left is 400 −
                ' 200 = 200. Its gap to the right edge is then 100, as its left gap was before.
                ws \= 2
                ' 右端座標
                Dim ws2 As Integer = (Me.PictureBox1.Left + Me.PictureBox1.Width)
                ws2 -= ws

                Me.PictureBox1.Left = (ws - ws2)
                ' 他の処理
                Application.DoEvents()
            Case sender.Equals(垂直反転ToolStripMenuItem)
                ' 2ビット目が0なら
                If ((img_Flip_Flg And &H2) = 0) Then
                    ' 2ビット目を1にする
                    img_Flip_Flg = img_Flip_Flg Or &H2
                Else
                    ' 2ビット目を0にする
                    img_Flip_Flg = img_Flip_Flg Xor &H2
                End If
                ' 中央座標
                Dim ws As Integer = (Me.Panel1.ClientRectangle.Height - If(((Me.Panel1.Height - Me.Panel1.ClientRectangle.Height) = 0), span_ph, 0))
                ' The same mirroring in the vertical direction, using span_ph when the panel shows
                ' no scroll-bar difference.
                ws \= 2
                ' 下端座標
                Dim ws2 As Integer = (Me.PictureBox1.Top + Me.PictureBox1.Height)
                ws2 -= ws

                Me.PictureBox1.Top = (ws - ws2)
                ' 他の処理
                Application.DoEvents()
        End Select
        ' 最新データにPictureBox1を更新
        Call ThumbnailImage_Get(Keys.Select)

    End Sub

    Private Sub 余白の色を画像から指定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 余白の色を画像から指定ToolStripMenuItem.Click
        If (MessageBox.Show("画像にある、余白の色にしたい色を、クリックしてください。" & Environment.NewLine & "右クリックすると選択状態を解除できます。", "余白の色の選択", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.OK) Then
            ' The pick cursor is built from a bundled icon resource and shown only over
            ' PictureBox1. The mode stays on until PictureBox1_MouseDown clears it.
            Dim cur_grip_Handle = My.Resources.無題.ToBitmap().GetHicon
            Dim curs = New Cursor(cur_grip_Handle)
            PictureBox1.Cursor = curs
            Selecting_Color_Flg = True
        End If
    End Sub

    ''' <summary>
    ''' Toggles not_open_ask_msgbox_Flg between 0 and 1. Clicks are ignored before the window handle
    ''' exists and while a load is running.
    ''' </summary>
    Private Sub mnunot_open_ask_msgbox_Flg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnunot_open_ask_msgbox_Flg.Click
        If Not Me.IsHandleCreated OrElse Open_Flg Then Exit Sub
        not_open_ask_msgbox_Flg = If((not_open_ask_msgbox_Flg = 1), 0, 1)
        mnunot_open_ask_msgbox_Flg.Checked = (not_open_ask_msgbox_Flg = 1)
    End Sub

    Private Sub mnustd_bitmap_Flg1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnustd_bitmap_Flg1.Click, mnustd_bitmap_Flg2.Click, mnustd_bitmap_Flg3.Click
        ' The format number is the suffix of the clicked item's name: "mnustd_bitmap_Flg2" gives
        ' 2. A name that does not parse leaves everything unchanged.
        If (Byte.TryParse(CType(sender, ToolStripMenuItem).Name.Replace("mnustd_bitmap_Flg", ""), std_bitmap_Flg)) Then
            mnustd_bitmap_Flg1.Checked = (std_bitmap_Flg = 1)
            画質ToolStripMenuItem.Visible = (std_bitmap_Flg = 1)
            mnustd_bitmap_Flg2.Checked = (std_bitmap_Flg = 2)
            mnustd_bitmap_Flg3.Checked = (std_bitmap_Flg = 3)
        End If
    End Sub

    Private Sub 画質ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 画質ToolStripMenuItem.Click
        ' Only whole numbers 1..100 are accepted. Empty or other input keeps the current quality
        ' and its menu text.
        Dim new_pi As String = InputBox_Show("JPEGの画質を、1～100の間の数値で入力してください。", "画質の指定", Jpg_Quality_Flg.ToString)
        If new_pi <> "" Then
            Dim num As Integer = 0
            If (Integer.TryParse(new_pi, num) AndAlso (num >= 1) AndAlso (num <= 100)) Then
                Jpg_Quality_Flg = num
                画質ToolStripMenuItem.Text = "画質:" & Jpg_Quality_Flg.ToString
            End If
        End If
    End Sub

    ''' <summary>
    ''' Batch run: after the same folder and crop-area checks as a single save, the list dialog runs
    ''' with this form hidden. A conver_List_Items left as Nothing means there is nothing to do.
    ''' </summary>
    Private Sub 現在同じ条件ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 現在同じ条件ToolStripMenuItem.Click
        ' 出力先フォルダの存在確認
        If Not (System.IO.Directory.Exists(Output_Path)) Then
            If (sender.Equals(Me.現在同じ条件ToolStripMenuItem)) Then
                MessageBox.Show("出力先に指定されているフォルダ" & Environment.NewLine & Output_Path & Environment.NewLine & "は、存在しません。出力先を変更してください", "出力先の指定が不正", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Call 出力先フォルダの指定ToolStripMenuItem_Click(Nothing, Nothing)
                Exit Sub
            End If
        End If
        ' 切り抜き領域が無ければ処理しない
        If Me.Panel1.ClientRectangle.Width <= span_pw Then Exit Sub
        If Me.Panel1.ClientRectangle.Height <= span_ph Then Exit Sub

        Me.Visible = False
        frmListUpDlg.ShowDialog()
        Me.Visible = True
        If conver_List_Items Is Nothing Then Exit Sub

        Renzoku_Convert_Flg = True
        ' The form is disabled while the separate cancel window stays usable, and
        ' conver_Cancel_Flg is cleared first, so an earlier stop does not end this run.
        Me.Enabled = False
        conver_Cancel_Flg = False
        '【frmCancel】
        frmCancel.Show()
        frmCancel.Left = Me.Left + 20
        frmCancel.Top = Me.Top + span_ph + 20
        ' The open picture is added when it is not in the list, so it is also saved with the
        ' current settings.
        If conver_List_Items.IndexOf(Moto_FileName) < 0 Then conver_List_Items.Add(Moto_FileName)
        Dim cnt As Integer = 0
        Try
            frmCancel.ProgressBar1.Minimum = 0
            frmCancel.ProgressBar1.Maximum = conver_List_Items.Count
        Catch ex As Exception
        End Try
        For Each itm As String In conver_List_Items
            Try
                frmCancel.Label1.Text = "処理中...　" & cnt.ToString & "/" & conver_List_Items.Count
                frmCancel.ProgressBar1.Value = cnt
            Catch ex As Exception
            End Try
            cnt += 1
            If IO.File.Exists(itm) Then
                ' The String sender loads the file with no dialog and no view reset, so every
                ' picture is scaled, turned and toned the same. Entries that no longer exist are
                ' skipped but still counted.
                Call Form1_Load(itm, Nothing)
                Call Save_Image_Sub(itm, False)
            End If
            ' The loop ends if the form was closed while DoEvents ran, and it jumps out after the
            ' item being processed when the cancel window sets conver_Cancel_Flg.
            If Me.IsDisposed Then Exit For
            If conver_Cancel_Flg Then GoTo Ken_end
            System.Windows.Forms.Application.DoEvents()
        Next
Ken_end:
        '初期化

        If Not (Open_Flg) Then Call Control_Width_Height_Get()
        Span_Left = PictureBox1.Left
        Span_Top = PictureBox1.Top
        Call INI_Save_Load(True)

        If frmCancel.IsHandleCreated Then
            '処理停止
            conver_Cancel_Flg = True
            frmCancel.Close()
        End If
        Renzoku_Convert_Flg = False
        Me.Enabled = True
        ' The startup path runs again with the form as sender, which reads the settings back and
        ' reloads Moto_FileName, a name the batch loads never change.
        Call Form1_Load(Me, Nothing)
        conver_Cancel_Flg = False
        If (not_open_ask_msgbox_Flg = 1) = False Then
            ' cnt counts the items started, so a stopped run shows, for example, 3/10.
            MessageBox.Show(cnt.ToString & "／" & conver_List_Items.Count.ToString & Environment.NewLine & "連続切り抜き処理が、完了しました", "処理完了", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Try
            If conver_List_Items IsNot Nothing Then conver_List_Items.Clear()
            conver_List_Items = Nothing
            Me.Activate()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub 現在の設定を保存するToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 現在の設定を保存するToolStripMenuItem.Click, 保存した設定を読み込むToolStripMenuItem.Click
        If sender.Equals(現在の設定を保存するToolStripMenuItem) Then
            Using savedg As New SaveFileDialog
                savedg.Title = "現在の設定を保存する先を、選択してください。"
                savedg.Filter =
                    "iniァイル|*.ini"
                savedg.RestoreDirectory = True
                If (savedg.ShowDialog = Windows.Forms.DialogResult.OK) Then
                    ' The working settings file cannot be its own target. The current state is
                    ' saved to it first, and it is then copied over any file of the chosen name.
                    If (ini_FileName = savedg.FileName) Then
                        MessageBox.Show(savedg.FileName & Environment.NewLine & "には、出力できません。", "出力失敗", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                    '初期化

                    If Not (Open_Flg) Then Call Control_Width_Height_Get()
                    Span_Left = PictureBox1.Left
                    Span_Top = PictureBox1.Top
                    Call INI_Save_Load(True)

                    Try
                        If IO.File.Exists(savedg.FileName) Then IO.File.Delete(savedg.FileName)
                        IO.File.Copy(ini_FileName, savedg.FileName)
                        MessageBox.Show(savedg.FileName & Environment.NewLine & "へ、出力しました", "出力完了", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Catch ex As Exception
                        MessageBox.Show("ファイルの出力に、失敗しました", "出力失敗", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try

                End If
            End Using
            Exit Sub
        End If
        If sender.Equals(保存した設定を読み込むToolStripMenuItem) Then
            Using ofd As New OpenFileDialog
                ofd.Title = "設定を読み込む先を、選択してください。"
                ofd.Filter =
                    "iniァイル|*.ini"
                If (ofd.ShowDialog = Windows.Forms.DialogResult.OK) Then
                    ' A file is accepted only when its ID/Soft_Name entry equals ini_FileName2. It
                    ' then replaces the working settings file, and the startup path reruns with
                    ' ReLoad_Flg set.
                    If ini_FileName2 = GetIni("ID", "Soft_Name", "", ofd.FileName) Then
                        Try
                            IO.File.Delete(ini_FileName)
                            IO.File.Copy(ofd.FileName, ini_FileName)
                            ReLoad_Flg = True
                            Call Form1_Load(Me, Nothing)
                            ReLoad_Flg = False
                            MessageBox.Show(ofd.FileName & Environment.NewLine & "を、読み込みました。", "呼込み完了", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Catch ex As Exception
                            MessageBox.Show(IO.Path.GetFileName(ofd.FileName) & Environment.NewLine & "の、読み込みに失敗しました。", "読み込み失敗", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End Try
                    Else
                        MessageBox.Show(IO.Path.GetFileName(ofd.FileName) & Environment.NewLine & "は、このソフトの対応ファイルではありません。", "読み込み失敗", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If

                End If
            End Using

        End If
    End Sub

    Private Sub 余白を画像にするToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 余白を画像にするToolStripMenuItem.Click, 背景画像の選択ToolStripMenuItem.Click
        拡大縮小ToolStripMenuItem.HideDropDown()
        ' Clicking the checked item turns the background image off and releases it. The unchecked
        ' item and 背景画像の選択 both open the file dialog, and a file that fails to load changes
        ' nothing.
        If sender.Equals(余白を画像にするToolStripMenuItem) Then
            If 余白を画像にするToolStripMenuItem.Checked Then
                BackGourndImage_FileName = ""
                If Me.Panel1.BackgroundImage IsNot Nothing Then Me.Panel1.BackgroundImage.Dispose() : Me.Panel1.BackgroundImage = Nothing
                余白を画像にするToolStripMenuItem.Checked = False
                背景画像の並べ方ToolStripMenuItem.Enabled = False
                Exit Sub
            End If
        End If
        Using openFileDialog1 As New OpenFileDialog()
            openFileDialog1.Filter =
                    "画像ファイル(*.jpg;*.png;*.gif;*.bmp)|*.jpg;*.jpeg;*.png;*.gif;*.bmp"

            openFileDialog1.Title = "背景にする画像ファイルを選択してください"
            ' 単一ファイルのみ選択
            openFileDialog1.Multiselect = False

            If (openFileDialog1.ShowDialog() = DialogResult.OK) Then
                Try
                    BackGourndImage_FileName = openFileDialog1.FileName
                    ' The file is let go once copied, and the picture it replaces is disposed.
                    Using bg_Image As System.Drawing.Image = System.Drawing.Bitmap.FromFile(BackGourndImage_FileName)
                        Dim Old_Image As System.Drawing.Image = Me.Panel1.BackgroundImage
                        Me.Panel1.BackgroundImage = New System.Drawing.Bitmap(bg_Image)
                        If Old_Image IsNot Nothing Then Old_Image.Dispose()
                    End Using
                    Me.Panel1.BackgroundImageLayout = CType(BackGourndImage_Flg, System.Windows.Forms.ImageLayout)
                    余白を画像にするToolStripMenuItem.Checked = True
                    背景画像の並べ方ToolStripMenuItem.Enabled = True
                Catch ex As Exception
                End Try

            End If
        End Using
    End Sub

    Private Sub mnuBackGourndImage_Flg0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBackGourndImage_Flg1.Click, mnuBackGourndImage_Flg2.Click, mnuBackGourndImage_Flg0.Click, mnuBackGourndImage_Flg3.Click, mnuBackGourndImage_Flg4.Click
        ' The layout number is the item name's suffix, 0..4, used as ImageLayout None, Tile,
        ' Center, Stretch or Zoom.
        If (Integer.TryParse(CType(sender, ToolStripMenuItem).Name.Replace("mnuBackGourndImage_Flg", ""), BackGourndImage_Flg)) Then
            Call BackGourndImage_Flg_Check_Sub()
            Me.Panel1.BackgroundImageLayout = CType(BackGourndImage_Flg, System.Windows.Forms.ImageLayout)
        End If
    End Sub

    Private Sub 透過して上乗せするToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 透過して上乗せするToolStripMenuItem.Click
        ' The colour-key dialog is modal, so the redraw uses whatever it left in
        ' Transparent_Color_Flg and the two key colours.
        frmColorSelect.ShowDialog()
        Call ThumbnailImage_Get(Keys.Select)
    End Sub
End Class
