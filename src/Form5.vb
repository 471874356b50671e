Public Class Form5

    ' Closing the window only hides it, so the logs that the commands keep writing into it are
    ' still there when View > Messages opens it again.
    Private Sub Form5_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

End Class
