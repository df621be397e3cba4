''' <summary>
''' Checks how the zoom and margin items size and move PictureBox1 for a 300×500 image, and how
''' typed zoom values are accepted or ignored.
''' </summary>
Public Class PlaceTests

    <Fact>
    Public Sub zoom_and_margin_items_scale_and_move_the_image()
        FreshSettings(MakeImage("place.png", 300, 500, Color.Red))
        WithForm1(Sub(f)
                      f.拡大ToolStripMenuItem.PerformClick()
                      ' One zoom step gives 1.01, so the width of 300 becomes 303.
                      Assert.Equal(303, f.PictureBox1.Width)
                      f.縮小ToolStripMenuItem.PerformClick()
                      f.縮小ToolStripMenuItem.PerformClick()
                      ' Each step moves the zoom by 0.01, going 1.01, then 1.00, then 0.99, which
                      ' gives a width of 297; the title shows the zoom too.
                      Assert.Equal(297, f.PictureBox1.Width)
                      Assert.Equal("240x400 * 0.99", f.Text)
                      f.左余白追加ToolStripMenuItem.PerformClick()
                      f.上余白減少ToolStripMenuItem.PerformClick()
                      ' The margin items move the picture one pixel each: the left margin adds 1
                      ' to x and the top margin takes 1 from y.
                      Assert.Equal(New Point(1, -1), f.PictureBox1.Location)
                  End Sub)
    End Sub

    <Fact>
    Public Sub a_typed_zoom_scales_the_image_and_one_outside_the_range_or_no_number_changes_nothing()
        FreshSettings(MakeImage("place.png", 300, 500, Color.Red))
        WithForm1(Sub(f)
                      Typing("0.5")
                      f.倍率指定ToolStripMenuItem.PerformClick()
                      ' A zoom of 0.5 halves 300×500 to 150×250.
                      Assert.Equal(0.5!, zoom_Flg)
                      Assert.Equal(New Size(150, 250), f.PictureBox1.Size)
                      Typing("5")
                      f.倍率指定ToolStripMenuItem.PerformClick()
                      Typing("abc")
                      f.倍率指定ToolStripMenuItem.PerformClick()
                      ' Neither 5 nor abc changes zoom_Flg, so 5 lies outside the accepted range.
                      Assert.Equal(0.5!, zoom_Flg)
                      Assert.Equal(New Size(150, 250), f.PictureBox1.Size)
                  End Sub)
    End Sub

    <Fact>
    Public Sub a_small_image_zoomed_down_to_0_01_keeps_one_pixel_and_zooms_back()
        FreshSettings(MakeImage("small.png", 20, 20, Color.Red))
        WithForm1(Sub(f)
                      Typing("0.01")
                      f.倍率指定ToolStripMenuItem.PerformClick()
                      Assert.Equal(0.01!, zoom_Flg)
                      ' 20 × 0.01 is 0.2 pixels, yet the box keeps a 1×1 minimum.
                      Assert.Equal(New Size(1, 1), f.PictureBox1.Size)
                      Typing("1")
                      f.倍率指定ToolStripMenuItem.PerformClick()
                      ' Zooming back to 1 restores 20×20, so the tiny size did not replace the
                      ' source.
                      Assert.Equal(New Size(20, 20), f.PictureBox1.Size)
                  End Sub)
    End Sub

End Class
