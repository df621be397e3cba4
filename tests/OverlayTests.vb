''' <summary>
''' Turns on the colour-keyed overlay through frmColorSelect, using an image that is half red and
''' half blue. It checks that keyed pixels show the 下地データ_透過_ resource while the others keep their
''' colour. It then cancels the dialog and checks that the setting stays as it was.
''' </summary>
Public Class OverlayTests

    <Fact>
    Public Sub pixels_in_the_chosen_range_show_the_overlay_picture_and_the_others_keep_their_colour()
        FreshSettings(MakeImage("overlay.png", 100, 100, Color.Red, New Rectangle(50, 0, 50, 100)))
        Dim overlay As Color
        Using placeholder = Global.画像を部分的に切り抜くソフト.My.Resources.下地データ_透過_
            ' Only the resource's first pixel is read, and the test expects pixel (10, 10) of the
            ' result to equal it.
            overlay = placeholder.GetPixel(0, 0)
        End Using
        WithForm1(Sub(f)
                      Answer("frmColorSelect", Sub(d)
                                                   Dim dlg = CType(d, frmColorSelect)
                                                   dlg.CheckBox1.Checked = True
                                                   ' Each channel is keyed between its two ends: (0,0,0)-(255,0,100) keys
                                                   ' red, not blue, whose packed value lies between the ends' values.
                                                   dlg.Button1.BackColor = Color.FromArgb(255, 0, 0)
                                                   ' Red (255, 0, 0) lies within R 0 to 255, G 0 to 0
                                                   ' and B 0 to 100, so it is keyed; blue has B 255,
                                                   ' above 100, so it is kept.
                                                   dlg.Button2.BackColor = Color.FromArgb(0, 0, 100)
                                                   dlg.Button3.PerformClick()
                                               End Sub)
                      f.透過して上乗せするToolStripMenuItem.PerformClick()
                      Dim shown = CType(f.PictureBox1.Image, Bitmap)
                      Assert.Equal(overlay.ToArgb, shown.GetPixel(10, 10).ToArgb)
                      Assert.Equal(Color.Blue.ToArgb, shown.GetPixel(90, 10).ToArgb)
                      ' Button4 cancels, so the flag set by the first dialog remains 1.
                      Answer("frmColorSelect", Sub(d) CType(d, frmColorSelect).Button4.PerformClick())
                      f.透過して上乗せするToolStripMenuItem.PerformClick()
                      Assert.Equal(1, Transparent_Color_Flg)
                  End Sub)
    End Sub

End Class
