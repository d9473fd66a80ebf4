' Stand-in for the WebBrowser control (a renderer), whose Mono version does nothing on Navigate:
' a control of the same name that fetches the page over HTTP (through the proxy that http_proxy
' names), shows its text, raises DocumentCompleted after Navigate has returned, and gives the
' page's body as Document.Body.InnerHtml. Compiled into App on non-Windows builds only.
Imports System.Text.RegularExpressions
Imports System.Threading

Namespace Global.System.Windows.Forms

Public Class WebBrowser
    Inherits Control
    Private ReadOnly view As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill}
    Private page As New HtmlDocument("")

    Public Event DocumentCompleted As WebBrowserDocumentCompletedEventHandler

    Public Sub New()
        Controls.Add(view)
    End Sub

    Public ReadOnly Property Document() As HtmlDocument
        Get
            Return page
        End Get
    End Property

    ''' <summary>
    ''' Loads the page; a page that cannot be had shows the error instead, as a browser does.
    ''' DocumentCompleted is posted to this thread's message loop, so it comes after Navigate.
    ''' </summary>
    Public Sub Navigate(ByVal urlString As String)
        If Not urlString.Contains("://") Then urlString = "http://" & urlString
        Dim html As String
        Try
            Using client As New Net.WebClient With {.Encoding = Global.System.Text.Encoding.UTF8}
                html = client.DownloadString(urlString)
            End Using
        Catch ex As Net.WebException
            html = "<html><body>" & Net.WebUtility.HtmlEncode(ex.Message) & "</body></html>"
        End Try
        page = New HtmlDocument(html)
        view.Text = Net.WebUtility.HtmlDecode(Regex.Replace(html, "<[^>]*>", ""))
        Dim completed As New WebBrowserDocumentCompletedEventArgs(New Uri(urlString))
        SynchronizationContext.Current.Post(Sub(state) RaiseEvent DocumentCompleted(Me, completed), Nothing)
    End Sub
End Class

Public Class HtmlDocument
    Public ReadOnly Body As HtmlElement

    Friend Sub New(ByVal html As String)
        Dim found As Match = Regex.Match(html, "<body[^>]*>(.*)</body>", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
        Body = New HtmlElement(If(found.Success, found.Groups(1).Value, html))
    End Sub
End Class

Public Class HtmlElement
    Public ReadOnly InnerHtml As String

    Friend Sub New(ByVal html As String)
        InnerHtml = html
    End Sub
End Class

End Namespace
