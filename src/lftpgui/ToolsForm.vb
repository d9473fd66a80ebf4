Imports System.Data.OleDb

Namespace lftpgui
Public Class ToolsForm

    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        Dim dlg As New System.Windows.Forms.OpenFileDialog
        dlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        dlg.Filter = "INIファイル(*.ini)|*.ini"
        dlg.Title = "開くファイルを選択してください"
        dlg.RestoreDirectory = True
        dlg.CheckFileExists = True
        dlg.CheckPathExists = True
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            IniPathTextBox.Text = dlg.FileName
        End If
    End Sub

    ''' <summary>
    ''' Adds each host of the FFFTP ini file to list under the category FFFTP. The password stays
    ''' empty: FFFTP keeps it encoded, and the user types it in the edit form.
    ''' </summary>
    Private Sub ImportButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportButton.Click
        If Not IO.File.Exists(IniPathTextBox.Text) Then
            MsgBox("ファイルが見つかりません: " + IniPathTextBox.Text)
            Exit Sub
        End If
        Dim ini As New cini(IniPathTextBox.Text)
        ' Each read passes a default: Mono cannot marshal a Nothing string to the ini function.
        Dim hostcount As Integer = Val(ini.GetIniString("FFFTP\Options", "SetNum", "0"))
        Dim conn As New OleDbConnection
        conn.ConnectionString = App.AppSettings.Default.ServerConnectionString
        conn.Open()
        For n As Integer = 0 To hostcount - 1
            Dim section = "FFFTP\Options\Host" & n
            Dim cmd As OleDbCommand = conn.CreateCommand
            cmd.CommandText = "insert into list ([カテゴリ],[サーバ名],[ftp],[ユーザID],[パスワード],[サーバルート],[ローカルディレクトリ]) values('FFFTP',?,?,?,'',?,?)"
            cmd.Parameters.AddWithValue("name", ini.GetIniString(section, "HostName", ""))
            cmd.Parameters.AddWithValue("ftp", ini.GetIniString(section, "HostAdrs", ""))
            cmd.Parameters.AddWithValue("user", ini.GetIniString(section, "UserName", ""))
            cmd.Parameters.AddWithValue("root", ini.GetIniString(section, "RemoteDir", ""))
            cmd.Parameters.AddWithValue("local", ini.GetIniString(section, "LocalDir", ""))
            cmd.ExecuteReader().Close()
            cmd.Dispose()
        Next
        conn.Close()
        MsgBox(hostcount & "件のサーバを追加しました")
        Me.Close()
    End Sub
End Class
End Namespace
