''' <summary>
''' Saves the framed picture through the main form's get, save-as and format items, and checks the
''' files written to the fresh output folder. File names are compared after an ordinal sort, so the
''' expected arrays have a fixed order. Where JPEG is written, pixels are checked against loose
''' colour bounds. The message box after each save is answered No, except once the prompt setting
''' has been turned off.
''' </summary>
Public Class SaveTests

    ''' <summary>A 300×500 red image with a blue 50×50 square at its top left corner.</summary>
    Private Shared Function MarkedImage() As String
        Return MakeImage("save.png", 300, 500, Color.Red, New Rectangle(0, 0, 50, 50))
    End Function

    Private Shared Function FileNames(folder As String) As String()
        ' Ordinal order puts name.jpg before name[000].jpg, because '.' sorts before '[', and puts
        ' .jpg before .png.
        Return IO.Directory.GetFiles(folder).Select(Function(p) IO.Path.GetFileName(p)).OrderBy(Function(n) n, StringComparer.Ordinal).ToArray()
    End Function

    Private Shared Function IsPng(path As String) As Boolean
        ' Reads the whole file but compares only its first four bytes with the fixed table; a file
        ' shorter than four bytes gives False.
        Return IO.File.ReadAllBytes(path).Take(4).SequenceEqual(New Byte() {&H89, &H50, &H4E, &H47})
    End Function

    <Fact>
    Public Sub get_image_saves_what_the_frame_shows_and_numbers_a_name_that_exists()
        Dim image = MarkedImage()
        Dim outDir = FreshSettings(image)
        WithForm1(Sub(f)
                      Reply(DialogResult.No)
                      f.画像の取得ToolStripMenuItem.PerformClick()
                      Reply(DialogResult.No)
                      ' The second save finds the first file already there and adds [000] to its
                      ' name.
                      f.画像の取得ToolStripMenuItem.PerformClick()
                  End Sub)
        Dim name = IO.Path.GetFileNameWithoutExtension(image) & "_convert"
        Assert.Equal({name & ".jpg", name & "[000].jpg"}, FileNames(outDir))
        ' One box appeared per save and nothing else.
        Assert.Equal(2, Shown.Count)
        Using saved As New Bitmap(IO.Path.Combine(outDir, name & ".jpg"))
            Assert.Equal(New Size(240, 400), saved.Size)
            Dim corner = saved.GetPixel(10, 10), middle = saved.GetPixel(120, 200)
            ' Pixel (10, 10) lies in the blue 50×50 corner and (120, 200) in the red area; the
            ' bounds allow for JPEG colour shifts.
            Assert.True(corner.B > 200 AndAlso corner.R < 60, corner.ToString)
            Assert.True(middle.R > 200 AndAlso middle.B < 60, middle.ToString)
        End Using
    End Sub

    <Fact>
    Public Sub a_missing_output_folder_gives_a_message_and_the_folder_dialog_and_saves_nothing()
        Dim outDir = FreshSettings(MarkedImage())
        WithForm1(Sub(f)
                      ' Output_Path is changed after load and points at a folder that does not
                      ' exist.
                      Output_Path = IO.Path.Combine(outDir, "gone")
                      Reply(DialogResult.OK)
                      Answer("DialogForm", Sub(d) d.Close())
                      f.画像の取得ToolStripMenuItem.PerformClick()
                  End Sub)
        Assert.Equal("MessageBoxForm:出力先の指定が不正", Shown(0))
        Assert.StartsWith("DialogForm:", Shown(1))
        Assert.Empty(FileNames(outDir))
    End Sub

    <Fact>
    Public Sub save_as_writes_the_format_of_the_chosen_filter()
        Dim outDir = FreshSettings(MarkedImage())
        WithForm1(Sub(f)
                      ' Filter 2 is chosen while the typed name ends in .jpg, and the file's
                      ' content must follow the filter.
                      ChooseFile(IO.Path.Combine(outDir, "named.jpg"), 2)
                      Reply(DialogResult.No)
                      f.名前を付けて保存ToolStripMenuItem.PerformClick()
                  End Sub)
        Dim saved = IO.Directory.GetFiles(outDir).Single()
        ' Only the start of the name is checked, because the extension may follow the filter.
        Assert.StartsWith("named", IO.Path.GetFileName(saved))
        Assert.True(IsPng(saved))
    End Sub

    <Fact>
    Public Sub output_format_quality_and_the_prompt_setting_apply_to_the_next_save()
        Dim image = MarkedImage()
        Dim outDir = FreshSettings(image)
        WithForm1(Sub(f)
                      ' Flg2 makes the next save a PNG, and Flg1 switches back to JPEG before the
                      ' second save.
                      f.mnustd_bitmap_Flg2.PerformClick()
                      Reply(DialogResult.No)
                      f.画像の取得ToolStripMenuItem.PerformClick()
                      f.mnustd_bitmap_Flg1.PerformClick()
                      Typing("150")
                      f.画質ToolStripMenuItem.PerformClick()
                      ' 150 is rejected, so the quality stays at 85.
                      Assert.Equal(85, Jpg_Quality_Flg)
                      Typing("40")
                      f.画質ToolStripMenuItem.PerformClick()
                      Assert.Equal("画質:40", f.画質ToolStripMenuItem.Text)
                      ' With the prompt turned off, the last save opens no box, so no Reply is
                      ' queued for it.
                      f.mnunot_open_ask_msgbox_Flg.PerformClick()
                      f.画像の取得ToolStripMenuItem.PerformClick()
                  End Sub)
        Dim name = IO.Path.GetFileNameWithoutExtension(image) & "_convert"
        ' The two files have different extensions, so neither name gets a [000] number.
        Assert.Equal({name & ".jpg", name & ".png"}, FileNames(outDir))
        Assert.True(IsPng(IO.Path.Combine(outDir, name & ".png")))
        Assert.Equal(1, Shown.Where(Function(s) s.StartsWith("MessageBoxForm")).Count())
    End Sub

End Class
