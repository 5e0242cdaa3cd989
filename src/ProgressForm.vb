''' <summary>
''' Clicking cancel only sets CancellationRequested; nothing here stops work, so callers must poll
''' it.
''' </summary>
Public Class ProgressForm

    Public Property CancellationRequested As Boolean = False

    Private Sub cancel_Button_Click(sender As Object, e As EventArgs) Handles cancel_Button.Click
        CancellationRequested = True
    End Sub
End Class
