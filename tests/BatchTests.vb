''' <summary>
''' Runs the batch conversion started by 現在同じ条件ToolStripMenuItem, with a list of image paths written
''' to the settings file before the main form opens. The list dialog, its start confirmation, the
''' cancel window and the closing message are all answered through the harness queue. Each answer
''' must therefore be queued before the click that opens its form. The checks look at the files
''' written to the fresh output folder, the order of the forms shown, and the List_Item section the
''' list dialog leaves behind.
''' </summary>
Public Class BatchTests

    ''' <summary>Settings whose batch list holds those paths, as the list dialog keeps it.</summary>
    Private Shared Function SettingsWithList(open As String, ParamArray listed() As String) As String
        Dim outDir = FreshSettings(open)
        For i = 0 To listed.Length - 1
            ' Items are stored under keys 0, 1, 2 and so on in the List_Item section, in the order
            ' given, duplicates included.
            PutIni("List_Item", i.ToString, listed(i), ini_FileName)
        Next
        ' The "***" entry after the last item marks the end of the list; with two paths it sits
        ' under key 2.
        PutIni("List_Item", listed.Length.ToString, "***", ini_FileName)
        Return outDir
    End Function

    Private Shared Sub StartFromTheList(d As Form)
        ' The Yes is queued before the click because Button3 opens a modal message box while its
        ' click handler is still running.
        Reply(DialogResult.Yes)
        CType(d, frmListUpDlg).Button3.PerformClick()
    End Sub

    <Fact>
    Public Sub a_batch_saves_every_listed_image_and_the_open_one_with_the_current_frame_and_zoom()
        Dim open = MakeImage("open.png", 300, 500, Color.Red)
        Dim green = MakeImage("green.png", 300, 500, Color.Green), blue = MakeImage("blue.png", 300, 500, Color.Blue)
        ' The open image plus the two listed ones make three sources, and each one is expected in
        ' the output.
        Dim outDir = SettingsWithList(open, green, blue)
        WithForm1(Sub(f)
                      ' The typed text is queued before the zoom item, so the input box that item
                      ' opens receives 0.5.
                      Typing("0.5")
                      f.倍率指定ToolStripMenuItem.PerformClick()
                      Answer("frmListUpDlg", AddressOf StartFromTheList)
                      ' Answers for one form type are taken in the order they were queued, so this
                      ' OK comes ahead of the Yes that StartFromTheList queues later.
                      Reply(DialogResult.OK)
                      f.現在同じ条件ToolStripMenuItem.PerformClick()
                  End Sub)
        Assert.Equal("MessageBoxForm:処理完了", Shown.Last())
        For Each source In {open, green, blue}
            ' Each output file is named after its source with the extension replaced, so a name
            ' ending in green.png gives one ending in green.jpg.
            Using saved As New Bitmap(IO.Path.Combine(outDir, IO.Path.GetFileNameWithoutExtension(source) & ".jpg"))
                ' Every saved file has the frame's size, 240×400, rather than the source's
                ' 300×500.
                Assert.Equal(New Size(240, 400), saved.Size)
                ' At zoom 0.5 the 150×250 image leaves the margin's white below it.
                Assert.Equal(Color.White.ToArgb, saved.GetPixel(100, 350).ToArgb)
            End Using
        Next
        ' JPEG encoding shifts colours, so the green source is checked against loose bounds rather
        ' than an exact value.
        Using saved As New Bitmap(IO.Path.Combine(outDir, IO.Path.GetFileNameWithoutExtension(green) & ".jpg"))
            Dim c = saved.GetPixel(50, 50)
            Assert.True(c.G > 100 AndAlso c.R < 40 AndAlso c.B < 40, c.ToString)
        End Using
    End Sub

    <Fact>
    Public Sub cancel_stops_the_batch_after_the_current_file()
        ' Four listed images plus the open one would give five files if nothing were cancelled.
        Dim listed = Enumerable.Range(1, 4).Select(Function(i) MakeImage("batch" & i & ".png", 300, 500, Color.Red)).ToArray()
        Dim outDir = SettingsWithList(MakeImage("open.png", 300, 500, Color.Red), listed)
        WithForm1(Sub(f)
                      Answer("frmListUpDlg", AddressOf StartFromTheList)
                      ' Button1 sets conver_Cancel_Flg. Where that lands depends on the answering
                      ' timer's 50 ms ticks, so the test accepts anything from one to four written
                      ' files.
                      Answer("frmCancel", Sub(c) CType(c, frmCancel).Button1.PerformClick())
                      Reply(DialogResult.OK)
                      f.現在同じ条件ToolStripMenuItem.PerformClick()
                  End Sub)
        Dim written = IO.Directory.GetFiles(outDir).Length
        Assert.InRange(written, 1, 4)
        ' The completion message still appears after a cancelled run.
        Assert.Equal("MessageBoxForm:処理完了", Shown.Last())
    End Sub

    <Fact>
    Public Sub a_missing_output_folder_gives_a_message_and_the_folder_dialog_before_the_list()
        Dim outDir = SettingsWithList(MakeImage("open.png", 300, 500, Color.Red), MakeImage("listed.png", 300, 500, Color.Red))
        WithForm1(Sub(f)
                      ' Output_Path is set after the form has loaded its settings, and points at a
                      ' subfolder that was never created.
                      Output_Path = IO.Path.Combine(outDir, "gone")
                      Reply(DialogResult.OK)
                      Answer("DialogForm", Sub(d) d.Close())
                      f.現在同じ条件ToolStripMenuItem.PerformClick()
                  End Sub)
        ' Exactly two forms appear: with the folder dialog closed without a choice, the list
        ' dialog never opens.
        Assert.Equal(2, Shown.Count)
        Assert.Equal("MessageBoxForm:出力先の指定が不正", Shown(0))
        Assert.StartsWith("DialogForm:", Shown(1))
    End Sub

    <Fact>
    Public Sub answering_no_to_the_start_and_then_closing_the_list_runs_no_batch()
        Dim outDir = SettingsWithList(MakeImage("open.png", 300, 500, Color.Red), MakeImage("listed.png", 300, 500, Color.Red))
        WithForm1(Sub(f)
                      ' The list dialog is answered No on Button3's box and then closed, which
                      ' must leave the output folder empty.
                      Answer("frmListUpDlg", Sub(d)
                                                 Reply(DialogResult.No)
                                                 CType(d, frmListUpDlg).Button3.PerformClick()
                                                 d.Close()
                                             End Sub)
                      f.現在同じ条件ToolStripMenuItem.PerformClick()
                  End Sub)
        Assert.Empty(IO.Directory.GetFiles(outDir))
        ' Only the list dialog and the single box answered No appear; no cancel window or
        ' completion message follows.
        Assert.Equal({"frmListUpDlg", "MessageBoxForm"}, Shown.Select(Function(s) s.Split(":"c)(0)))
    End Sub

    <Fact>
    Public Sub the_list_dialog_removes_sorts_and_previews_items_and_keeps_the_list_in_the_settings()
        ' A text file given a .png extension, so the list holds a path that cannot be loaded as an
        ' image.
        Dim notImage = IO.Path.Combine(IO.Path.GetTempPath(), "part-tests-" & Guid.NewGuid.ToString("N") & "-x.png")
        IO.File.WriteAllText(notImage, "not an image")
        Dim c = MakeImage("c.png", 30, 50, Color.Red), a = MakeImage("a.png", 30, 50, Color.Red)
        Dim b = MakeImage("b.png", 30, 50, Color.Red)
        ' a becomes the open image, and the list holds c, the unreadable file, a and b, in that
        ' order.
        SettingsWithList(a, c, notImage, a, b)
        Dim kept() As String = Nothing, preview As Size, marker As Size
        ' The placeholder resource's size is read once, so the preview of the unreadable file can
        ' be recognised by its size alone.
        Using placeholder = Global.画像を部分的に切り抜くソフト.My.Resources.読み込めなかったファイル標識
            marker = placeholder.Size
        End Using
        WithForm1(Sub(f)
                      Answer("frmListUpDlg", Sub(d)
                                                 Dim dlg = CType(d, frmListUpDlg)
                                                 ' Item 0 is c, a 30×50 image, so its preview has
                                                 ' that size.
                                                 dlg.ListBox1.SelectedIndex = 0
                                                 Dim first = dlg.PictureBox1.Image
                                                 preview = first.Size
                                                 ' ClearSelected runs first so that item 1 is the
                                                 ' only selection afterwards.
                                                 dlg.ListBox1.ClearSelected()
                                                 dlg.ListBox1.SelectedIndex = 1
                                                 Assert.Equal(marker, dlg.PictureBox1.Image.Size)
                                                 ' The next preview disposes the one before it.
                                                 Assert.Throws(Of ArgumentException)(Function() first.Width)
                                                 Reply(DialogResult.Yes)
                                                 ' With item 1 selected, Button6 and its confirmed
                                                 ' box remove the unreadable entry, leaving c, a and
                                                 ' b.
                                                 dlg.Button6.PerformClick()
                                                 Reply(DialogResult.Yes)
                                                 dlg.降順ToolStripMenuItem.PerformClick()
                                                 kept = dlg.ListBox1.Items.Cast(Of String).ToArray()
                                                 dlg.Button5.PerformClick()
                                             End Sub)
                      f.現在同じ条件ToolStripMenuItem.PerformClick()
                  End Sub)
        Assert.Equal(New Size(30, 50), preview)
        ' The expected order comes from the same descending string sort over the full temp paths,
        ' since their random GUID parts decide that order.
        Assert.Equal({c, b, a}.OrderByDescending(Function(p) p).ToArray(), kept)
        Assert.Equal(kept, {GetIni("List_Item", "0", "", ini_FileName), GetIni("List_Item", "1", "", ini_FileName), GetIni("List_Item", "2", "", ini_FileName)})
        ' With three items left, the end marker moves from key 4 to key 3.
        Assert.Equal("***", GetIni("List_Item", "3", "", ini_FileName))
        ' Key 4, which held the marker before, is gone, so GetIni returns the default it was
        ' given.
        Assert.Equal("none", GetIni("List_Item", "4", "none", ini_FileName))
    End Sub

End Class
