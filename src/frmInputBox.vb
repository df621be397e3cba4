''' <summary>
''' The input box that InputBox_Show opens: it shows InputBox_title, InputBox_text and
''' InputBox_default_str, and OK hands the typed text back in InputBox_Str.
''' </summary>
Public Class frmInputBox

    Private Sub frmInputBox_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The default instance is released, so the next InputBox_Show loads the box afresh.
        MyBase.Dispose()
    End Sub

    Private Sub frmInputBox_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = InputBox_title
        Label1.Text = InputBox_text
        TextBox1.Text = InputBox_default_str
        TextBox1.SelectAll()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        InputBox_Str = TextBox1.Text
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
