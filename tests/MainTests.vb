''' <summary>
''' xUnit tests that drive the program's main window the way a user would, through the Harness
''' module. Each test seeds server.mdb with Sql, runs its window steps inside OnUiThread (StartMain,
''' PerformClick, or an On method raised by reflection), then checks the grid, the captured message
''' boxes and the database once the UI thread is done. Collection("UI") puts every test in one
''' collection so they run one at a time, since they share the UI thread, the working folder,
''' Answers and Messages. Tests that need the network wrap their UI part in Host.Ftp or
''' Host.Internet, whose Dispose kills the process.
''' </summary>
<Collection("UI")>
Public Class MainTests
    Public Sub New()
        ' xUnit builds a new instance for each test, so every test starts with an empty database,
        ' empty cmd, replace and sites folders, and no pending answers or messages.
        FreshFolder()
    End Sub

    <Fact>
    Public Sub StartShowsCategoriesAndGridInTrialMode()
        Sql("insert into list ([カテゴリ],[サーバ名]) values ('A','a1'), ('B','b1')")
        OnUiThread(Sub()
                       Dim window = StartMain()
                       ' AnswerDialogs removes a key only when it finds a visible dialog of that
                       ' class, so the key being gone shows that the trial start opened
                       ' RegistrationForm and it was answered.
                       Assert.False(Answers.ContainsKey("RegistrationForm"))
                       ' The list begins with "すべて" and is followed by the categories of the
                       ' seeded rows, A then B.
                       Assert.Equal({"すべて", "A", "B"}, window.ListBox1.Items.Cast(Of Object)().Select(Function(i) CStr(i)).ToArray())
                       Assert.Equal({"a1", "b1"}, Names(window))
                   End Sub)
    End Sub

    <Fact>
    Public Sub RegistrationDialogShowsTheTerminalIdInTwoHalves()
        ' The closure fills this on the UI thread; it is read only after OnUiThread has waited for
        ' the body to finish.
        Dim shown As String = Nothing
        OnUiThread(Sub()
                       ' The answer is set by hand rather than through StartMain, so the two
                       ' labels can be read before the dialog closes.
                       Answers("RegistrationForm") = Sub(f)
                                                         Dim dialog = DirectCast(f, lftpgui.RegistrationForm)
                                                         shown = dialog.FirstSerialLabel.Text & dialog.SecondSerialLabel.Text
                                                         f.Close()
                                                     End Sub
                       My.MyProject.Forms.main.Show()
                   End Sub)
        ' The two labels put together must equal the whole terminal id, and the next line checks
        ' that it is 8 characters long.
        Assert.Equal(CStr(New lftpgui.MacLicense().terminalid()), shown)
        Assert.Equal(8, shown.Length)
    End Sub

    <Fact>
    Public Sub CategoryFilterShowsOnlyThatCategoryAndAllShowsEvery()
        Sql("insert into list ([カテゴリ],[サーバ名]) values ('A','a1'), ('B','b1'), ('A','a2')")
        OnUiThread(Sub()
                       Dim window = StartMain()
                       window.ListBox1.SelectedItem = "A"
                       Assert.Equal({"a1", "a2"}, Names(window))
                       window.ListBox1.SelectedItem = "すべて"
                       ' Choosing "すべて" brings back all three rows, whatever category was selected
                       ' before.
                       Assert.Equal(3, GridRows(window).Count)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ClickOnEnabledFlipsItInTheDatabaseAndOnANameNothing()
        Sql("insert into list ([カテゴリ],[サーバ名],[有効]) values ('A','a1',false), ('A','a2',true)")
        OnUiThread(Sub()
                       Dim window = StartMain()
                       ' Row 0 starts false and becomes true, row 1 starts true and becomes false,
                       ' and clicking the name cell of row 0 changes nothing, which gives {True,
                       ' False}.
                       ClickCell(window, 0, 1)
                       ClickCell(window, 1, 1)
                       ClickCell(window, 0, 2)
                       Assert.Equal({True, False}, GridRows(window).Select(Function(r) CBool(r(1))).ToArray())
                   End Sub)
        ' This is checked after the UI thread has finished, so it shows that each click was
        ' written to the database and not only to the grid.
        Assert.Equal({True, False}, Enabled())
    End Sub

    <Fact>
    Public Sub SelectAllAndDeselectAllKeepToTheCurrentCategory()
        Sql("insert into list ([カテゴリ],[サーバ名]) values ('A','a1'), ('B','b1'), ('A','a2')")
        OnUiThread(Sub()
                       Dim window = StartMain()
                       window.ListBox1.SelectedItem = "A"
                       window.SelectAllButton.PerformClick()
                       Assert.All(GridRows(window), Sub(r) Assert.True(CBool(r(1))))
                       ' Under A, only a1 and a2 (the first and third rows by id) are set; b1
                       ' stays false.
                       Assert.Equal({True, False, True}, Enabled())
                       window.ListBox1.SelectedItem = "すべて"
                       window.SelectAllButton.PerformClick()
                       window.ListBox1.SelectedItem = "B"
                       ' Selecting all under "すべて" sets b1 to true, and deselecting all under B
                       ' sets it back, so the final state is the same as after the first step.
                       window.DeselectAllButton.PerformClick()
                   End Sub)
        Assert.Equal({True, False, True}, Enabled())
    End Sub

    <Fact>
    Public Sub NewServerOpensThePlaceholderAndSavingShowsItInTheGrid()
        OnUiThread(Sub()
                       Dim window = StartMain()
                       window.NewServerButton.PerformClick()
                       Dim editor = My.MyProject.Forms.ServerEditForm
                       Assert.True(editor.Visible)
                       Assert.Equal("変更してください", editor.ServerNameTextBox.Text)
                       ' The placeholder row is in the grid as soon as the editor opens, before
                       ' anything is saved.
                       Assert.Equal({"変更してください"}, Names(window))
                       editor.CategoryTextBox.Text = "A"
                       editor.ServerNameTextBox.Text = "site one"
                       editor.SaveButton.PerformClick()
                       Assert.Equal({"site one"}, Names(window))
                   End Sub)
        ' One row is left in the database after the save, so the placeholder was updated and not
        ' inserted a second time.
        Assert.Equal({"A", "site one"}, Sql("select [カテゴリ],[サーバ名] from list").Single().Cast(Of String)().ToArray())
    End Sub

    <Fact>
    Public Sub DoubleClickOpensTheRowAndSavingOrDeletingChangesIt()
        Dim fields = {"A", "s1", "one.example", "ftp://localhost:2121", "user", "pass", "/one.example", "/tmp/one", "word"}
        Sql("insert into list ([カテゴリ],[サーバ名],[http],[ftp],[ユーザID],[パスワード],[サーバルート],[ローカルディレクトリ],[キーワード]) values ('" & String.Join("','", fields) & "'), ('B','s2','','','','','','','')")
        OnUiThread(Sub()
                       Dim window = StartMain()
                       window.DataGridView1.CurrentCell = window.DataGridView1.Rows(0).Cells(0)
                       ' The id cell refuses to go into edit mode, so the id cannot be typed over.
                       Assert.False(window.DataGridView1.BeginEdit(True), "the id cell takes no typing")
                       DoubleClickRow(window, 0)
                       Dim editor = My.MyProject.Forms.ServerEditForm
                       Dim boxes = {editor.CategoryTextBox, editor.ServerNameTextBox, editor.HttpTextBox, editor.FtpTextBox, editor.UserIdTextBox, editor.PasswordTextBox, editor.ServerRootTextBox, editor.LocalDirTextBox, editor.KeywordTextBox}
                       ' The editor's boxes are filled in this order from the double-clicked row's
                       ' columns.
                       Assert.Equal(fields, boxes.Select(Function(b) b.Text).ToArray())
                       editor.ServerNameTextBox.Text = "renamed"
                       editor.KeywordTextBox.Text = "other"
                       editor.SaveButton.PerformClick()
                       Assert.False(editor.Visible)
                       Assert.Equal({"renamed", "s2"}, Names(window))
                       ' In the fresh database the first inserted row has id 1; both edited fields
                       ' were saved.
                       Assert.Equal({"renamed", "other"}, Sql("select [サーバ名],[キーワード] from list where id=1").Single().Cast(Of String)().ToArray())
                       DoubleClickRow(window, 1)
                       ' This deletes s2, the row that was double-clicked second, from its editor.
                       My.MyProject.Forms.ServerEditForm.DeleteButton.PerformClick()
                       Assert.Equal({"renamed"}, Names(window))
                   End Sub)
        Assert.Equal(1, Sql("select id from list").Count)
    End Sub

    <Fact>
    Public Sub CsvImportAddsEachLineAndStopsAtALineOfAnotherFieldCount()
        Dim csv = IO.Path.Combine(Folder, "servers.csv")
        ' The lines have 9, 8 and 9 fields. The import adds the first, shows an error box at the
        ' second and stops, so C is never added.
        IO.File.WriteAllLines(csv, {"A,s1,one.example,ftp://h,u,p,/r,/l,k", "B,s2,two.example,ftp://h,u,p,/r,/l", "C,s3,,,,,,,"})
        OnUiThread(Sub()
                       Dim window = StartMain()
                       window.readcsv(csv)
                   End Sub)
        Assert.Equal({"CSV file read error: B,s2,two.example,ftp://h,u,p,/r,/l"}, Messages.ToArray())
        Assert.Equal("A|s1|one.example|ftp://h|u|p|/r|/l|k", String.Join("|", Sql("select [カテゴリ],[サーバ名],[http],[ftp],[ユーザID],[パスワード],[サーバルート],[ローカルディレクトリ],[キーワード] from list").Single()))
    End Sub

    <Fact>
    Public Sub FfftpImportAddsEveryHostOfTheIniUnderFfftp()
        Dim ini = IO.Path.Combine(Folder, "ffftp.ini")
        IO.File.WriteAllLines(ini, {"[FFFTP\Options]", "SetNum=2",
            "[FFFTP\Options\Host0]", "HostName=first", "HostAdrs=ftp.one.example", "UserName=u1", "Password=encoded", "LocalDir=/home/one", "RemoteDir=/www",
            "[FFFTP\Options\Host1]", "HostName=second", "HostAdrs=ftp.two.example", "UserName=u2", "LocalDir=/home/two", "RemoteDir=/"})
        OnUiThread(Sub()
                       Dim window = StartMain()
                       ' The first pass uses a file that does not exist. The import then shows a
                       ' "not found" box and leaves the form open, and the answer closes it. The
                       ' second pass imports both hosts, and its count box is the second message.
                       For Each path In {ini & ".missing", ini}
                           ' The copy fixes this pass's path for the lambda, which runs later,
                           ' when AnswerDialogs finds the form.
                           Dim chosen = path
                           Answers("ToolsForm") = Sub(f)
                                                      Dim tools = DirectCast(f, lftpgui.ToolsForm)
                                                      tools.IniPathTextBox.Text = chosen
                                                      tools.ImportButton.PerformClick()
                                                      If tools.Visible Then tools.Close()
                                                  End Sub
                           window.FfftpImportMenuItem.PerformClick()
                       Next
                       Assert.Equal({"first", "second"}, Names(window))
                   End Sub)
        Assert.Equal(2, Messages.Count)
        ' Each row is category FFFTP, then name, address, user, an empty password, remote
        ' directory and local directory, in ini order.
        Assert.Equal({"FFFTP|first|ftp.one.example|u1||/www|/home/one", "FFFTP|second|ftp.two.example|u2||/|/home/two"},
                     Sql("select [カテゴリ],[サーバ名],[ftp],[ユーザID],[パスワード],[サーバルート],[ローカルディレクトリ] from list order by id").Select(Function(r) String.Join("|", r)).ToArray())
    End Sub

    <Fact>
    Public Sub UploadMirrorsTheFirstEnabledRowToItsFtpHostInTrialMode()
        Dim sites = IO.Path.Combine(Folder, "sites")
        For Each site In {"one", "two"}
            Dim local = IO.Path.Combine(Folder, "local", site)
            IO.Directory.CreateDirectory(IO.Path.Combine(local, "img"))
            IO.File.WriteAllText(IO.Path.Combine(local, "index.html"), "<html>" & site & "</html>")
            IO.File.WriteAllText(IO.Path.Combine(local, "img", "a.txt"), site)
            ' Both rows are enabled and point at the same FTP host. Each one has its own remote
            ' root and a local folder holding index.html and img/a.txt.
            Sql("insert into list ([有効],[カテゴリ],[サーバ名],[ftp],[ユーザID],[パスワード],[サーバルート],[ローカルディレクトリ]) values (true,'A','" & site & "','ftp://localhost:2122','u','p','/" & site & ".example','" & local & "')")
        Next
        Dim message As String = Nothing
        ' pyftpdlib serves the sites folder as its root, so the remote path /one.example ends up
        ' as sites/one.example.
        Using Host.Ftp()
            OnUiThread(Sub()
                           Dim window = StartMain()
                           window.SendDataBtn.PerformClick()
                           ' Upload finishes in the background, so messages are pumped until the
                           ' label says Completed, for at most a minute.
                           WaitUntil(Function() window.MessageLabel.Text = "Completed")
                           message = window.MessageLabel.Text
                       End Sub)
        End Using
        Assert.Equal("Completed", message)
        Assert.Equal("<html>one</html>", IO.File.ReadAllText(IO.Path.Combine(sites, "one.example", "index.html")))
        Assert.Equal("one", IO.File.ReadAllText(IO.Path.Combine(sites, "one.example", "img", "a.txt")))
        ' Only the first enabled row is mirrored; nothing arrives for two.
        Assert.False(IO.Directory.Exists(IO.Path.Combine(sites, "two.example")))
        ' The generated lftp script is read as code page 932. It opens the host with the user and
        ' password, mirrors the local folder up to the root, sets 755 on the root recursively and
        ' quits.
        Dim script = IO.File.ReadAllLines(IO.Path.Combine(Folder, "cmd", "1.txt"), Text.Encoding.GetEncoding(932))
        Assert.Equal({"open -u ""u,p"" ""ftp://localhost:2122""", "mirror --reverse  """ & IO.Path.Combine(Folder, "local", "one") & """ ""/one.example""", "chmod  -R 755 ""/one.example""", "quit"}, script)
    End Sub

    <Fact>
    Public Sub ReplaceListShowsTheTextFilesOfReplaceAndItsSubfolders()
        IO.Directory.CreateDirectory(IO.Path.Combine(Folder, "replace", "sub"))
        For Each name In {"a.txt", "b.js", IO.Path.Combine("sub", "c.txt")}
            IO.File.WriteAllText(IO.Path.Combine(Folder, "replace", name), "")
        Next
        OnUiThread(Sub()
                       Dim window = StartMain()
                       ' Only .txt files are listed, including those in sub-folders; b.js is left
                       ' out.
                       Assert.Equal({"a.txt", "c.txt"}, window.ReplaceListBox.Items.Cast(Of String)().Select(Function(f) IO.Path.GetFileName(f)).ToArray())
                   End Sub)
    End Sub

    <Fact>
    Public Sub NewReplaceRuleOpensItsFileInNotepadAndAnEmptyNameNothing()
        Dim log = IO.Path.Combine(Folder, "notepad.log")
        IO.File.Delete(log)
        Dim tools = IO.Path.Combine(Folder, "tools")
        IO.Directory.CreateDirectory(tools)
        ' The fake notepad writes its arguments as one line into notepad.log, so the test can see
        ' what the program opened.
        IO.File.WriteAllText(IO.Path.Combine(tools, "notepad"), "#!/bin/sh" & vbLf & "printf '%s\n' ""$*"" >> " & log & vbLf)
        Process.Start("chmod", "+x " & IO.Path.Combine(tools, "notepad")).WaitForExit()
        Dim path = Environment.GetEnvironmentVariable("PATH")
        ' Putting tools first in PATH makes the program start the fake notepad; the Finally block
        ' puts PATH back.
        Environment.SetEnvironmentVariable("PATH", tools & ":" & path)
        Try
            OnUiThread(Sub()
                           Dim window = StartMain()
                           window.NewReplaceButton.PerformClick()
                           window.ReplaceNameTextBox.Text = "rule1"
                           window.NewReplaceButton.PerformClick()
                           ' This gives the started process time to write its line before the log
                           ' is read.
                           Threading.Thread.Sleep(1000)
                       End Sub)
        Finally
            Environment.SetEnvironmentVariable("PATH", path)
        End Try
        ' The path the program passes is the folder without its trailing slash, followed by
        ' backslash-separated replace\rule1.txt.
        Assert.Equal({Folder.TrimEnd("/"c) & "\replace\rule1.txt"}, IO.File.ReadAllLines(log))
    End Sub

    ''' <summary>Makes sites\host\index.html with text, for the internet stand-in to serve.</summary>
    Private Sub SitePage(ByVal host As String, ByVal text As String)
        Dim folder = IO.Path.Combine(Harness.Folder, "sites", host)
        IO.Directory.CreateDirectory(folder)
        IO.File.WriteAllText(IO.Path.Combine(folder, "index.html"), "<html><body>" & text & "</body></html>")
    End Sub

    Private Sub FreshSites()
        SitePage("one.example", "blue fish")
        SitePage("two.example", "blue fish, blue fish")
    End Sub

    <Fact>
    Public Sub AccessCountsComeFromTheSitesCounterAndOtherRepliesKeepTheValues()
        FreshSites()
        Dim lastMonth = Date.Now.AddMonths(-1).ToString("yyyy-MM-dd 12:00:00")
        Sql("insert into list ([有効],[カテゴリ],[サーバ名],[http],[累計],[前月],[当月]) values (true,'A','one','one.example',7,7,7), (true,'A','two','two.example',7,7,7)")
        Using Host.Internet()
            ' The log starts with one request from last month and one from 2001, both for
            ' one.example.
            IO.File.WriteAllText(IO.Path.Combine(Folder, "access.log"), lastMonth & vbTab & "one.example" & vbTab & "/" & vbLf & "2001-01-01 12:00:00" & vbTab & "one.example" & vbTab & "/" & vbLf)
            Call New Net.WebClient().DownloadString("http://one.example/")
            ' "" counts from the log, a counter file answers its own text, Nothing takes the site away (404).
            For Each counter In {"", "<?php echo 'counts'; ?>", Nothing}
                If counter Is Nothing Then
                    IO.Directory.Delete(IO.Path.Combine(Folder, "sites", "one.example"), True)
                ElseIf counter <> "" Then
                    IO.File.WriteAllText(IO.Path.Combine(Folder, "sites", "one.example", "counter.php"), counter)
                End If
                OnUiThread(Sub()
                               Dim window = StartMain()
                               window.AccessCountButton.PerformClick()
                               ' The counts are fetched while Timer1 runs, so messages are pumped
                               ' until it stops.
                               WaitUntil(Function() Not window.Timer1.Enabled)
                               ' The grid is reloaded from the database so that the checks below
                               ' see the stored values. After the first pass, the unreadable
                               ' counter reply and the 404 must leave 3, 1, 1 in place.
                               window.updatelist()
                               Assert.Equal({3L, 1L, 1L}, Enumerable.Range(6, 3).Select(Function(c) CLng(window.DataGridView1.Rows(0).Cells(c).Value)).ToArray())
                           End Sub)
            Next
        End Using
        ' The second row keeps its seeded 7s through all three passes.
        Assert.Equal({7L, 7L, 7L}, Sql("select [累計],[前月],[当月] from list where id=2").Single().Select(Function(v) CLng(v)).ToArray())
    End Sub

    <Fact>
    Public Sub RanksAreThePlacesOfTheSiteInEachEngineAndMinusOneWithoutAHit()
        FreshSites()
        Sql("insert into list ([有効],[カテゴリ],[サーバ名],[http],[キーワード]) values (true,'A','one','one.example','blue fish'), (true,'A','two','two.example','blue fish')")
        Using Host.Internet()
            For Each keyword In {"blue fish", "red fish"}
                ' Only the first row's keyword changes between passes; row 2 keeps "blue fish".
                Sql("update list set [キーワード]='" & keyword & "' where id=1")
                OnUiThread(Sub()
                               Dim window = StartMain()
                               window.RankUpdateButton.PerformClick()
                               ' The rank update ends within the click; no waiting is needed
                               ' before the label reads Completed.
                               Assert.Equal("Completed", window.MessageLabel2.Text)
                           End Sub)
                ' For "red fish" no page contains "red", so no engine has a hit and every rank is
                ' -1.
                Dim expected = If(keyword = "blue fish", 2L, -1L)
                Assert.Equal({expected, expected, expected}, Sql("select [google],[msn],[yahoo] from list where id=1").Single().Select(Function(v) CLng(v)).ToArray())
            Next
        End Using
        ' The second row's google column is still NULL after both passes.
        Assert.Equal(DBNull.Value, Sql("select [google] from list where id=2").Single()(0))
    End Sub

    <Fact>
    Public Sub SubmissionButtonsShowTheEnginesPageAndBackHidesIt()
        Using Host.Internet()
            OnUiThread(Sub()
                           Dim window = StartMain()
                           Dim pages As New Dictionary(Of Button, String) From {{window.GoogleButton, "http://www.google.co.jp/addurl/"}, {window.MsnButton, "http://www.bing.com/docs/submit.aspx"}, {window.YahooButton, "http://submit.search.yahoo.co.jp/add/request"}}
                           For Each page In pages
                               page.Key.PerformClick()
                               Dim submit = My.MyProject.Forms.SubmitForm
                               ' This lets posted messages, such as the deferred
                               ' DocumentCompleted, run before the checks.
                               Application.DoEvents()
                               Assert.True(submit.Visible)
                               Assert.Contains(page.Value, CStr(submit.SubmitBrowser.Document.Body.InnerHtml))
                               submit.BackButton.PerformClick()
                               Assert.False(submit.Visible)
                           Next
                       End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub FolderAndPdfHelpShowWhyNothingOpensAndTheWindowStays()
        OnUiThread(Sub()
                       Dim window = StartMain()
                       window.ExplorerMenuItem.PerformClick()
                       window.PdfHelpMenuItem.PerformClick()
                       Assert.True(window.Visible)
                   End Sub)
        ' Each menu item shows one message box, and neither closes the main window.
        Assert.Equal(2, Messages.Count)
    End Sub

    Private Function Names(ByVal window As lftpgui.main) As String()
        ' Column 2 of the grid holds the server name.
        Return GridRows(window).Select(Function(r) CStr(r(2))).ToArray()
    End Function

    Private Function Enabled() As Boolean()
        ' Rows are ordered by id so that the array positions match the order in which the test
        ' inserted them.
        Return Sql("select [有効] from list order by id").Select(Function(r) CBool(r(0))).ToArray()
    End Function

    Private Sub ClickCell(ByVal window As lftpgui.main, ByVal row As Integer, ByVal column As Integer)
        ' Making the cell current first means the edit and the event below act on that cell.
        window.DataGridView1.CurrentCell = window.DataGridView1.Rows(row).Cells(column)
        ' A real click opens the cell's edit.
        window.DataGridView1.BeginEdit(True)
        Raise(window.DataGridView1, "OnCellContentClick", New DataGridViewCellEventArgs(column, row))
    End Sub

    Private Sub DoubleClickRow(ByVal window As lftpgui.main, ByVal row As Integer)
        ' Column 2 is the name cell, which is the one a user would double-click.
        window.DataGridView1.CurrentCell = window.DataGridView1.Rows(row).Cells(2)
        ' A real double-click's second click opens the cell's edit.
        window.DataGridView1.BeginEdit(True)
        Raise(window.DataGridView1, "OnDoubleClick", EventArgs.Empty)
    End Sub

    ''' <summary>Raises a control's event as a user's click does, through its On method.</summary>
    Private Sub Raise(ByVal control As Control, ByVal method As String, ByVal e As EventArgs)
        ' The protected On method is looked up with the exact type of its argument and invoked,
        ' which raises the event to the form's handlers just as a real click would.
        control.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(control, {e})
    End Sub
End Class
