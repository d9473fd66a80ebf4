' The back button hides the form, keeping its instance for reuse.
Namespace lftpgui
Public Class SubmitForm

    Private Sub BackButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton.Click
        Me.Hide()

    End Sub


End Class
End Namespace
