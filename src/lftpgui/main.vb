' Keeps a list of server records in a Jet database and shows them, filtered by category, in
' DataGridView1. Each record can drive three batch jobs. An upload writes an lftp script per row
' and runs it on a thread-pool worker. A rank check loads search result pages into BrowserView and
' parses the HTML for the site's position. An access count reads a counter from each site on pool
' workers. Every database method opens its own connection from connectionstring, which main_Load
' builds, so Load must run first. Batches share updatehttp and updatetypes with Timer1_Tick, which
' treats an idle pool as the end of a batch; the rank fetches rely on pageloaded, which
' BrowserView_DocumentCompleted sets.
Imports System.Data.OleDb
Imports System.IO
Imports System.Threading
Imports System.Text

Namespace lftpgui
Public Class main
    'スレッド宣言
    Dim newWorkThread(1000) As System.Threading.Thread
    ''' <summary>
    ''' Built in main_Load, and built again the same way in readcsv, from dbfilename and the two
    ''' credential fields; every query method opens a fresh OleDbConnection with it.
    ''' </summary>
    Dim connectionstring As String
    Dim strDBUser As String = ""
    Dim strDBPass As String = ""
    Dim seldbSQL As String
    ''' <summary>
    ''' A relative path, so the database is looked up from the process's current directory, not from
    ''' the executable's folder.
    ''' </summary>
    Dim dbfilename As String = ".\server.mdb"
    ''' <summary>
    ''' Created again by each updatelist call with the current filter; updateToolStripMenuItem_Click
    ''' writes grid edits back through the commands its OleDbCommandBuilder generates.
    ''' </summary>
    Dim sqla As OleDbDataAdapter
    ''' <summary>
    ''' One DataTable is reused for the life of the form; updatelist clears and refills it instead
    ''' of replacing it.
    ''' </summary>
    Dim dst As New DataTable
    Dim bs As New System.Windows.Forms.BindingSource
    Dim isupdatedisp As Boolean
    Dim isSelectAll As Boolean
    Dim isupdatedatabtnclick As Boolean
    Dim countcompletedup As Integer
    Dim linesenddate As Date
    ''' <summary>
    ''' Set to False right after each BrowserView.Navigate and to True by
    ''' BrowserView_DocumentCompleted; the get*rank methods wait on it.
    ''' </summary>
    Dim pageloaded As Boolean
    ''' <summary>
    ''' An empty string means no category filter; otherwise updatelist, SelectAllButton_Click and
    ''' DeselectAllButton_Click compare it against [カテゴリ].
    ''' </summary>
    Dim selectcategory As Object
    ''' <summary>
    ''' 1 marks an upload batch and 2 a rank or access batch; only an upload batch gets "Completed"
    ''' written to MessageLabel when it ends.
    ''' </summary>
    Dim updatetypes As Object
    ''' <summary>
    ''' True while a batch is running; Timer1_Tick reports completion only while it is True and then
    ''' clears it, so each batch is reported once.
    ''' </summary>
    Dim updatehttp As Object
    ''' <summary>
    ''' True after a valid serial check; when False, every batch handler processes only the first
    ''' grid row.
    ''' </summary>
    Dim maxthread As Object
    'ftpスレッド用ストラクチャー
    Structure ftpinfo
        ''' <summary>
        ''' One upload job, filled from getftpinfo in its column order: uri is [ftp], userid and
        ''' pswd the login, root the remote [サーバルート], local the [ローカルディレクトリ]; id also names the
        ''' script file .\cmd\&lt;id&gt;.txt.
        ''' </summary>
        Dim id As Integer
        Dim uri As String
        Dim userid As String
        Dim pswd As String
        Dim root As String
        Dim local As String
    End Structure

    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Starts proc hidden and blocks the caller until it exits. uploadserver calls it on a pool
    ''' worker, so that worker stays busy for the whole lftp run, which is what Timer1_Tick counts.
    ''' </summary>
    Public Sub execproc(ByVal proc, ByVal parm)
        Dim isub As New ProcessStartInfo
        With isub
            .FileName = proc
            .Arguments = parm
            .WindowStyle = ProcessWindowStyle.Hidden
        End With
        Dim p As Process = Process.Start(isub)
        p.WaitForExit()
        p.Close()
        p.Dispose()
    End Sub
    ''' <summary>
    ''' The four setters all write MessageLabel; pool workers reach them through Me.Invoke with
    ''' messageCallDelegate, so the label is only changed on the UI thread, and the message passed
    ''' is the row id.
    ''' </summary>
    Private Sub setcomplete(ByVal msg As String)
        MessageLabel.Text = msg
    End Sub
    Private Sub setcomplete2(ByVal msg As String)
        MessageLabel.Text = msg
    End Sub
    Private Sub setterm(ByVal msg As String)
        MessageLabel.Text = msg
    End Sub
    Private Sub setterm2(ByVal msg As String)
        MessageLabel.Text = msg
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        Dim conn As New OleDbConnection
        Dim sdr As OleDbDataReader
        Dim cmd As OleDbCommand
        Dim cell As DataGridViewCell
        Dim selectrow
        Dim selectcolumn
        ' Only a click in the 有効 column toggles; a click on another cell's text does nothing.
        If e.ColumnIndex <> 1 Then Exit Sub
        ' Takes the row and column of the first cell in SelectedCells; with the FullRowSelect mode
        ' set in main_Load, a click selects the whole row.
        selectcolumn = 0
        selectrow = 0
        For Each cell In Me.DataGridView1.SelectedCells
            selectcolumn = cell.ColumnIndex
            selectrow = cell.RowIndex
            Exit For
        Next
        Dim enabled
        ' Reads the cell one column to the right of the first selected cell: when that cell is in
        ' column 0 (id), this is column 1, the 有効 flag.
        enabled = Me.DataGridView1.Rows(selectrow).Cells(selectcolumn + 1).Value
        Dim toggled
        toggled = True
        ' toggled is the inverse of the stored flag. VB renders it as True or False in the SQL
        ' text, which Jet accepts.
        If enabled = True Then toggled = False
        conn.ConnectionString = connectionstring
        conn.Open() '//------ 処理 ------ //
        cmd = conn.CreateCommand
        ' The row is addressed by the id in column 0, not by its grid position, so the update
        ' still hits the right record after a refill reorders the grid.
        cmd.CommandText = "update list set [有効]=" & toggled & " where id=" & Me.DataGridView1.Rows(selectrow).Cells(0).Value
        ' ExecuteReader runs the UPDATE; the returned reader is never read.
        sdr = cmd.ExecuteReader()
        cmd.Dispose()
        conn.Close()
        'リスト表示
        updatelist()
    End Sub

    'サーバー情報　に表示
    Public Sub updatelist()
        ' The column order here fixes the grid column indexes used below and elsewhere: 0 id, 1
        ' 有効, 2 サーバ名, 3 to 8 the three ranks and three counters.
        If selectcategory = "" Then
            seldbSQL = "SELECT id,[有効],[サーバ名],[google],[yahoo],[msn],[累計],[前月],[当月] FROM list"
        Else
            seldbSQL = "SELECT id,[有効],[サーバ名],[google],[yahoo],[msn],[累計],[前月],[当月] FROM list where [カテゴリ]=?"
        End If
        sqla = New OleDbDataAdapter(seldbSQL, connectionstring)
        ' OleDb binds parameters by position, so this value fills the single ? and its name is
        ' ignored.
        If selectcategory <> "" Then sqla.SelectCommand.Parameters.AddWithValue("category", selectcategory)
        ' Generates the insert, update and delete commands for sqla from its select text, which is
        ' what lets sqla.Update(dst) write grid edits back; it needs the key column id in the
        ' select.
        Dim builder As New OleDbCommandBuilder(sqla)
        ' An open cell edit (the clicked cell's own toggle, or a double-click's second click) is
        ' dropped first: the grid, refilled while one is open, comes back empty.
        DataGridView1.CancelEdit()
        ' Clearing the shared table before Fill keeps rows from an earlier filter from staying in
        ' the grid.
        dst.Clear()
        sqla.Fill(dst)
        bs.DataSource = dst
        DataGridView1.DataSource = bs
        DataGridView1.RowHeadersVisible = False
        DataGridView1.Columns.Item(0).Width = 60
        DataGridView1.Columns.Item(1).Width = 30
        DataGridView1.Columns.Item(2).Width = 200
        For n As Integer = 3 To 8
            DataGridView1.Columns.Item(n).Width = 80
        Next
        DataGridView1.Columns.Item(0).ReadOnly = True
        DataGridView1.ReadOnly = False
        DataGridView1.AllowUserToAddRows = False
        ' The id column stays read-only: the edit, the toggle and the jobs address rows by it.
        For n As Integer = 1 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns.Item(n).ReadOnly = False
        Next
        DataGridView1.Columns.Item(1).ReadOnly = False
        ProgressBar1.Minimum = 0
        ' The maximum is the number of visible rows, so one busy pool worker per row fills the bar
        ' that Timer1_Tick drives.
        ProgressBar1.Maximum = DataGridView1.RowCount
    End Sub
    ''' <summary>
    ''' Fills ListBox1 with "すべて" followed by each distinct category; the list is not cleared first,
    ''' so every call appends after the existing items.
    ''' </summary>
    Public Sub setcategory()
        Dim fld As OleDbCommand
        Dim conn2 As New OleDbConnection
        conn2.ConnectionString = connectionstring
        conn2.Open() '//------ 処理 ------ //
        fld = conn2.CreateCommand
        fld.CommandText = "select distinct [カテゴリ] from list"
        Dim sdr2 As OleDbDataReader
        sdr2 = fld.ExecuteReader()
        ' ListBox1_SelectedIndexChanged maps this entry to an empty selectcategory, meaning no
        ' filter.
        ListBox1.Items.Add("すべて")
        While sdr2.Read() '//------ 処理 ------ //
            ListBox1.Items.Add(sdr2.Item(0))
        End While
        fld.Dispose()
        conn2.Close()
    End Sub

    Private Sub main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Late bound through Object, so IsSerialValid is resolved at run time.
        Dim mc As Object = New MacLicense
        maxthread = True
        ' On a failed check the registration dialog is shown and maxthread becomes False whatever
        ' the dialog returns, limiting every batch in this session to one row.
        If mc.IsSerialValid = False Then
            My.Forms.RegistrationForm.ShowDialog()
            maxthread = False
        End If
        ' Timer1_Tick treats DefaultLimit free workers as "all done".
        ThreadPool.SetMaxThreads(DefaultLimit, DefaultLimit)
        ' Starts cleared so that Timer1_Tick never reports a batch that did not happen.
        updatehttp = False

        ' The timer runs only while an upload or access batch is in progress; SendDataBtn_Click
        ' and AccessCountButton_Click turn it on.
        Timer1.Enabled = False
        ' The same string is rebuilt in readcsv; both places must stay in step.
        connectionstring = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + dbfilename + ";"
        connectionstring += "User ID=" + strDBUser + ";"
        connectionstring += "Jet OLEDB:Database Password=" + strDBPass
        ' Full-row selection is what the click and double-click handlers depend on when they read
        ' the selected cells for the row id.
        DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridView1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Categories and replace files are listed before selectcategory is set; the first
        ' updatelist call then shows every row.
        setcategory()
        sethtmlreplacelist()
        selectcategory = ""

        updatelist()

    End Sub
    'htmlreplacelistに表示
    Public Sub sethtmlreplacelist()
        ' Lists every .txt file under .\replace, subfolders included, with the paths as
        ' Directory.GetFiles returns them; ReplaceListBox_SelectedIndexChanged hands the selected
        ' path to notepad. If .\replace does not exist, Directory.GetFiles throws.
        ReplaceListBox.Items.Clear()
        For Each FileName As String In GetFilesMostDeep(".\replace", "*.txt")
            ReplaceListBox.Items.Add(FileName)
        Next
    End Sub


    ''' <summary>
    ''' 深い階層まで含めてファイルを検索する.
    ''' </summary>
    ''' <param name="stRootPath">検索対象のパス</param>
    ''' <param name="stPattern">検索パターン</param>
    ''' <returns>検索結果のファイル一覧</returns>
    ''' <remarks>
    ''' 指定したフォルダの配下にあるファイルをすべて取得する.
    ''' </remarks>
    Public Shared Function GetFilesMostDeep( _
      ByVal stRootPath As String, _
      ByVal stPattern As String _
    ) As String()
        ' 結果を返すためのコレクションを作成します.
        Dim lst As New System.Collections.Specialized.StringCollection()
        ' ファイルを検索します.
        For Each stFilePath As String In _
          IO.Directory.GetFiles(stRootPath, stPattern)
            ' ファイルが見つかったので追記します.
            lst.Add(stFilePath)
        Next
        ' サブフォルダを検索します.
        For Each stSubDirPath As String In _
          IO.Directory.GetDirectories(stRootPath)
            ' 再帰呼び出しをして探します.
            Dim data As String() = _
              GetFilesMostDeep(stSubDirPath, stPattern)
            ' 値があれば結果に加えます.
            If (data Is Nothing = False) Then
                ' Each subfolder's files come after the parent folder's own files, so
                ' replace\a.txt precedes replace\sub\b.txt; an empty folder yields a zero-length
                ' array (stResults(-1)), which adds nothing.
                lst.AddRange(data)
            End If ' If: 値があった場合
        Next
        ' ジェネリック配列を作成します.
        Dim stResults(lst.Count - 1) As String
        ' 結果をコピーします.
        lst.CopyTo(stResults, 0)
        ' 戻り値を返します.
        Return stResults
    End Function

    ''' <summary>
    ''' Pushes inserts, edits and deletes made in dst to the database through the commands built for
    ''' sqla in updatelist.
    ''' </summary>
    Private Sub updateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        sqla.Update(dst)
    End Sub

    Private Sub SendDataBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendDataBtn.Click
        Dim inf As ftpinfo
        Dim line, rowcount, info
        Dim wc As New Threading.WaitCallback(AddressOf uploadserver)

        ' Turns on polling before any work is queued, so Timer1_Tick can see the pool go busy and
        ' then idle again.
        Timer1.Enabled = True
        updatetypes = 1
        'タイマーが回っている中を表す
        updatehttp = True

        UploadGroupBox.BackColor = Color.Brown
        rowcount = DataGridView1.RowCount
        ' An unregistered copy uploads only the first visible row.
        If maxthread = False Then rowcount = 1

        ' Walks the grid in display order, so only rows shown under the current category filter
        ' are uploaded.
        For n As Object = 0 To rowcount - 1
            'シートデータ取得
            line = DataGridView1.Rows(n).Cells(0).Value
            ' getftpinfo only matches enabled rows; for a disabled row every slot stays Nothing,
            ' and since VB compares Nothing equal to "", the test below skips that row.
            info = getftpinfo(line)
            'ftpの情報を記録
            inf.id = line
            inf.uri = info(0)
            inf.userid = info(1)
            inf.pswd = info(2)
            inf.root = info(3)
            inf.local = info(4)
            'ftpスレッド起動キュー登録
            If inf.uri <> "" And inf.userid <> "" Then
                ' inf is a Structure, so passing it as the Object state boxes a copy; reusing inf
                ' on the next iteration does not change jobs already queued.
                ThreadPool.QueueUserWorkItem(wc, inf)
            End If

        Next

    End Sub
    ''' <summary>
    ''' Returns an 11-slot array whose slots 0 to 4 hold [ftp], [ユーザID], [パスワード], [サーバルート] and
    ''' [ローカルディレクトリ], with DBNull turned into ""; for a missing or disabled id all slots stay
    ''' Nothing.
    ''' </summary>
    Public Function getftpinfo(ByVal id)

        Dim conn As New OleDbConnection
        Dim cmd As OleDbCommand
        Dim c As Integer
        Dim sdr As OleDbDataReader
        Dim dd(10)
        conn.ConnectionString = connectionstring
        conn.Open() '//------ 処理 ------ //
        cmd = conn.CreateCommand
        cmd.CommandText = "select [ftp],[ユーザID],[パスワード],[サーバルート],[ローカルディレクトリ] from list where id=" & id & " and [有効]=true"
        sdr = cmd.ExecuteReader()
        c = sdr.FieldCount
        While sdr.Read
            For n As Object = 0 To c - 1
                dd(n) = sdr.Item(n)
                If dd(n) Is DBNull.Value Then dd(n) = ""
            Next
        End While
        cmd.Dispose()
        conn.Close()
        Return dd
    End Function

    ''' <summary>
    ''' Runs on a pool worker: it writes one lftp script for the row, runs lftp on it synchronously,
    ''' then reports the row id on the UI thread.
    ''' </summary>
    Private Sub uploadserver(ByVal ss As ftpinfo)
        Dim stream As StreamWriter
        Dim mirror
        Dim dd = ".\cmd\" + ss.id.ToString + ".txt"
        ' Append is False, so an earlier script for the same id is overwritten; the text is
        ' written in code page 932.
        stream = My.Computer.FileSystem.OpenTextFileWriter(dd, False, Encoding.GetEncoding(932))
        ' Login and host are each quoted through lftpquote, so a password containing a comma,
        ' space or quote stays one argument.
        stream.WriteLine("open -u " + lftpquote(ss.userid + "," + ss.pswd) + " " + lftpquote(ss.uri))
        If ContentCheckBox.Checked Then
            ' With AllRadioButton checked the mirror gets --only-newer; otherwise no option is
            ' added.
            If AllRadioButton.Checked Then mirror = "--only-newer" Else mirror = ""

            ' mirror --reverse uploads the local directory into the remote root.
            stream.WriteLine("mirror --reverse " & mirror & " " & lftpquote(ss.local) & " " & lftpquote(ss.root))
            stream.WriteLine("chmod  -R 755 " + lftpquote(ss.root))
        End If
        If CounterCheckBox.Checked Then
            ' mirror does not change the remote directory, so counter is created in the directory
            ' the login starts in, not inside the mirrored root.
            stream.WriteLine("mkdir counter")
            stream.WriteLine("cd counter")
            stream.WriteLine("mput ./counter/* ")
        End If
        ' The cd commands accumulate: when the counter step also ran, replace is created inside
        ' counter, so the files land in counter/replace.
        If CopyHtmlCheckBox.Checked Then
            stream.WriteLine("mkdir replace")
            stream.WriteLine("cd replace")
            stream.WriteLine("mput ./replace/*.txt ")
            stream.WriteLine("put ./replace/replacehtml.js ")

        End If
        ' quit ends the session, which lets lftp exit so that execproc returns.
        stream.WriteLine("quit")
        stream.Close()

        ' The script path is wrapped in double quotes so a path with spaces reaches lftp as one
        ' argument.
        execproc(".\lftp\lftp.exe", " -f """ & dd & """")

        ' Me.Invoke runs setterm on the UI thread, and MessageLabel shows the id of the row just
        ' finished.
        Me.Invoke(New messageCallDelegate(AddressOf setterm), ss.id.ToString())

    End Sub
    'lftpスクリプト用に引数を引用符で囲む
    Private Function lftpquote(ByVal s As String) As String
        If s Is Nothing Then s = ""
        ' Backslashes are doubled before quotes are escaped, so the backslashes added for quotes
        ' are not doubled again: a\b"c becomes "a\\b\"c".
        Return """" & s.Replace("\", "\\").Replace("""", "\""") & """"
    End Function
    'マルチスレッド開放（クロスすれっど動作用）
    Private Delegate Sub messageCallDelegate(ByVal msg As String)
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Dim freeworkers, freeports As Integer
        ' Only the worker count is used; freeports is ignored.
        System.Threading.ThreadPool.GetAvailableThreads(freeworkers, freeports)
        ' The bar shows busy workers: with 3 uploads running, 497 are free and the bar shows 3.
        ProgressBar1.Value = DefaultLimit - freeworkers
        '全てのスレッドが実行完了の場合
        If updatehttp = True And freeworkers = DefaultLimit Then
            'ビープ音
            Beep()
            ' Clearing the flag ends this batch, so the beep and the "Completed" message happen
            ' once even though the timer keeps ticking until disabled below.
            updatehttp = False
            UploadGroupBox.BackColor = Color.White
            AccessGroupBox.BackColor = Color.White
            If updatetypes = 1 Then MessageLabel.Text = "Completed"
            'タイマーをストップ
            Timer1.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' End stops the process at once; no FormClosing handler or Dispose runs, and running pool
    ''' workers are not waited for.
    ''' </summary>
    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        End
    End Sub

    ''' <summary>
    ''' Same as ExitButton_Click: the process stops at once.
    ''' </summary>
    Private Sub ExitMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitMenuItem.Click
        End
    End Sub

    Private Sub SettingsMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsMenuItem.Click

    End Sub

    Private Sub ToolsMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolsMenuItem.Click

    End Sub

    '検索結果のHTMLからmsnの順位を探す
    Private Function findmsnrank(ByVal html As String, ByVal url As String) As Integer
        Dim rank As Integer
        Dim pos As Integer
        Dim notfound As Integer = -1
        Dim count, lastpos, startpos As Integer
        ' The caller has already lowercased html, so lowercasing and trimming the url and
        ' stripping its scheme makes the match case-insensitive.
        Dim key As String = removescheme(LCase(Trim(url)))
        pos = html.IndexOf(key, 0)
        Dim hitpos As Integer
        If pos < 0 Then
            rank = notfound
        Else
            ' LastIndexOf with a start index searches backward, so this finds the last
            ' result-heading marker at or before the first place the site's address appears.
            lastpos = html.LastIndexOf("<h3><a onmousedown=", pos)
            ' A marker at index 0 is treated the same as no marker.
            If lastpos <= 0 Then
                rank = notfound
            Else
                startpos = 0
                count = 1
                ' Counts the markers that start before lastpos, giving a 1-based position: with
                ' markers at 100, 500 and 900 and the key at 950, lastpos is 900, two markers
                ' precede it and the rank is 3.
                Do
                    hitpos = html.IndexOf("<h3><a onmousedown=", startpos)
                    If Not (hitpos >= 0 AndAlso hitpos < lastpos) Then
                        rank = count
                        Exit Do
                    End If
                    count = count + 1
                    ' Jumping 10 characters past the hit is enough to leave the marker and find
                    ' the next one.
                    startpos = hitpos + 10
                Loop
            End If
        End If
        Return rank
    End Function

    '検索結果のHTMLからyahooの順位を探す
    Private Function findyahoorank(ByVal html As String, ByVal url As String) As Integer
        Dim pos As Integer
        Dim rank As Integer = -1
        ' Normalised exactly as in findmsnrank; a trailing slash is kept, so it has to match the
        ' page text as is.
        Dim key As String = removescheme(LCase(Trim(url)))
        pos = html.IndexOf(key, 0)
        Dim h3pos, rpos, wdmpos As Integer
        If pos >= 0 Then
            ' The result heading that precedes the first occurrence of the address.
            h3pos = html.LastIndexOf("<h3>", pos)
            ' When no heading precedes the first occurrence, the search moves to a later
            ' occurrence and tries again once.
            If h3pos = -1 Then
                pos = html.IndexOf(key, pos + 3)
                If pos >= 0 Then h3pos = html.LastIndexOf("<h3>", pos)
            End If
            If h3pos > 0 Then
                ' The "/r=" marker must fall after that heading, so the number read belongs to the
                ' same result as the address.
                rpos = html.LastIndexOf("/r=", pos)
                If rpos > h3pos Then
                    wdmpos = html.IndexOf("/wdm=", rpos)
                    ' Mid is 1-based while rpos is 0-based, so the digits start at rpos+4. For
                    ' "/r=12/wdm=" at rpos 0, wdmpos is 5 and "12" is read. If "/wdm=" is absent
                    ' the rank stays -1.
                    If wdmpos > 0 Then rank = CInt(Math.Round(Val(Mid(html, rpos + 4, wdmpos - rpos - 3))))
                End If
            End If
        End If
        Return rank
    End Function

    '検索結果のHTMLからgoogleの順位を探す
    Private Function findgooglerank(ByVal html As String, ByVal url As String) As Long
        Dim pos As Integer
        Dim rank As Long = -1
        Dim key As String = removescheme(LCase(Trim(url)))
        pos = html.IndexOf(key, 0)
        Dim respos, endpos As Integer
        If pos >= 0 Then
            ' The nearest 'res' marker before the first occurrence of the address.
            respos = html.LastIndexOf("'res'", pos)
            If respos > 0 Then
                endpos = html.IndexOf("',", respos)
                ' The marker end must lie within 20 characters, so a "'," far away is not read as
                ' the rank.
                If endpos > 0 And endpos - respos < 20 Then
                    ' Mid is 1-based, so the read starts at 0-based index respos + 7; Val stops at
                    ' the first non-digit. For respos 0 and endpos 4 it reads two characters from
                    ' index 7.
                    rank = CLng(Math.Round(Val(Mid(html, respos + 8, endpos - respos - 2))))
                End If
            End If
        End If
        Return rank
    End Function

    Private Function removescheme(ByVal url As String) As String
        Dim result As String = url
        If Strings.Left(url, 7) = "http://" Then result = Mid(url, 8)
        If Strings.Left(url, 8) = "https://" Then result = Mid(url, 9)
        Return result
    End Function

    Private Function getgooglerank(ByVal keyword As String, ByVal url As String) As Object
        Dim bytes As Byte()
        Dim b As Byte
        Dim rank As Integer
        bytes = System.Text.Encoding.UTF8.GetBytes(keyword)
        Dim html As String
        Dim encoded As String = ""
        Dim searchurl As String
        ' Every UTF-8 byte is percent-encoded, ASCII letters included: "ab" becomes "%61%62".
        For Each b In bytes
            encoded = encoded + "%" + b.ToString("x2")
        Next
        searchurl = "http://www.google.co.jp/search?as_q="
        ' num=100 requests up to 100 results on one page, so a single fetch covers the first
        ' hundred positions.
        searchurl = searchurl + encoded + "&hl=ja&num=100&btnG=Google+%E6%A4%9C%E7%B4%A2&as_epq=&as_oq=&as_eq=&lr=&cr=&as_ft=i&as_filetype=&as_qdr=all&as_occt=any&as_dt=i&as_sitesearch=&as_rights="
        BrowserView.Navigate(searchurl)
        ' The flag is cleared only after Navigate is called; the wait below ends on the next
        ' DocumentCompleted.
        pageloaded = False
        ' Pumps messages until BrowserView_DocumentCompleted sets pageloaded. There is no timeout,
        ' and other button clicks can run while this waits.
        Do While Not pageloaded
            Application.DoEvents()
            Thread.Sleep(10)
            Application.DoEvents()
        Loop
        Application.DoEvents()
        ' Lowercasing the page text matches the lowercased key built in findgooglerank.
        html = LCase(BrowserView.Document.Body.InnerHtml)
        ' Gets -1 when the address is not found on the page.
        rank = CInt(findgooglerank(html, url))
        Return rank
    End Function

    Private Function getmsnrank(ByVal keyword As String, ByVal url As String) As Object
        Dim bytes As Byte()
        Dim b As Byte
        Dim rank As Integer
        bytes = System.Text.Encoding.UTF8.GetBytes(keyword)
        Dim html As String
        Dim encoded As String = ""
        Dim searchurl As String
        For Each b In bytes
            encoded = encoded + "%" + b.ToString("x2")
        Next
        searchurl = "http://search.msn.co.jp/results.aspx?q="
        ' This search returns ten results per page, so the first page is fetched first and later
        ' pages only when needed.
        searchurl = searchurl + encoded + "&first=1&FORM=PORE"
        BrowserView.Navigate(searchurl)
        pageloaded = False
        Do While Not pageloaded
            Application.DoEvents()
            Thread.Sleep(10)
            Application.DoEvents()
        Loop
        Application.DoEvents()
        html = LCase(BrowserView.Document.Body.InnerHtml)
        rank = findmsnrank(html, url)
        If rank < 0 Then
            ' Pages 2 to 10 start at first=11, 21 and so on up to 91, covering the first hundred
            ' results.
            For page As Integer = 1 To 9
                searchurl = "http://search.msn.co.jp/results.aspx?q="
                searchurl = searchurl + encoded + "&first=" + Trim(Str(page * 10 + 1)) + "&FORM=PORE"
                BrowserView.Navigate(searchurl)
                pageloaded = False
                Do While Not pageloaded
                    Application.DoEvents()
                    Thread.Sleep(10)
                    Application.DoEvents()
                Loop
                Application.DoEvents()
                html = LCase(BrowserView.Document.Body.InnerHtml)
                rank = findmsnrank(html, url)
                If rank > 0 Then
                    ' Adds the results on earlier pages: a 3rd place on the page fetched with
                    ' first=21 gives 23.
                    rank = page * 10 + rank
                    Exit For
                End If
                ' With isSelectAll set, at most one extra page is fetched.
                If isSelectAll Then Exit For
            Next
        End If
        Return rank
    End Function

    Private Function getyahoorank(ByVal keyword As String, ByVal url As String) As Object
        Dim bytes As Byte()
        Dim b As Byte
        Dim rank As Integer
        bytes = System.Text.Encoding.UTF8.GetBytes(keyword)
        Dim html As String
        Dim encoded As String = ""
        Dim searchurl As String
        For Each b In bytes
            encoded = encoded + "%" + b.ToString("x2")
        Next
        searchurl = "http://search.yahoo.co.jp/search?_adv_prop=web&x=op&ei=UTF-8&fr=op&va="
        ' n=100 returns up to 100 results on one page, so one fetch is enough.
        searchurl = searchurl + encoded + "&va_vt=any&vp_vt=any&vo_vt=any&ve_vt=any&vd=all&vst=0&vf=all&yuragi=on&fl=0&n=100&submit=%E6%A4%9C%E7%B4%A2"
        BrowserView.Navigate(searchurl)
        pageloaded = False
        Do While Not pageloaded
            Application.DoEvents()
            Thread.Sleep(10)
            Application.DoEvents()
        Loop
        Application.DoEvents()
        html = LCase(BrowserView.Document.Body.InnerHtml)
        rank = findyahoorank(html, url)
        Return rank
    End Function

    ''' <summary>
    ''' Runs wholly on the UI thread because each rank comes from BrowserView; the timer is not
    ''' used, and the batch is finished when this handler returns.
    ''' </summary>
    Private Sub RankUpdateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RankUpdateButton.Click
        Dim enabled
        Dim info(3) As String
        Dim id, rowcount, keyinfo
        updatetypes = 2
        MessageLabel2.Text = ""
        updatehttp = True
        AccessGroupBox.BackColor = Color.Brown
        rowcount = DataGridView1.RowCount
        ' An unregistered copy checks only the first visible row.
        If maxthread = False Then rowcount = 1
        For n As Object = 0 To rowcount - 1
            id = DataGridView1.Rows(n).Cells(0).Value
            enabled = DataGridView1.Rows(n).Cells(1).Value
            ' The enabled test uses the grid value, while getkeyword checks the database flag
            ' again.
            If enabled = True Then
                keyinfo = getkeyword(id)
                ' updaterank expects info(0) as the id, info(1) as the site address ([http]) and
                ' info(2) as the search keyword.
                info(2) = keyinfo(1)
                info(1) = keyinfo(0)
                info(0) = id.ToString()
                updaterank(info)
            End If
        Next
        updatehttp = False
        UploadGroupBox.BackColor = Color.White
        AccessGroupBox.BackColor = Color.White
        If updatetypes = 1 Then MessageLabel.Text = "Completed"
        MessageLabel2.Text = "Completed"
        ' Refilling the grid shows the new rank columns.
        updatelist()
        Beep()
    End Sub

    ''' <summary>
    ''' Returns slot 0 as [http] and slot 1 as [キーワード], with DBNull turned into ""; for a missing or
    ''' disabled id both stay Nothing.
    ''' </summary>
    Public Function getkeyword(ByVal id)
        Dim cmd As OleDbCommand
        Dim conn As New OleDbConnection
        Dim sdr As OleDbDataReader
        Dim dd(10)
        conn.ConnectionString = connectionstring
        conn.Open()
        cmd = conn.CreateCommand
        cmd.CommandText = "select [http],[キーワード] from list where id=" & id & " and [有効]=true"
        sdr = cmd.ExecuteReader()
        While sdr.Read()
            dd(0) = sdr(0)
            If dd(0) Is DBNull.Value Then dd(0) = ""
            dd(1) = sdr(1)
            If dd(1) Is DBNull.Value Then dd(1) = ""
        End While
        cmd.Dispose()
        conn.Close()
        Return dd
    End Function

    ''' <summary>
    ''' Keeps one connection open across all three browser fetches and writes each rank as soon as
    ''' it is known, in the order google, msn, yahoo; -1 is stored when the site was not found.
    ''' </summary>
    Private Sub updaterank(ByVal info As String())
        Dim cmd As OleDbCommand
        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionstring
        conn.Open()
        cmd = conn.CreateCommand
        Dim rank = getgooglerank(info(2), info(1))
        cmd.CommandText = "update list set google=" & rank & " where id=" & info(0)
        Dim sdr As OleDbDataReader = cmd.ExecuteReader()
        sdr.Close()
        cmd.Dispose()
        cmd = conn.CreateCommand
        rank = getmsnrank(info(2), info(1))
        cmd.CommandText = "update list set msn=" & rank & " where id=" & info(0)
        sdr = cmd.ExecuteReader()
        sdr.Close()
        cmd.Dispose()
        cmd = conn.CreateCommand
        rank = getyahoorank(info(2), info(1))
        cmd.CommandText = "update list set yahoo=" & rank & " where id=" & info(0)
        sdr = cmd.ExecuteReader()
        sdr.Close()
        cmd.Dispose()
        conn.Close()
        ' Called from the UI thread here, so Invoke runs setcomplete directly and MessageLabel
        ' shows the row id.
        Me.Invoke(New messageCallDelegate(AddressOf setcomplete), info(0))
    End Sub

    Private Sub BrowserView_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles BrowserView.DocumentCompleted
        ' Releases the wait loop in whichever get*rank method last navigated.
        pageloaded = True
    End Sub

    Private Sub AccessCountButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AccessCountButton.Click
        Dim enabled
        Dim info(2) As String
        Dim id, rowcount
        Dim wc As New Threading.WaitCallback(AddressOf updatecounter)
        updatetypes = 2
        MessageLabel2.Text = ""
        updatehttp = True
        AccessGroupBox.BackColor = Color.Brown
        ' Enabling the timer lets Timer1_Tick clear updatehttp once every queued counter job has
        ' finished.
        Timer1.Enabled = True
        rowcount = DataGridView1.RowCount
        If maxthread = False Then rowcount = 1
        For n As Object = 0 To rowcount - 1
            id = DataGridView1.Rows(n).Cells(0).Value
            enabled = DataGridView1.Rows(n).Cells(1).Value
            If enabled = True Then
                ' ReDim makes a new array for each row; arrays are passed by reference, so without
                ' it every queued job would see the values of the last row.
                ReDim info(2)
                info(1) = gethttpinfo(id)
                info(0) = id.ToString()
                ' Rows with an empty address are not queued.
                If info(1) <> "" Then ThreadPool.QueueUserWorkItem(wc, info)
            End If
        Next
        ' Runs right after queuing, before the workers finish, so counts written later appear only
        ' on the next refresh.
        updatelist()
        Beep()
    End Sub

    ''' <summary>
    ''' Runs on a pool worker: it fetches the counter reply from the row's site and stores the three
    ''' counts for the id in info(0).
    ''' </summary>
    Private Sub updatecounter(ByVal info As String())
        Dim cmd As OleDbCommand
        Dim conn As New OleDbConnection
        Dim counts, result
        Dim client As Object = New HttpCommandClient(info(1))
        Dim sdr As OleDbDataReader
        Try
            result = client.GetOne("/counter.php?job=all")
        Catch ex As System.Net.WebException
            ' An unreachable site or a missing counter keeps the stored counts, as another reply does.
            result = ""
        End Try
        ' The reply is expected as three comma-separated numbers; any other shape, an empty one
        ' included, leaves the row untouched.
        counts = result.split(",")
        If UBound(counts) = 2 Then
            conn.ConnectionString = connectionstring
            conn.Open()
            cmd = conn.CreateCommand
            ' The three ? are filled in the order the parameters are added: "120,30,12" stores 120
            ' in [累計], 30 in [前月] and 12 in [当月]. Val turns text that is not a number into 0.
            cmd.CommandText = "update list set [累計]=?,[前月]=?,[当月]=? where id=" + info(0)
            cmd.Parameters.AddWithValue("total", Val(counts(0)))
            cmd.Parameters.AddWithValue("lastmonth", Val(counts(1)))
            cmd.Parameters.AddWithValue("thismonth", Val(counts(2)))
            sdr = cmd.ExecuteReader()
            client = Nothing
            conn.Close()
            ' Reports the id through the UI thread in MessageLabel, only for rows that were
            ' updated.
            Me.Invoke(New messageCallDelegate(AddressOf setcomplete2), info(0))
        End If
    End Sub

    ''' <summary>
    ''' Returns the [http] value of an enabled row, or "" when the id is missing, disabled or the
    ''' field is null.
    ''' </summary>
    Public Function gethttpinfo(ByVal id)
        Dim cmd As OleDbCommand
        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionstring
        conn.Open()
        cmd = conn.CreateCommand
        cmd.CommandText = "select [http] from list where id=" & id & " and [有効]=true"
        Dim result
        Dim sdr As OleDbDataReader = cmd.ExecuteReader()
        result = ""
        While sdr.Read()
            result = sdr(0)
            If result Is DBNull.Value Then result = ""
        End While
        cmd.Dispose()
        conn.Close()
        Return result
    End Function

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        Dim select1 = ListBox1.SelectedItem
        ' "すべて" clears the filter; any other entry becomes the category value for updatelist.
        If select1 = "すべて" Then selectcategory = "" Else selectcategory = select1
        updatelist()

    End Sub

    Private Sub SelectAllButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllButton.Click
        Dim cmd As OleDbCommand
        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionstring
        conn.Open()
        cmd = conn.CreateCommand
        Dim sdr As OleDbDataReader
        Dim wherestr
        ' With a category selected only that category's rows are switched; with no filter every
        ' row in the table is.
        If selectcategory <> "" Then wherestr = " where [カテゴリ]=?" Else wherestr = ""
        cmd.CommandText = "update list set [有効]=true " & wherestr
        If selectcategory <> "" Then cmd.Parameters.AddWithValue("category", selectcategory)
        sdr = cmd.ExecuteReader()
        cmd.Dispose()
        conn.Close()
        updatelist()
    End Sub

    Private Sub DeselectAllButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeselectAllButton.Click
        Dim cmd As OleDbCommand
        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionstring
        conn.Open()
        cmd = conn.CreateCommand
        Dim sdr As OleDbDataReader
        Dim wherestr
        If selectcategory <> "" Then wherestr = " where [カテゴリ]=?" Else wherestr = ""
        ' Mirrors SelectAllButton_Click with the flag set to false.
        cmd.CommandText = "update list set [有効]=false " & wherestr
        If selectcategory <> "" Then cmd.Parameters.AddWithValue("category", selectcategory)
        sdr = cmd.ExecuteReader()
        cmd.Dispose()
        conn.Close()
        updatelist()
    End Sub

    ''' <summary>
    ''' W(0) is the id and W(1) to W(9) fill the nine ? in the column order of the SET list; ""
    ''' &amp; W(n) turns Nothing into an empty string.
    ''' </summary>
    Public Sub updateserverinfo(ByVal W)
        Dim conn As New OleDbConnection
        Dim cmd As OleDbCommand
        Dim sdr As OleDbDataReader
        conn.ConnectionString = connectionstring
        conn.Open() '//------ 処理 ------ //
        cmd = conn.CreateCommand
        seldbSQL = "update list set [カテゴリ]=?,[サーバ名]=?,[http]=?,[ftp]=?,[ユーザID]=?,[パスワード]=?,[サーバルート]=?,[ローカルディレクトリ]=?,[キーワード]=?  where id=" & W(0)
        For n As Integer = 1 To 9
            ' Parameters are added before the command text is set; OleDb only matches them by
            ' position when the command runs.
            cmd.Parameters.AddWithValue("p" + Trim(Str(n)), "" & W(n))
        Next
        cmd.CommandText = seldbSQL
        sdr = cmd.ExecuteReader()
        cmd.Dispose()
        conn.Close()
    End Sub
    Public Sub deleteserverinfo(ByVal id)

        Dim conn As New OleDbConnection
        Dim cmd As OleDbCommand
        Dim sdr As OleDbDataReader
        conn.ConnectionString = connectionstring

        conn.Open() '//------ 処理 ------ //
        cmd = conn.CreateCommand
        ' Deletes by id and then refreshes the grid, so the row disappears at once.
        seldbSQL = "delete from list where id=" & id
        cmd.CommandText = seldbSQL

        sdr = cmd.ExecuteReader()
        cmd.Dispose()
        conn.Close()
        updatelist()
    End Sub

    Private Sub DataGridView1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.DoubleClick
        Dim row As DataGridViewRow
        Dim selectid = 0
        Dim conn As New OleDbConnection

        ' Every pass reads the first selected cell, which under full-row selection is the row's id
        ' column; with nothing selected, selectid stays 0 and the query finds no row.
        For Each row In Me.DataGridView1.SelectedRows
            selectid = DataGridView1.SelectedCells.Item(0).Value
        Next
        ' Laid out like the W array of updateserverinfo: slot 0 the id, slots 1 to 9 the fields in
        ' the select order.
        Dim fields(20)
        fields(0) = selectid

        conn.ConnectionString = connectionstring
        Dim cmd As OleDbCommand
        Dim sdr As OleDbDataReader
        conn.Open()
        cmd = conn.CreateCommand()
        cmd.CommandText = "select [カテゴリ],[サーバ名],[http],[ftp],[ユーザID],[パスワード],[サーバルート],[ローカルディレクトリ],[キーワード] from list where id=" & selectid

        sdr = cmd.ExecuteReader()

        Dim c As Integer = sdr.FieldCount
        While sdr.Read
            For n As Object = 0 To c - 1
                fields(n + 1) = sdr.Item(n)
                If fields(n + 1) Is DBNull.Value Then fields(n + 1) = ""
            Next
        End While
        cmd.Dispose()
        conn.Close()
        ' The values are handed over before Show, so the form opens filled in.
        My.Forms.ServerEditForm.setserverinfo(fields)
        My.Forms.ServerEditForm.Show()
    End Sub


    Private Sub NewServerButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewServerButton.Click
        Dim conn As New OleDbConnection
        Dim cmd As OleDbCommand
        Dim c As Integer
        Dim sdr As OleDbDataReader
        Dim dd(10)
        conn.ConnectionString = connectionstring
        conn.Open() '
        cmd = conn.CreateCommand()
        ' Inserts a placeholder row whose category and name are then used to find it again, since
        ' the new id is not returned.
        cmd.CommandText = "insert into list ([カテゴリ],[サーバ名]) values('変更してください','変更してください')"
        sdr = cmd.ExecuteReader()
        sdr.Close()

        cmd.CommandText = "select id,[カテゴリ],[サーバ名],[http],[ftp],[ユーザID],[パスワード],[サーバルート],[ローカルディレクトリ],[キーワード] from list where [カテゴリ]='変更してください' and [サーバ名]='変更してください' "
        sdr = cmd.ExecuteReader()
        '
        c = sdr.FieldCount
        ' If several placeholder rows exist, each Read overwrites dd, so the last row returned is
        ' the one edited.
        While sdr.Read
            For n As Object = 0 To c - 1
                dd(n) = sdr.Item(n)
                If dd(n) Is DBNull.Value Then dd(n) = ""
            Next
        End While
        cmd.Dispose()
        conn.Close()

        ' dd has the same layout as fields in the double-click handler: slot 0 the id, then the
        ' nine editable fields.
        My.Forms.ServerEditForm.setserverinfo(dd)
        My.Forms.ServerEditForm.Show()
        ' Refreshes the grid so the placeholder row shows.
        updatelist()

    End Sub

    Private Sub UploadGroupBox_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UploadGroupBox.Enter

    End Sub

    Private Sub GoogleButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoogleButton.Click
        ' The three submit buttons only load a registration page into SubmitForm's browser and
        ' show that form.
        My.Forms.SubmitForm.SubmitBrowser.Navigate("http://www.google.co.jp/addurl/?hl=ja&continue=/addurl")
        My.Forms.SubmitForm.Show()
    End Sub

    Private Sub YahooButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YahooButton.Click
        My.Forms.SubmitForm.SubmitBrowser.Navigate("http://submit.search.yahoo.co.jp/add/request")
        My.Forms.SubmitForm.Show()
    End Sub

    Private Sub MsnButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MsnButton.Click
        My.Forms.SubmitForm.SubmitBrowser.Navigate("http://www.bing.com/docs/submit.aspx")
        My.Forms.SubmitForm.Show()
    End Sub

    Private Sub NewReplaceButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewReplaceButton.Click
        Dim filename = ReplaceNameTextBox.Text + ".txt"
        ' An empty name gives ".txt" and nothing is opened.
        If filename = ".txt" Then Exit Sub
        filename = AppPaths.GetAppDirectory() + "\replace\" & filename
        ' Shell does not wait (Wait is False), so the list is refreshed right away and a file not
        ' yet saved in notepad does not show in it.
        Shell("notepad " & filename, AppWinStyle.NormalFocus, False)
        System.Threading.Thread.Sleep(10)
        sethtmlreplacelist()

    End Sub

    Private Sub ReplaceListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceListBox.SelectedIndexChanged
        Dim selecttext = ReplaceListBox.SelectedItem
        ' Opens the selected file in notepad; an empty selection opens nothing.
        If selecttext <> "" Then
            Shell("notepad " & selecttext, AppWinStyle.NormalFocus, False)
        End If

    End Sub

    Private Sub OpenGoogle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Loads a search page into BrowserView; the handler has no Handles clause.
        BrowserView.Navigate("www.google.co.jp")

    End Sub

    Private Sub MenuBar_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MenuBar.ItemClicked

    End Sub

    Private Sub FfftpImportMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FfftpImportMenuItem.Click
        ' ShowDialog blocks until ToolsForm closes, so the refresh picks up whatever it changed.
        My.Forms.ToolsForm.ShowDialog()
        updatelist()
    End Sub

    ''' <summary>
    ''' Opens the help PDF with the default handler for the file type and blocks the UI thread until
    ''' that process exits.
    ''' </summary>
    Public Sub pdfopen()
        Dim pl As New ProcessStartInfo()
        Dim Process1 As New Process()
        Dim path As String = System.Windows.Forms.Application.StartupPath + "\" + "うるとらftp.pdf"

        Try

            With pl
                .FileName = path
                .CreateNoWindow = False
                .WindowStyle = ProcessWindowStyle.Normal
            End With

            'パラメータを渡す
            Process1.StartInfo = pl
            '起動
            If Process1.Start() = True Then
                'プロセスの終了まで待機する
                Process1.WaitForExit()
            Else
                ' Start returns False when no new process was started, for example when an already
                ' running viewer takes the file, and that case is also reported as a failure.
                MessageBox.Show("起動に失敗しました。", _
                    "エラー", MessageBoxButtons.OK)
            End If
        Catch ex As InvalidOperationException
            ' Raised when the start information cannot be used to start a process.
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK)
        Catch ex As System.ComponentModel.Win32Exception
            ' No viewer could be started for the file.
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK)

        End Try

    End Sub

    Private Sub PdfHelpMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PdfHelpMenuItem.Click
        pdfopen()
    End Sub

    Private Sub CsvImportMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CsvImportMenuItem.Click
        Dim dlgname
        Dim dlg As New System.Windows.Forms.OpenFileDialog

        '初期表示するディレクトリを指定する
        dlg.InitialDirectory = _
          Environment.GetFolderPath( _
          Environment.SpecialFolder.Personal)

        'ファイルのフィルタを指定する
        dlg.Filter = _
          "INIファイル(*.csv)|*.csv"

        'デフォルトで表示されるフィルタのインデックスを指定する
        dlg.FilterIndex = 2

        'ダイアログのタイトル
        dlg.Title = _
          "開くファイルを選択してください"

        ' Restores the current directory after the dialog closes; the relative database and script
        ' paths depend on it.
        dlg.RestoreDirectory = True

        '存在しないファイルが指定された時、エラー表示する
        dlg.CheckFileExists = True

        '存在しないパスが指定された時、エラー表示する
        dlg.CheckPathExists = True

        'ダイアログを表示する
        If dlg.ShowDialog() = _
          Windows.Forms.DialogResult.OK Then

            '選択された1つのファイル名を取得
            dlgname = dlg.FileName

            ' Only a chosen file is imported; Cancel does nothing.
            readcsv(dlgname)
        End If

    End Sub

    ''' <summary>
    ''' Imports each CSV line as a new row; a line must split into exactly nine fields in the order
    ''' [カテゴリ], [サーバ名], [http], [ftp], [ユーザID], [パスワード], [サーバルート], [ローカルディレクトリ], [キーワード].
    ''' </summary>
    Public Sub readcsv(ByVal csv As String)
        'Ｆ：ファイルの入力
        Dim sqlcmd As OleDbCommand
        Dim conn2 As New OleDbConnection
        ' Builds the same string as main_Load before opening a connection.
        connectionstring = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + dbfilename + ";"
        connectionstring += "User ID=" + strDBUser + ";"
        connectionstring += "Jet OLEDB:Database Password=" + strDBPass
        conn2.ConnectionString = connectionstring
        conn2.Open() '//------ 処理 ------ //
        'Ｆ：読み込んでリストに追加して行く
        Dim reader As New StreamReader(csv)
        'Ｆ：データ有り
        Dim dd
        While reader.Peek() > -1 'DB取込
            'Ｆ：CSV読み込み
            Dim strReadLine As String = reader.ReadLine
            ' A plain split on commas, so a value containing a comma adds a field and fails the
            ' count check below.
            dd = strReadLine.Split(",")
            '８項目異常
            If Not UBound(dd) = 8 Then
                ' Stops at the first bad line; the lines inserted before it stay in the database.
                MsgBox("CSV file read error: " + strReadLine)
                reader.Close()
                conn2.Close()
                Exit Sub
            End If
            sqlcmd = conn2.CreateCommand
            Dim sqlstring = "insert into  list ([カテゴリ],[サーバ名],[http],[ftp],[ユーザID],[パスワード],[サーバルート],[ローカルディレクトリ],[キーワード]) values(?,?,?,?,?,?,?,?,?)"
            For n As Integer = 0 To 8
                ' p0 to p8 fill the nine ? in the column order of the insert.
                sqlcmd.Parameters.AddWithValue("p" + Trim(Str(n)), dd(n))
            Next
            'Ｃ：DBに追加
            sqlcmd.CommandText = sqlstring
            Dim sdr As OleDbDataReader = sqlcmd.ExecuteReader() 'データ--
            sdr.Close()  '←忘れずに
            sqlcmd.Dispose()
        End While
        'Ｃ：ファイルクローズ
        reader.Close()
        conn2.Close()
        ' Shows the imported rows; ListBox1 is not refilled here, so new categories appear only
        ' when setcategory runs again.
        updatelist()
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub ExplorerMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExplorerMenuItem.Click
        Try
            ' Opens the application's startup folder in the shell.
            Process.Start(Application.StartupPath)
        Catch ex As System.ComponentModel.Win32Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK)
        End Try

    End Sub
End Class
End Namespace
