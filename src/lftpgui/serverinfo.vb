Namespace lftpgui
Public Class serverinfo

    ''' <summary>
    ''' Load does no work; the window shows only what the designer sets up.
    ''' </summary>
    Private Sub serverinfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
End Namespace
