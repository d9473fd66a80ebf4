' Stand-in for the internet: an HTTP proxy on 127.0.0.1 that the program reaches through the
' http_proxy variable. It serves the managed sites from one folder (a sub-folder per host, the
' folder the FTP host writes), logs each page request in access.log and answers
' /counter.php?job=all with that log's counts; it answers the google, msn and yahoo searches with
' the sites whose pages hold the query's words, best first, and the three submission pages with a
' plain page naming their address.
' Usage: mono Internet.exe SITES-FOLDER PORT (access.log is written in the working folder).
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module Internet
    Const LogFile As String = "access.log"
    Dim sites As String
    ReadOnly logLock As New Object

    Sub Main(ByVal args As String())
        sites = Path.GetFullPath(args(0))
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(1)))
        listener.Start()
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            ThreadPool.QueueUserWorkItem(Sub(state) Serve(client))
        Loop
    End Sub

    ''' <summary>Reads one request (absolute URL as a proxy gets it, or path and Host) and answers it.</summary>
    Private Sub Serve(ByVal client As TcpClient)
        Using client
            Dim stream = client.GetStream()
            Dim reader As New StreamReader(stream, Encoding.ASCII)
            Dim target = reader.ReadLine().Split(" "c)(1)
            Dim host As String = ""
            Dim header = reader.ReadLine()
            While Not String.IsNullOrEmpty(header)
                If header.StartsWith("Host:", StringComparison.OrdinalIgnoreCase) Then host = header.Substring(5).Trim()
                header = reader.ReadLine()
            End While
            If target.StartsWith("/") Then target = "http://" & host & target
            Dim status As String = "200 OK"
            Dim body = Answer(New Uri(target), status)
            Dim bytes = Encoding.UTF8.GetBytes(body)
            Dim head = Encoding.ASCII.GetBytes("HTTP/1.0 " & status & vbCrLf & "Content-Type: text/html; charset=utf-8" & vbCrLf & "Content-Length: " & bytes.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
            stream.Write(head, 0, head.Length)
            stream.Write(bytes, 0, bytes.Length)
        End Using
    End Sub

    Private Function Answer(ByVal url As Uri, ByRef status As String) As String
        Dim query = Parameters(url.Query)
        Select Case url.Host.ToLowerInvariant()
            Case "www.google.co.jp"
                If url.AbsolutePath = "/search" Then Return GoogleResults(Hits(query("as_q")))
                Return SubmissionPage(url)
            Case "search.msn.co.jp"
                Return MsnResults(Hits(query("q")), CInt(query("first")))
            Case "search.yahoo.co.jp"
                Return YahooResults(Hits(query("va")))
            Case "submit.search.yahoo.co.jp", "www.bing.com"
                Return SubmissionPage(url)
        End Select
        Dim site = Path.Combine(sites, url.Host.ToLowerInvariant())
        Dim file = Path.Combine(site, Uri.UnescapeDataString(url.AbsolutePath).TrimStart("/"c))
        If url.AbsolutePath.EndsWith("/") Then file = Path.Combine(file, "index.html")
        If Directory.Exists(site) Then
            If IO.File.Exists(file) Then
                SyncLock logLock
                    IO.File.AppendAllText(LogFile, Date.Now.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & url.Host.ToLowerInvariant() & vbTab & url.AbsolutePath & vbLf)
                End SyncLock
                Return IO.File.ReadAllText(file)
            End If
            If url.AbsolutePath = "/counter.php" AndAlso query("job") = "all" Then Return Counts(url.Host.ToLowerInvariant())
        End If
        status = "404 Not Found"
        Return "<html><body>Not Found: " & WebUtility.HtmlEncode(url.ToString()) & "</body></html>"
    End Function

    Private Function Parameters(ByVal query As String) As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)
        For Each pair In query.TrimStart("?"c).Split("&"c).Where(Function(p) p.Contains("="))
            Dim parts = pair.Split({"="c}, 2)
            result(parts(0)) = Uri.UnescapeDataString(parts(1).Replace("+", " "))
        Next
        Return result
    End Function

    ''' <summary>"total,lastmonth,thismonth": the logged requests of host, in all, last month and this month.</summary>
    Private Function Counts(ByVal host As String) As String
        Dim dates As New List(Of Date)
        SyncLock logLock
            If IO.File.Exists(LogFile) Then
                For Each line In IO.File.ReadAllLines(LogFile).Select(Function(l) l.Split(vbTab(0))).Where(Function(f) f.Length = 3 AndAlso f(1) = host)
                    dates.Add(Date.Parse(line(0)))
                Next
            End If
        End SyncLock
        Dim lastMonth = Date.Now.AddMonths(-1)
        Return dates.Count & "," & dates.Where(Function(d) d.Year = lastMonth.Year AndAlso d.Month = lastMonth.Month).Count() & "," & dates.Where(Function(d) d.Year = Date.Now.Year AndAlso d.Month = Date.Now.Month).Count()
    End Function

    ''' <summary>The URLs of the site pages that hold every word, the most occurrences first.</summary>
    Private Function Hits(ByVal keywords As String) As List(Of String)
        Dim words = keywords.ToLowerInvariant().Split({" "c, "　"c}, StringSplitOptions.RemoveEmptyEntries)
        Dim found As New List(Of KeyValuePair(Of String, Integer))
        For Each site In Directory.GetDirectories(sites)
            For Each page In Directory.GetFiles(site, "*.htm*", SearchOption.AllDirectories)
                Dim text = IO.File.ReadAllText(page).ToLowerInvariant()
                If words.Length = 0 OrElse Not words.All(Function(w) text.Contains(w)) Then Continue For
                Dim score = words.Sum(Function(w) (text.Length - text.Replace(w, "").Length) \ w.Length)
                found.Add(New KeyValuePair(Of String, Integer)("http://" & Path.GetFileName(site) & "/" & page.Substring(site.Length + 1).Replace("\", "/"), score))
            Next
        Next
        Return found.OrderByDescending(Function(h) h.Value).ThenBy(Function(h) h.Key).Select(Function(h) h.Key).ToList()
    End Function

    Private Function ResultPage(ByVal items As IEnumerable(Of String)) As String
        Return "<html><head><title>search</title></head><body><ol>" & String.Concat(items) & "</ol></body></html>"
    End Function

    ' google: the 'res','N' marker of each result comes before its link.
    Private Function GoogleResults(ByVal urls As List(Of String)) As String
        Return ResultPage(urls.Take(100).Select(Function(u, i) "<li class=g><h3 class=r><a onmousedown=""return rwt(this,'','','res','" & (i + 1) & "','')"" href=""" & u & """>" & u & "</a></h3></li>"))
    End Function

    ' msn: ten results a page from first; each starts <h3><a onmousedown=.
    Private Function MsnResults(ByVal urls As List(Of String), ByVal first As Integer) As String
        Return ResultPage(urls.Skip(first - 1).Take(10).Select(Function(u, i) "<li><h3><a onmousedown=""return si_T('&ID=SERP," & (first + i) & "')"" href=""" & u & """>" & u & "</a></h3></li>"))
    End Function

    ' yahoo: each result's <h3> holds a link with /r=N/wdm= before the URL.
    Private Function YahooResults(ByVal urls As List(Of String)) As String
        Return ResultPage(urls.Take(100).Select(Function(u, i) "<li><h3><a href=""http://wrs.search.yahoo.co.jp/_ylt=A/r=" & (i + 1) & "/wdm=0/*-" & u & """>" & u & "</a></h3></li>"))
    End Function

    Private Function SubmissionPage(ByVal url As Uri) As String
        Return "<html><head><title>サイト登録</title></head><body><h1>サイト登録</h1><p>" & WebUtility.HtmlEncode(url.ToString()) & "</p></body></html>"
    End Function
End Module
