Imports System.Threading
Imports Mono.Data.Sqlite

''' <summary>
''' Runs the program as it runs itself: its forms on one UI thread, started from its own folder
''' with a fresh server.mdb, and the dialogs it opens answered as a user would.
''' </summary>
Module Harness
    ''' <summary>What each open dialog is answered with, by the name of its form class.</summary>
    Public Answers As New Dictionary(Of String, Action(Of Form))
    ''' <summary>The texts of the message boxes shown so far.</summary>
    Public Messages As New List(Of String)
    Private recordedBoxes As New HashSet(Of Form)

    Public ReadOnly Property Folder() As String
        Get
            Return AppDomain.CurrentDomain.BaseDirectory
        End Get
    End Property

    Private ReadOnly work As New Concurrent.BlockingCollection(Of Action)
    Private ui As Thread

    ''' <summary>
    ''' Runs body on the one UI thread of the run, as the program has one (Mono's WinForms
    ''' synchronization context posts to the first). The forms are disposed after it, so that
    ''' My.Forms gives the next body new ones.
    ''' </summary>
    Public Sub OnUiThread(ByVal body As Action)
        If ui Is Nothing Then
            ui = New Thread(Sub()
                                For Each item In work.GetConsumingEnumerable()
                                    item()
                                Next
                            End Sub) With {.IsBackground = True}
            ui.SetApartmentState(ApartmentState.STA)
            ui.Start()
        End If
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim
        work.Add(Sub()
                     Dim answerer As New System.Windows.Forms.Timer With {.Interval = 50}
                     AddHandler answerer.Tick, Sub() AnswerDialogs()
                     answerer.Start()
                     Try
                         body()
                     Catch ex As Exception
                         failure = ex
                     Finally
                         answerer.Dispose()
                         ' Hidden dialogs are not in OpenForms; left to the finalizer, they fail off their thread.
                         Dim held = My.MyProject.Forms.GetType().GetFields().Where(Function(fi) GetType(Form).IsAssignableFrom(fi.FieldType)).Select(Function(fi) DirectCast(fi.GetValue(My.MyProject.Forms), Form))
                         For Each f As Form In Application.OpenForms.Cast(Of Form)().Concat(held).Where(Function(o) o IsNot Nothing).ToList()
                             f.Dispose()
                         Next
                         done.Set()
                     End Try
                 End Sub)
        If Not done.Wait(TimeSpan.FromMinutes(1)) Then Throw New TimeoutException("the UI thread did not finish")
        If failure IsNot Nothing Then Throw New Exception("on the UI thread", failure)
    End Sub

    ''' <summary>Lets the UI thread run, as a user waits, until done or a minute has passed.</summary>
    Public Sub WaitUntil(ByVal done As Func(Of Boolean))
        Dim deadline = Date.Now.AddMinutes(1)
        While Not done() AndAlso Date.Now < deadline
            Application.DoEvents()
            Thread.Sleep(50)
        End While
    End Sub

    Private Sub AnswerDialogs()
        ' One dialog a tick. An answer is posted, not run here: Mono's timer does not tick again
        ' while its Tick runs, and an answer may open another dialog that needs the next ticks.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(o) o.Visible AndAlso Not o.InvokeRequired).ToList()
            Dim kind As String = f.GetType().Name
            If kind = "MessageBoxForm" Then
                ' A box closed before it is fully shown stays open: it is closed again each tick.
                If recordedBoxes.Add(f) Then Messages.Add(MessageText(f))
                f.Close()
                Exit Sub
            ElseIf Answers.ContainsKey(kind) Then
                Dim answer = Answers(kind)
                Answers.Remove(kind)
                f.BeginInvoke(answer, f)
                Exit Sub
            End If
        Next
    End Sub

    Private Function MessageText(ByVal box As Form) As String
        Return CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
    End Function

    ''' <summary>
    ''' A fresh working folder: the program's own, with an empty server.mdb made from the schema
    ''' that ships, and empty cmd, replace and sites folders.
    ''' </summary>
    Public Sub FreshFolder()
        Environment.CurrentDirectory = Folder
        IO.File.Delete("server.mdb")
        For Each name In {"cmd", "replace", "sites"}
            If IO.Directory.Exists(name) Then IO.Directory.Delete(name, True)
            IO.Directory.CreateDirectory(name)
        Next
        Sql(IO.File.ReadAllText("server.sql"), False)
        Answers.Clear()
        Messages.Clear()
    End Sub

    ''' <summary>Runs SQL on server.mdb; with query, returns the rows it reads.</summary>
    Public Function Sql(ByVal text As String, Optional ByVal query As Boolean = True) As List(Of Object())
        Dim rows As New List(Of Object())
        Using conn As New SqliteConnection("Data Source=" & IO.Path.Combine(Folder, "server.mdb"))
            conn.Open()
            Using cmd = conn.CreateCommand()
                cmd.CommandText = text
                If Not query Then
                    cmd.ExecuteNonQuery()
                    Return rows
                End If
                Using reader = cmd.ExecuteReader()
                    While reader.Read()
                        Dim row(reader.FieldCount - 1) As Object
                        reader.GetValues(row)
                        rows.Add(row)
                    End While
                End Using
            End Using
        End Using
        Return rows
    End Function

    ''' <summary>
    ''' Starts the main window as the program does; the registration dialog that the trial start
    ''' opens is closed, as a user without a serial would.
    ''' </summary>
    Public Function StartMain() As lftpgui.main
        Answers("RegistrationForm") = Sub(f) f.Close()
        Dim window = My.MyProject.Forms.main
        window.Show()
        Application.DoEvents()
        Return window
    End Function

    ''' <summary>The grid's rows as (id, 有効, サーバ名).</summary>
    Public Function GridRows(ByVal window As lftpgui.main) As List(Of Object())
        Return window.DataGridView1.Rows.Cast(Of DataGridViewRow)().Select(Function(r) New Object() {r.Cells(0).Value, r.Cells(1).Value, r.Cells(2).Value}).ToList()
    End Function
End Module

''' <summary>A host that the program talks to, started for one test and stopped after it.</summary>
Public Class Host
    Implements IDisposable
    Private ReadOnly server As Process

    Public Sub New(ByVal commandLine As String)
        server = Process.Start(New ProcessStartInfo("/bin/sh", "-c 'exec " & commandLine & " > host.log 2>&1'") With {.UseShellExecute = False, .WorkingDirectory = Folder})
        Threading.Thread.Sleep(1500)
    End Sub

    ''' <summary>The FTP host on 127.0.0.1:2122, user u, password p, writing into sites.</summary>
    Public Shared Function Ftp() As Host
        Return New Host("/usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p 2122 -u u -P p -d sites -w")
    End Function

    ''' <summary>
    ''' The internet stand-in on 127.0.0.1:8081, serving sites; the program reaches it through
    ''' http_proxy, which Mono reads at the first web request.
    ''' </summary>
    Public Shared Function Internet() As Host
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:8081/")
        IO.File.Delete(IO.Path.Combine(Folder, "access.log"))
        Return New Host("mono Internet.exe sites 8081")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill()
        server.WaitForExit()
    End Sub
End Class
