Namespace lftpgui
Public Class ServerEditForm
    ' W(0) of the row shown: its id.
    Dim serverid

    ''' <summary>
    ''' Load does no work; the window shows only what the designer sets up.
    ''' </summary>
    Private Sub serverinfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Takes main's layout: W(0) the id, W(1) to W(9) カテゴリ, サーバ名, http, ftp, ユーザID,
    ''' パスワード, サーバルート, ローカルディレクトリ, キーワード.
    ''' </summary>
    Public Sub setserverinfo(ByVal W)
        serverid = W(0)
        Dim boxes = FieldBoxes()
        For n As Integer = 1 To 9
            boxes(n - 1).Text = "" & W(n)
        Next
    End Sub

    Private Function FieldBoxes() As TextBox()
        Return New TextBox() {CategoryTextBox, ServerNameTextBox, HttpTextBox, FtpTextBox, UserIdTextBox, PasswordTextBox, ServerRootTextBox, LocalDirTextBox, KeywordTextBox}
    End Function

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Dim W(9)
        W(0) = serverid
        Dim boxes = FieldBoxes()
        For n As Integer = 1 To 9
            W(n) = boxes(n - 1).Text
        Next
        My.Forms.main.updateserverinfo(W)
        My.Forms.main.updatelist()
        Me.Close()
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        My.Forms.main.deleteserverinfo(serverid)
        Me.Close()
    End Sub
End Class
End Namespace
