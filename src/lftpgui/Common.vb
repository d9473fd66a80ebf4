Namespace lftpgui
Public Class HttpCommandClient
    Dim httphost As String
    Public Sub New(ByVal host)
        httphost = "http://" & host
    End Sub
    Public Property Host() As String
        Get
            Return httphost
        End Get
        Set(ByVal value As String)
            httphost = "http://" & value
        End Set
    End Property

    ''' <summary>
    ''' Every read issues a new HTTP GET to the host URL with cmd appended as is, so cmd should
    ''' begin with a path such as "/list". The body is always decoded as UTF-8, whatever the
    ''' response headers say, and GetResponse throws a WebException on error status codes.
    ''' </summary>
    Public ReadOnly Property Html_file(ByVal cmd)
        Get
            Dim url = httphost & cmd
            '要求オブジェクトを取得
            Dim req As System.Net.HttpWebRequest = CType( _
                System.Net.WebRequest.Create(url), _
                System.Net.HttpWebRequest)


            '応答オブジェクトを取得
            Dim webres As System.Net.HttpWebResponse = CType( _
                req.GetResponse(), _
                System.Net.HttpWebResponse)
            Dim enc As System.Text.Encoding = _
                System.Text.Encoding.GetEncoding("UTF-8")
            Dim resStream As System.IO.Stream = webres.GetResponseStream()
            Dim sr As New System.IO.StreamReader(resStream, enc)
            ' Reader and response are closed even when reading the body fails.
            Try
                Html_file = sr.ReadToEnd()
            Finally
                sr.Close()
                webres.Close()
            End Try
        End Get
    End Property
    ''' <summary>
    ''' Returns the response body split on CRLF, keeping every line including the first; a trailing
    ''' CRLF yields a final empty element, e.g. "a,b" CRLF "c" CRLF gives "a,b", "c", "".
    ''' </summary>
    Function ExecCmd(ByVal cmd As String)
        Dim html As String = Html_file(cmd)
        Dim words = Split(html, vbCrLf)
        Dim guide As Integer = -1
        For Each word In words
            guide = guide + 1
            If guide <> 0 Then
                Dim fields() As String
                fields = Split(word, ",")
            End If

        Next
        ExecCmd = words
    End Function
    Public Function GetOne(ByVal cmd As String) As String
        Return Html_file(cmd)
    End Function
End Class

Module FileIO
    ''' <summary>
    ''' StreamReader decodes using its default detection, and a relative path resolves against the
    ''' current directory.
    ''' </summary>
    Public Function ReadAllText(ByVal file As String)
        Dim sr As New System.IO.StreamReader(file)
        Dim contents As String
        contents = sr.ReadToEnd()
        sr.Close()
        Return contents
    End Function
    ''' <summary>
    ''' Overwrites ff using code page 932 and writes a line break after con; the returned value is
    ''' always an empty string.
    ''' </summary>
    Public Function WriteAllText(ByVal ff, ByVal con)
        Dim sw As IO.StreamWriter = _
            My.Computer.FileSystem.OpenTextFileWriter( _
            ff, False, System.Text.Encoding.GetEncoding(932))

        sw.WriteLine(con)
        sw.Close()
        Return ""
    End Function
  
End Module

Module AppPaths
    Public Const DefaultLimit = 500

    ''' <summary>
    ''' Uses the running assembly's location, so the result does not depend on the current working
    ''' directory.
    ''' </summary>
    Public Function GetAppDirectory() As String
        Return System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
    End Function
End Module

End Namespace
