''' <summary>
''' Turns the transparent overlay on or off and picks the colour range (Transparent_Color_Start to
''' Transparent_Color_End) that ThumbnailImage_Get makes transparent over 下地データ_透過_. OK
''' keeps the choice; cancel leaves the settings as they were.
''' </summary>
Public Class frmColorSelect

    Private Sub frmColorSelect_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub

    Private Sub frmColorSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CheckBox1.Checked = (Transparent_Color_Flg = 1)
        Button1.BackColor = Transparent_Color_Start
        Button2.BackColor = Transparent_Color_End
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click, Button2.Click
        Using ColorDialog1 As New System.Windows.Forms.ColorDialog()
            ColorDialog1.Color = CType(sender, Button).BackColor
            ColorDialog1.AllowFullOpen = True
            ColorDialog1.FullOpen = True
            If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                CType(sender, Button).BackColor = ColorDialog1.Color
            End If
        End Using
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Transparent_Color_Flg = If(CheckBox1.Checked, 1, 0)
        Transparent_Color_Start = Button1.BackColor
        Transparent_Color_End = Button2.BackColor
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
