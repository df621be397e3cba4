''' <summary>
''' Maintains a list of image file paths that a batch cropping run will use, loading it from the
''' "List_Item" section of an INI file and saving it back there. Paths come in by drag-and-drop, a
''' file picker or a folder picker, each filtered to five image extensions, and selecting an entry
''' previews that file in PictureBox1. A drop only stores the paths in D_D_GetString and starts a
''' one-shot timer, whose tick fills the list while the form stays disabled. The four close controls
''' share one handler that publishes the list through conver_List_Items and saves it before closing.
''' List_Label keeps the count and position labels in step after each change.
''' </summary>
Public Class frmListUpDlg


    ''' <summary>
    ''' Runs after FormClosing has released the timer and controls; it disposes the form and then
    ''' destroys its window handle.
    ''' </summary>
    Private Sub frmListUpDlg_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
        Me.DestroyHandle()
    End Sub

    ''' <summary>
    ''' A pending drop timer is stopped and disposed first, so its tick can never run after ListBox1
    ''' has been disposed.
    ''' </summary>
    Private Sub frmListUpDlg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If D_D_Timer IsNot Nothing Then
            D_D_Timer.Enabled = False
            D_D_Timer.Dispose()
            D_D_Timer = Nothing
        End If

        If PictureBox1.Image IsNot Nothing Then
            PictureBox1.Image.Dispose()
            PictureBox1.Image = Nothing
        End If

        If PictureBox1 IsNot Nothing Then
            PictureBox1.Dispose()
            PictureBox1 = Nothing
        End If


        ListBox1.Dispose()
        ListBox1 = Nothing

        Button1.Dispose()
        Button1 = Nothing
    End Sub


    ''' <summary>
    ''' Only copies the dropped paths and schedules the work, so the drop event returns quickly;
    ''' Do_D_D_Timer_Tick_Sub does the listing about 10 ms later. The form is disabled and ListBox1
    ''' updates are suspended here, and the tick handler undoes both. Any exception is swallowed.
    ''' </summary>
    Private Sub frmListUpDlg_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Try
            Dim list_drop_files() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())

            ' Clone gives the deferred tick its own copy of the dropped array.
            D_D_GetString = CType(list_drop_files.Clone, String())

            Me.Enabled = False
            Me.ListBox1.BeginUpdate()

            D_D_Timer = New Timer
            AddHandler D_D_Timer.Tick, AddressOf Do_D_D_Timer_Tick_Sub
            D_D_Timer.Interval = 10

            D_D_Timer.Enabled = True
        Catch ex As Exception

        End Try
    End Sub



    ''' <summary>
    ''' Runs once per drop, so the timer is disposed before anything else. A dropped folder adds
    ''' only its top-level files, and a dropped file is added only if its extension matches. Other
    ''' entries are ignored. Extensions are lower-cased first: dropping C:\a (holding x.PNG and
    ''' y.txt) together with z.jpg adds C:\a\x.PNG and z.jpg.
    ''' </summary>
    Private Sub Do_D_D_Timer_Tick_Sub()

        Try
            D_D_Timer.Enabled = False
            D_D_Timer.Dispose()
            D_D_Timer = Nothing

            If D_D_GetString.Length > 0 Then

                For Each dr As String In D_D_GetString
                    If IO.Directory.Exists(dr) Then
                        '　フォルダだった。

                        Try
                            ' A folder that cannot be read is skipped, and the remaining dropped
                            ' entries are still processed.
                            For Each list As String In System.IO.Directory.GetFiles(dr)

                                Select Case System.IO.Path.GetExtension(list).ToLower
                                    Case ".jpg", ".jpeg", ".bmp", ".gif", ".png"
                                        Me.ListBox1.Items.Add(list)
                                End Select
                            Next
                        Catch ex As Exception

                        End Try

                    Else
                        If System.IO.File.Exists(dr) Then
                            Select Case System.IO.Path.GetExtension(dr).ToLower
                                Case ".jpg", ".jpeg", ".bmp", ".gif", ".png"
                                    Try
                                        Me.ListBox1.Items.Add(dr)
                                    Catch ex As Exception

                                    End Try

                            End Select
                        End If
                    End If

                    ' Keeps the window painting during a large drop; the form is disabled, so the
                    ' user cannot change the list during the loop.
                    Application.DoEvents()
                Next
            End If

            D_D_GetString = Nothing

            ' Refreshes the counters and, because the flag is True, clears the preview and its
            ' path label.
            List_Label(True)

            Me.ListBox1.EndUpdate()
            Me.Enabled = True
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Accepts file-drop data only while the form is enabled, which refuses a second drop while an
    ''' earlier one is still being processed. Any error jumps to L0 and refuses the drop.
    ''' </summary>
    Private Sub frmListUpDlg_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        On Error GoTo L0
        If e.Data.GetDataPresent(DataFormats.FileDrop) AndAlso Me.Enabled Then
            e.Effect = DragDropEffects.Copy
            Exit Sub
        End If
L0:
        e.Effect = DragDropEffects.None
    End Sub

    ''' <summary>
    ''' Extended-style index and flags that Load applies to ListBox1 for right alignment and
    ''' right-to-left reading order.
    ''' </summary>
    Private Const GWL_EXSTYLE As Integer = -20
    Private Const WS_EX_RIGHT As Integer = &H1000
    Private Const WS_EX_RTLREADING As Integer = &H2000
    Private Declare Function GetWindowLong Lib "user32.dll" Alias "GetWindowLongA" (ByVal hwnd As IntPtr, ByVal nIndex As Integer) As Integer
    Private Declare Function SetWindowLong Lib "user32.dll" Alias "SetWindowLongA" (ByVal hwnd As IntPtr, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer


    ''' <summary>
    ''' Marks the end of the saved list. Load passes it to GetIni as the third argument and stops
    ''' when it comes back.
    ''' </summary>
    Private Const item_stop_str As String = "***"


    ''' <summary>
    ''' The folder picker opens here if the folder exists; it is updated after each accepted folder
    ''' choice.
    ''' </summary>
    Private Last_Input_Path As String = desktop_path
    ''' <summary>
    ''' Dropped paths waiting for the timer tick; they are set in DragDrop and cleared by the tick.
    ''' </summary>
    Private D_D_GetString() As String = Nothing
    Private D_D_Timer As Timer = Nothing

    ''' <summary>
    ''' Reads keys "0", "1", … in order and stops at the sentinel or an empty value, so nothing
    ''' after a gap is loaded. Example: paths under keys 0 and 1 with *** under key 2 give two
    ''' items.
    ''' </summary>
    Private Sub frmListUpDlg_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim i As Integer

        Try

            Me.Text = "連続して同じ条件で複数の画像を切り抜く　モード"
            Me.Icon = My.Resources._2013_11_09_南知多_285_convert

        Catch ex As Exception

        End Try


        Label1.Text = "一括して切り抜く処理の画像リスト"
        Label6.Text = ""

        ListBox1.Items.Clear()

        i = 0
        Do

            Dim tmp As String = GetIni("List_Item", i.ToString, item_stop_str, ini_FileName)
            If tmp = item_stop_str OrElse tmp = "" Then Exit Do

            ListBox1.Items.Add(tmp)
            i = i + 1

        Loop


        List_Label(True)

        Button2.BackColor = Color.Linen

        ' The current extended style is read and the flags are ORed into it, so ListBox1 keeps its
        ' existing extended styles.
        Dim ret As Integer = GetWindowLong(Me.ListBox1.Handle, GWL_EXSTYLE)
        ret = ret Or WS_EX_RTLREADING Or WS_EX_RIGHT
        SetWindowLong(Me.ListBox1.Handle, GWL_EXSTYLE, ret)

    End Sub


    ''' <summary>
    ''' 配列の順番をランダムにします。
    ''' </summary>
    ''' <param name="arrList">The arr list.</param>
    Public Sub RandomOrder(ByRef arrList As ArrayList)
        ' Fisher–Yates shuffle: i walks from the last index down to 1, and element i is swapped
        ' with a random j from 0 to i inclusive, because Next(i + 1) excludes i + 1. A list with
        ' zero or one element is left unchanged.
        Dim rdm As New Random()
        Dim i As Integer = arrList.Count

        While (1 < i)
            i = i - 1
            'i番目の要素と、j番目(0からiまでのランダムな値)の要素を取り替える

            Dim j As Integer = rdm.Next(i + 1)
            Dim tmp As Object = arrList(j)
            arrList(j) = arrList(i)
            arrList(i) = tmp
        End While
    End Sub


    ''' <summary>
    ''' Set while Button6_Click removes items, so the SelectedIndexChanged events those removals
    ''' raise do not load previews.
    ''' </summary>
    Private ListBox1_SuspendLayout_Flg As Boolean = False

    ''' <summary>
    ''' Shows the 1-based position, which is 0 when nothing is selected because SelectedIndex is
    ''' then -1. If the selected path no longer exists, the label is updated but the old preview
    ''' stays. A file that fails to load is shown as a placeholder image from the resources.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        If ListBox1_SuspendLayout_Flg Then Exit Sub

        Try
            Label3.Text = ListBox1.SelectedIndex + 1

            If ListBox1.SelectedIndex >= 0 AndAlso System.IO.File.Exists(CType(ListBox1.SelectedItem, String)) Then

                Label6.Text = CType(ListBox1.SelectedItem, String)

                ' The form is disabled while the image loads, so clicks cannot change the
                ' selection mid-load.
                Me.Enabled = False
                Application.DoEvents()

                ' The previous preview is disposed first, which also lets go of its file.
                If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose() : PictureBox1.Image = Nothing
                Try
                    PictureBox1.Image = System.Drawing.Image.FromFile(CType(ListBox1.SelectedItem, String))
                Catch ex As Exception
                    PictureBox1.Image = My.Resources.読み込めなかったファイル標識
                End Try
                Me.Enabled = True
                Application.DoEvents()

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Chosen files are appended without checking for duplicates of existing entries.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Using ofd As New OpenFileDialog

            With ofd
                .Filter = "画像ファイル|*.jpg;*.jpeg;*.bmp;*.gif;*.png"

                .Multiselect = True
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                    Try
                        ListBox1.Items.AddRange(.FileNames)
                    Catch ex As Exception

                    End Try

                End If
            End With

        End Using

        List_Label(True)

    End Sub

    ''' <summary>
    ''' Clears only the in-memory list; the INI file changes only when the form is closed through
    ''' Button3_Click.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        If MessageBox.Show("ダウンロード・リストをクリアしますか？", "消去確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly) = Windows.Forms.DialogResult.Yes Then
            ListBox1.Items.Clear()
            List_Label(True)
        End If
    End Sub

    ''' <summary>
    ''' Passing True also drops the preview and its path label. The move buttons pass False so that
    ''' the moved item's preview stays.
    ''' </summary>
    Private Sub List_Label(pic_Flg As Boolean)

        Try

            Label2.Text = "/ " & ListBox1.Items.Count

            If ListBox1.SelectedIndex < 0 Then
                Label3.Text = "0"
            Else
                Label3.Text = ListBox1.SelectedIndex + 1
            End If

            If pic_Flg AndAlso PictureBox1.Image IsNot Nothing Then
                PictureBox1.Image.Dispose()
                PictureBox1.Image = Nothing
                Label6.Text = ""
            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Also handles a double-click on the list. The selected items are copied first, because
    ''' removing items from ListBox1 changes SelectedItems while it is being enumerated.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click, ListBox1.DoubleClick

        If MessageBox.Show("選択項目を削除しますか？", "消去確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly) = Windows.Forms.DialogResult.Yes Then

            Dim tmp_al As New ArrayList
            tmp_al.AddRange(ListBox1.SelectedItems)

            If tmp_al.Count > 0 Then
                ListBox1.SuspendLayout()
                ListBox1_SuspendLayout_Flg = True

                For i As Integer = tmp_al.Count - 1 To 0 Step -1
                    ListBox1.Items.Remove(tmp_al(i))
                Next
                ListBox1.ResumeLayout()
                ListBox1_SuspendLayout_Flg = False
                List_Label(True)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds the top-level image files of the chosen folder without searching subfolders.
    ''' Last_Input_Path is updated even when listing the folder fails.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Using fbd As New FolderBrowserDialog

            fbd.Description = "画像一覧を作成するフォルダを指定してください。"

            If IO.Directory.Exists(Last_Input_Path) Then fbd.SelectedPath = Last_Input_Path

            fbd.ShowNewFolderButton = False
            If fbd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim strs As String = fbd.SelectedPath
                Try
                    For Each list As String In System.IO.Directory.GetFiles(strs)
                        Select Case System.IO.Path.GetExtension(list).ToLower
                            Case ".jpg", ".jpeg", ".bmp", ".gif", ".png"
                                ListBox1.Items.Add(list)
                        End Select
                    Next
                Catch ex As Exception

                End Try


                Last_Input_Path = strs
            End If
        End Using

        List_Label(True)
    End Sub

    ''' <summary>
    ''' Button8 moves the selected item up one place and Button7 moves it down; nothing happens with
    ''' no selection or when the item is already at that end. Example: with A, B, C and B selected,
    ''' Button8 gives B, A, C with B reselected at index 0, since RemoveAt clears the selection.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click, Button7.Click


        Dim ii As Integer = ListBox1.SelectedIndex

        If ii >= 0 Then

            If sender.Equals(Button8) Then

                If ii = 0 Then Exit Sub

                Dim tmp As String = CType(ListBox1.SelectedItem, String)
                ListBox1.Items.RemoveAt(ii)
                ListBox1.Items.Insert(ii - 1, tmp)
                ListBox1.SelectedIndex = ii - 1

            ElseIf sender.Equals(Button7) Then

                If ii = ListBox1.Items.Count - 1 Then Exit Sub

                Dim tmp As String = CType(ListBox1.SelectedItem, String)
                ListBox1.Items.RemoveAt(ii)
                ListBox1.Items.Insert(ii + 1, tmp)
                ListBox1.SelectedIndex = ii + 1

            End If


            List_Label(False)
        End If



    End Sub

    ''' <summary>
    ''' Button3 and the OK item hand a copy of the list to conver_List_Items for the batch run.
    ''' Button5 and the Cancel item leave it Nothing. All four save the list and close, unless the
    ''' start prompt is answered No.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click, Button5.Click, ＯＫToolStripMenuItem.Click, キャンセルToolStripMenuItem.Click


        If conver_List_Items IsNot Nothing Then conver_List_Items.Clear()
        conver_List_Items = Nothing

        If sender.Equals(Button3) OrElse sender.Equals(ＯＫToolStripMenuItem) Then
            If ListBox1.Items.Count > 0 Then

                conver_List_Items = New ArrayList
                conver_List_Items.AddRange(ListBox1.Items)

                ' Answering No leaves the dialog open and conver_List_Items Nothing again, so that
                ' closing the window afterwards starts nothing.
                If MessageBox.Show("連続切り抜き処理を開始します。" & Environment.NewLine & "よろしいですか？", "開始の確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then conver_List_Items = Nothing : Exit Sub

            End If
        End If

        Me.Enabled = False
        Me.Text = "リスト保存中..."

        Label1.Text = "■■■リスト保存力中...■■■"

        Try

            ' A Nothing key deletes the whole List_Item section, so no keys from a longer earlier
            ' list survive past the new sentinel.
            WritePrivateProfileString("List_Item", Nothing, Nothing, ini_FileName)
            If ListBox1.Items.Count > 0 Then
                Dim i As Integer = 0
                For i = 0 To ListBox1.Items.Count - 1
                    PutIni("List_Item", i.ToString, ListBox1.Items(i).ToString, ini_FileName)
                    Application.DoEvents()
                Next
                ' The sentinel goes under key Count: three items are saved as keys 0 to 2, with
                ' *** under key 3.
                PutIni("List_Item", ListBox1.Items.Count, item_stop_str, ini_FileName)
            Else
                PutIni("List_Item", "0", item_stop_str, ini_FileName)
            End If

        Catch ex As Exception

        End Try


        ' Mono's Form ignores a close while it is disabled.
        Me.Enabled = True
        Me.Close()

    End Sub

    ''' <summary>
    ''' Sorts ascending, sorts descending, or shuffles, chosen by the sender. The prompt shows the
    ''' sender's Name with the "ToolStripMenuItem" suffix removed, read through a late-bound call.
    ''' ArrayList.Sort uses the default string comparison, so paths are ordered as text, and
    ''' descending is simply that order reversed.
    ''' </summary>
    Private Sub 昇順ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 昇順ToolStripMenuItem.Click, 降順ToolStripMenuItem.Click, 乱順ToolStripMenuItem.Click
        ' Fewer than two items have nothing to reorder, so no prompt is shown.
        If ListBox1.Items.Count < 2 Then Exit Sub


        If MessageBox.Show(CStr(sender.name.replace("ToolStripMenuItem", "") & Environment.NewLine & "に、並べ替えますか？"), "並べ替え", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        Me.ListBox1.BeginUpdate()
        Me.Enabled = False

        Dim tmp_al As New ArrayList
        tmp_al.AddRange(ListBox1.Items)

        ListBox1.Items.Clear()

        Select Case True
            Case sender.Equals(昇順ToolStripMenuItem), sender.Equals(降順ToolStripMenuItem)

                tmp_al.Sort()
                If sender.Equals(降順ToolStripMenuItem) Then tmp_al.Reverse()

            Case sender.Equals(乱順ToolStripMenuItem)
                RandomOrder(tmp_al)
        End Select


        ' The reordered copy refills the list that was cleared above, and List_Label(True) then
        ' resets the preview because positions have changed.
        ListBox1.Items.AddRange(tmp_al.ToArray)
        tmp_al.Clear()
        tmp_al = Nothing
        List_Label(True)
        Me.ListBox1.EndUpdate()
        Me.Enabled = True



    End Sub


End Class
