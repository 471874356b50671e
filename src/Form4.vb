Public Class Form4

    ''' <summary>
    ''' Each tick is a tenth of a second. The bar fills toward its Maximum while the request waits,
    ''' and the dialog can be closed once the answer has come (message_end) or the time is up.
    ''' </summary>
    Private Sub countdown_timer_Tick(sender As Object, e As EventArgs) Handles countdown_timer.Tick
        Dim rm As New ResourceHandler()

        If message_end Then
            countdown_timer.Stop()
            Button1.Enabled = True
        ElseIf ProgressBar1.Value >= ProgressBar1.Maximum Then
            countdown_timer.Stop()
            TextBox2.Text += vbCrLf + rm.GetTranslatedString("MessageResponseTimedOut")
            TextBox2.ForeColor = Color.Red
            Button1.Enabled = True
        Else
            ProgressBar1.Value += 1
            Label1.Text = CStr((ProgressBar1.Maximum - ProgressBar1.Value) \ 10) + " sec"
        End If
    End Sub

    ' OK closes the dialog and gives back the forms that display_message_box disabled.
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        countdown_timer.Stop()
        Form1.Enabled = True
        Node_Commands.Enabled = True
        Form3.Enabled = True
        Me.Hide()
    End Sub

End Class
