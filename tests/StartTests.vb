''' <summary>
''' Tests the program's start and its New command: an image given on the command line, a stored file
''' that is no image, and replacing the open image. The first two run the real Main through
''' RunProgram, and Answer hooks a form as it appears so that it can be read or closed. The last
''' drives the menus inside WithForm1 and picks files with ChooseFile.
''' </summary>
Public Class StartTests

    ''' <summary>Runs the program's start with those arguments until its main form closes.</summary>
    Private Sub RunProgram(ParamArray args() As String)
        OnUiThread(Sub() Global.画像を部分的に切り抜くソフト.My.MyApplication.Main(args))
    End Sub

    <Fact>
    Public Sub an_image_named_on_the_command_line_opens_in_the_frame()
        Dim image = MakeImage("start.png", 300, 500, Color.Red)
        FreshSettings("")
        Dim title = "", status = "", shown As Size
        Answer("Form1", Function(f)
                            Dim main = CType(f, Form1)
                            ' Returning False leaves the form open until the image is loaded and
                            ' the thumbnail work has finished, so the values read below are final.
                            If main.PictureBox1.Image Is Nothing OrElse ThumbnailImage_Running_Flg Then Return False
                            title = main.Text
                            status = main.ToolStripStatusLabel1.Text
                            shown = main.PictureBox1.Image.Size
                            main.Close()
                            Return True
                        End Function)
        RunProgram(image)
        ' The frame keeps the 240x400 size from the settings, while the picture itself stays
        ' 300x500.
        Assert.Equal("240x400 * 1.00", title)
        Assert.EndsWith(IO.Path.GetFileName(image), status)
        Assert.Equal(New Size(300, 500), shown)
    End Sub

    <Fact>
    Public Sub a_file_that_is_no_image_falls_back_to_the_open_dialog_and_cancelling_it_closes_the_program()
        Dim notImage = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".jpg")
        IO.File.WriteAllText(notImage, "not an image")
        ' The stored file name points at text, so the start falls back to the open dialog, and the
        ' dialog is closed as a cancel.
        FreshSettings(notImage)
        Answer("DialogForm", Sub(f) f.Close())
        WithForm1(Sub(f) Assert.True(f.IsDisposed))
        ' The dialog is the only form shown, and no message box appears.
        Assert.Equal({"DialogForm:これから切り抜く画像ファイルを選択してください"}, Shown)
    End Sub

    <Fact>
    Public Sub new_opens_the_picked_file_and_resets_zoom_and_position()
        FreshSettings(MakeImage("first.png", 300, 500, Color.Red))
        Dim second = MakeImage("second.png", 200, 100, Color.Blue)
        WithForm1(Sub(f)
                      f.拡大ToolStripMenuItem.PerformClick()
                      ' Moto_Image is private, so reflection fetches it to check later that it
                      ' gets disposed.
                      Dim first = CType(GetType(Form1).GetField("Moto_Image", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), Image)
                      ' A picked file that is no image leaves the open image in place.
                      Dim notImage = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".jpg")
                      IO.File.WriteAllText(notImage, "not an image")
                      ChooseFile(notImage)
                      f.新規作成ToolStripMenuItem.PerformClick()
                      ' The zoom going from 1.01 to 1.02 shows that the failed New kept the zoom
                      ' as well as the image.
                      f.拡大ToolStripMenuItem.PerformClick()
                      Assert.Equal("240x400 * 1.02", f.Text)
                      ChooseFile(second)
                      f.新規作成ToolStripMenuItem.PerformClick()
                      ' The image opened before is disposed.
                      Assert.Throws(Of ArgumentException)(Function() first.Width)
                      Assert.Equal(second, Moto_FileName)
                      Assert.Equal(1.0!, zoom_Flg)
                      Assert.Equal(New Size(200, 100), f.PictureBox1.Image.Size)
                      ' The pixel check confirms that the blue second image is shown, not just an
                      ' image of the right size.
                      Assert.Equal(Color.Blue.ToArgb, CType(f.PictureBox1.Image, Bitmap).GetPixel(5, 5).ToArgb)
                  End Sub)
    End Sub

End Class
