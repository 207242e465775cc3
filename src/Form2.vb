''' <summary>
''' Ends the whole application whenever this form is closing.
''' </summary>
Public Class Form2

    Private Sub Form2_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Application.Exit()
    End Sub

End Class
