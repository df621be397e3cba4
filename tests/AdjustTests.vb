''' <summary>
''' Drives the main form's picture adjustments by clicking their menu items, reads the displayed
''' bitmap's pixels, and checks that each reset item brings them back to the starting values. Every
''' reset is preceded by a queued Yes, because the reset opens a modal confirmation box. That box
''' must be answered while the click is still running.
''' </summary>
Public Class AdjustTests

    ''' <summary>
    ''' Reads from the image PictureBox1 shows now, so each call sees the result of the latest menu
    ''' click; the cast fails if that image is not a Bitmap.
    ''' </summary>
    Private Shared Function Pixel(f As Form1, x As Integer, y As Integer) As Color
        Return CType(f.PictureBox1.Image, Bitmap).GetPixel(x, y)
    End Function

    <Fact>
    Public Sub brightness_and_contrast_change_the_picture_and_their_resets_undo_them()
        FreshSettings(MakeImage("adjust.png", 100, 100, Color.FromArgb(200, 200, 200)))
        WithForm1(Sub(f)
                      For i = 1 To 10
                          f.画像を明るくするToolStripMenuItem.PerformClick()
                      Next
                      ' Ten clicks raise the channel from 200 to 210, one level per click at this
                      ' value.
                      Assert.Equal(210, Pixel(f, 5, 5).R)
                      Reply(DialogResult.Yes)
                      f.明るさリセットToolStripMenuItem.PerformClick()
                      Assert.Equal(200, Pixel(f, 5, 5).R)
                      For i = 1 To 10
                          f.コントラストを上げるToolStripMenuItem.PerformClick()
                      Next
                      ' Ten contrast steps from 200 land somewhere from 206 to 208; the range
                      ' allows for rounding.
                      Assert.InRange(CInt(Pixel(f, 5, 5).R), 206, 208)
                      Reply(DialogResult.Yes)
                      f.コントラストのリセットToolStripMenuItem.PerformClick()
                      Assert.Equal(200, Pixel(f, 5, 5).R)
                  End Sub)
    End Sub

    <Fact>
    Public Sub darkening_and_more_contrast_keep_a_channel_at_0_at_0()
        FreshSettings(MakeImage("green.png", 100, 100, Color.FromArgb(0, 128, 0)))
        WithForm1(Sub(f)
                      f.画像を暗くするToolStripMenuItem.PerformClick()
                      ' One darkening step takes green from 128 to 127, while red and blue stay at
                      ' 0 instead of going below zero.
                      Assert.Equal(Color.FromArgb(0, 127, 0).ToArgb, Pixel(f, 5, 5).ToArgb)
                      Reply(DialogResult.Yes)
                      f.明るさリセットToolStripMenuItem.PerformClick()
                      For i = 1 To 4
                          f.コントラストを上げるToolStripMenuItem.PerformClick()
                      Next
                      ' After four contrast steps, channels that started at 0 are still 0.
                      Assert.Equal({0, 0}, {CInt(Pixel(f, 5, 5).R), CInt(Pixel(f, 5, 5).B)})
                  End Sub)
    End Sub

    <Fact>
    Public Sub rotation_and_flip_turn_the_picture_and_the_full_reset_undoes_them()
        FreshSettings(MakeImage("turn.png", 300, 500, Color.Red, New Rectangle(150, 0, 150, 500)))
        WithForm1(Sub(f)
                      ' The menu that holds these items fits the default frame's menu bar.
                      Assert.InRange(f.領域指定ToolStripMenuItem.Bounds.Right, 1, f.MenuStrip1.Parent.Width)
                      f.水平反転ToolStripMenuItem.PerformClick()
                      ' The blue band covers x 150 to 299, so after a horizontal flip it covers x
                      ' 0 to 149 and pixel (10, 10) turns blue.
                      Assert.Equal(Color.Blue.ToArgb, Pixel(f, 10, 10).ToArgb)
                      ' The flip stays while the contrast is raised.
                      f.コントラストを上げるToolStripMenuItem.PerformClick()
                      Assert.Equal(Color.Blue.ToArgb, Pixel(f, 10, 10).ToArgb)
                      f.右に90度ToolStripMenuItem.PerformClick()
                      ' Turning 90 degrees right swaps the 300×500 image to 500×300.
                      Assert.Equal(New Size(500, 300), f.PictureBox1.Image.Size)
                      Reply(DialogResult.Yes)
                      f.設定リセットToolStripMenuItem.PerformClick()
                      ' The full reset undoes the rotation, the flip and the contrast together.
                      Assert.Equal(New Size(300, 500), f.PictureBox1.Image.Size)
                      Assert.Equal(Color.Red.ToArgb, Pixel(f, 10, 10).ToArgb)
                  End Sub)
    End Sub

End Class
