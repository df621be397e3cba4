''' <summary>
''' Shows the batch run's progress; the cancel button stops the run after the current file.
''' </summary>
Public Class frmCancel

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        conver_Cancel_Flg = True
    End Sub

End Class
