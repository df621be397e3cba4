''' <summary>
''' Exercises the margin around the picture: its colour, set automatically or by a click on the
''' image, and a background image that fills it. The click test calls the private
''' PictureBox1_MouseDown by reflection, so renaming that handler or changing its parameters breaks
''' the test. The queued replies must match the modal boxes in the order they open.
''' </summary>
Public Class MarginTests

    <Fact>
    Public Sub auto_margin_colour_is_the_average_of_the_shown_image_corners()
        FreshSettings(MakeImage("margin.png", 100, 100, Color.Green))
        WithForm1(Sub(f)
                      f.余白の色を自動設定ToolStripMenuItem.PerformClick()
                      ' A uniformly green image has green corners, so their average is exactly
                      ' green.
                      Assert.Equal(Color.Green.ToArgb, Span_Color.ToArgb)
                      Assert.Equal(Color.Green.ToArgb, f.Panel1.BackColor.ToArgb)
                  End Sub)
    End Sub

    <Fact>
    Public Sub margin_colour_from_the_image_takes_the_clicked_pixel_and_a_right_click_cancels()
        FreshSettings(MakeImage("margin.png", 100, 100, Color.Green))
        WithForm1(Sub(f)
                      Dim click = Sub(button As MouseButtons)
                                      ' The mouse position (20, 20) lies inside the 100×100 image.
                                      GetType(Form1).GetMethod("PictureBox1_MouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                                          Invoke(f, {f.PictureBox1, New MouseEventArgs(button, 1, 20, 20, 0)})
                                  End Sub
                      ' Each step opens a modal box, so its reply is queued before the step.
                      Reply(DialogResult.OK)
                      f.余白の色を画像から指定ToolStripMenuItem.PerformClick()
                      Reply(DialogResult.OK)
                      click(MouseButtons.Right)
                      ' A right click cancels the pick and leaves the margin colour at white.
                      Assert.Equal(Color.White.ToArgb, Span_Color.ToArgb)
                      Reply(DialogResult.OK)
                      f.余白の色を画像から指定ToolStripMenuItem.PerformClick()
                      Reply(DialogResult.OK)
                      click(MouseButtons.Left)
                      Assert.Equal(Color.Green.ToArgb, Span_Color.ToArgb)
                  End Sub)
        ' The captions confirm that one box appeared per step, in this order.
        Assert.Equal({"MessageBoxForm:余白の色の選択", "MessageBoxForm:選択解除", "MessageBoxForm:余白の色の選択", "MessageBoxForm:選択完了"}, Shown)
    End Sub

    <Fact>
    Public Sub a_background_image_fills_the_margin_with_the_chosen_layout_until_it_is_turned_off()
        FreshSettings(MakeImage("margin.png", 100, 100, Color.Green))
        Dim background = MakeImage("background.png", 20, 20, Color.Yellow)
        WithForm1(Sub(f)
                      ChooseFile(background)
                      f.背景画像の選択ToolStripMenuItem.PerformClick()
                      Assert.NotNull(f.Panel1.BackgroundImage)
                      ' Choosing a background also checks the menu item that puts the image in the
                      ' margin.
                      Assert.True(f.余白を画像にするToolStripMenuItem.Checked)
                      f.mnuBackGourndImage_Flg2.PerformClick()
                      Assert.Equal(ImageLayout.Center, f.Panel1.BackgroundImageLayout)
                      f.余白を画像にするToolStripMenuItem.PerformClick()
                      ' Unchecking that item clears both the panel's image and the stored file
                      ' name.
                      Assert.Null(f.Panel1.BackgroundImage)
                      Assert.Equal("", BackGourndImage_FileName)
                  End Sub)
    End Sub

End Class
