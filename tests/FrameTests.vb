''' <summary>
''' Checks the crop frame size through the main form's title, which reads width x height * zoom, and
''' through pic_Width and pic_Height.
''' </summary>
Public Class FrameTests

    <Fact>
    Public Sub a_preset_and_the_swap_make_the_crop_that_size()
        FreshSettings(MakeImage("frame.png", 300, 500, Color.Red))
        WithForm1(Sub(f)
                      f.X600ToolStripMenuItem.PerformClick()
                      ' The preset sets 800×600 and leaves the zoom at 1.00.
                      Assert.Equal("800x600 * 1.00", f.Text)
                      Reply(DialogResult.Yes)
                      f.幅と高さのサイズを交換ToolStripMenuItem.PerformClick()
                      Assert.Equal("600x800 * 1.00", f.Text)
                      ' The swap changes the stored size as well as the title.
                      Assert.Equal({600, 800}, {pic_Width, pic_Height})
                  End Sub)
    End Sub

    <Fact>
    Public Sub a_typed_width_sets_the_crop_and_text_that_is_no_number_or_zero_changes_nothing()
        FreshSettings(MakeImage("frame.png", 300, 500, Color.Red))
        WithForm1(Sub(f)
                      Typing("320")
                      f.幅ToolStripMenuItem.PerformClick()
                      ' Only the width changes; the height keeps its 400.
                      Assert.Equal("320x400 * 1.00", f.Text)
                      Typing("abc")
                      f.幅ToolStripMenuItem.PerformClick()
                      Typing("0")
                      f.高さToolStripMenuItem.PerformClick()
                      Assert.Equal("320x400 * 1.00", f.Text)
                      ' Three forms were answered, all of them input boxes, so rejected text shows
                      ' no error message.
                      Assert.Equal(3, Shown.Count)
                  End Sub)
    End Sub

End Class
