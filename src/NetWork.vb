''' <summary>
''' A second window whose button hides it and shows Index again; closing it in any way exits the
''' whole application.
''' </summary>
Public Class NetWork
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Hide()
        Helper.IndexForm.Show()
    End Sub

    Private Sub NetWork_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Application.Exit()
    End Sub

    Private Sub closeButton_Click(sender As Object, e As EventArgs) Handles closeButton.Click
        Close()
    End Sub
End Class
