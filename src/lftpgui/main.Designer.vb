Namespace lftpgui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class main
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.ServerDataSetBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ServerData = New lftpgui.serverDataSet
        Me.SendDataBtn = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.NewServerButton = New System.Windows.Forms.Button
        Me.UploadGroupBox = New System.Windows.Forms.GroupBox
        Me.NewOnlyRadioButton = New System.Windows.Forms.RadioButton
        Me.AllRadioButton = New System.Windows.Forms.RadioButton
        Me.ContentCheckBox = New System.Windows.Forms.CheckBox
        Me.MessageLabel = New System.Windows.Forms.Label
        Me.CopyHtmlCheckBox = New System.Windows.Forms.CheckBox
        Me.CounterCheckBox = New System.Windows.Forms.CheckBox
        Me.AccessGroupBox = New System.Windows.Forms.GroupBox
        Me.MessageLabel2 = New System.Windows.Forms.Label
        Me.RankUpdateButton = New System.Windows.Forms.Button
        Me.AccessCountButton = New System.Windows.Forms.Button
        Me.GoogleButton = New System.Windows.Forms.Button
        Me.SiteGroupBox = New System.Windows.Forms.GroupBox
        Me.MsnButton = New System.Windows.Forms.Button
        Me.YahooButton = New System.Windows.Forms.Button
        Me.ExitButton = New System.Windows.Forms.Button
        Me.MenuBar = New System.Windows.Forms.MenuStrip
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SettingsMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PropertiesMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolsMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CsvImportMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FfftpImportMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExplorerMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PdfHelpMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BrowserView = New System.Windows.Forms.WebBrowser
        Me.ServerSelectGroupBox = New System.Windows.Forms.GroupBox
        Me.DeselectAllButton = New System.Windows.Forms.Button
        Me.SelectAllButton = New System.Windows.Forms.Button
        Me.HtmlEditGroupBox = New System.Windows.Forms.GroupBox
        Me.ReplaceNameTextBox = New System.Windows.Forms.TextBox
        Me.NewReplaceButton = New System.Windows.Forms.Button
        Me.ReplaceListBox = New System.Windows.Forms.ListBox
        Me.CategoryLabel = New System.Windows.Forms.Label
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ServerDataSetBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ServerData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.UploadGroupBox.SuspendLayout()
        Me.AccessGroupBox.SuspendLayout()
        Me.SiteGroupBox.SuspendLayout()
        Me.MenuBar.SuspendLayout()
        Me.ServerSelectGroupBox.SuspendLayout()
        Me.HtmlEditGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(169, 27)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(821, 412)
        Me.DataGridView1.TabIndex = 0
        '
        'ServerDataSetBindingSource
        '
        Me.ServerDataSetBindingSource.DataSource = Me.ServerData
        Me.ServerDataSetBindingSource.Position = 0
        '
        'ServerData
        '
        Me.ServerData.DataSetName = "serverDataSet"
        Me.ServerData.SchemaSerializationMode = System.Data.SchemaSerializationMode.ExcludeSchema
        '
        'SendDataBtn
        '
        Me.SendDataBtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SendDataBtn.Location = New System.Drawing.Point(12, 18)
        Me.SendDataBtn.Name = "senddatabtn"
        Me.SendDataBtn.Size = New System.Drawing.Size(131, 23)
        Me.SendDataBtn.TabIndex = 2
        Me.SendDataBtn.Text = "コンテンツアップロード"
        Me.SendDataBtn.UseVisualStyleBackColor = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ProgressBar1.Location = New System.Drawing.Point(8, 207)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(149, 10)
        Me.ProgressBar1.TabIndex = 4
        '
        'Timer1
        '
        Me.Timer1.Enabled = False
        Me.Timer1.Interval = 1000
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(13, 49)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(150, 244)
        Me.ListBox1.TabIndex = 5
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.NewServerButton)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 444)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(149, 281)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "サーバ情報"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(22, 192)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 64)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "左のリストをダブルクリックするとサーバ情報を意編集せきます"
        '
        'NewServerButton
        '
        Me.NewServerButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NewServerButton.Location = New System.Drawing.Point(13, 18)
        Me.NewServerButton.Name = "Button2"
        Me.NewServerButton.Size = New System.Drawing.Size(102, 23)
        Me.NewServerButton.TabIndex = 3
        Me.NewServerButton.Text = "新規"
        Me.NewServerButton.UseVisualStyleBackColor = False
        '
        'UploadGroupBox
        '
        Me.UploadGroupBox.Controls.Add(Me.NewOnlyRadioButton)
        Me.UploadGroupBox.Controls.Add(Me.AllRadioButton)
        Me.UploadGroupBox.Controls.Add(Me.ContentCheckBox)
        Me.UploadGroupBox.Controls.Add(Me.MessageLabel)
        Me.UploadGroupBox.Controls.Add(Me.CopyHtmlCheckBox)
        Me.UploadGroupBox.Controls.Add(Me.CounterCheckBox)
        Me.UploadGroupBox.Controls.Add(Me.SendDataBtn)
        Me.UploadGroupBox.Controls.Add(Me.ProgressBar1)
        Me.UploadGroupBox.Location = New System.Drawing.Point(181, 444)
        Me.UploadGroupBox.Name = "GroupBox2"
        Me.UploadGroupBox.Size = New System.Drawing.Size(163, 281)
        Me.UploadGroupBox.TabIndex = 7
        Me.UploadGroupBox.TabStop = False
        Me.UploadGroupBox.Text = "アップロード"
        '
        'NewOnlyRadioButton
        '
        Me.NewOnlyRadioButton.AutoSize = True
        Me.NewOnlyRadioButton.Checked = True
        Me.NewOnlyRadioButton.Location = New System.Drawing.Point(23, 102)
        Me.NewOnlyRadioButton.Name = "RadioButton2"
        Me.NewOnlyRadioButton.Size = New System.Drawing.Size(68, 16)
        Me.NewOnlyRadioButton.TabIndex = 10
        Me.NewOnlyRadioButton.TabStop = True
        Me.NewOnlyRadioButton.Text = "新規のみ"
        Me.NewOnlyRadioButton.UseVisualStyleBackColor = True
        '
        'AllRadioButton
        '
        Me.AllRadioButton.AutoSize = True
        Me.AllRadioButton.Location = New System.Drawing.Point(23, 80)
        Me.AllRadioButton.Name = "RadioButton1"
        Me.AllRadioButton.Size = New System.Drawing.Size(52, 16)
        Me.AllRadioButton.TabIndex = 9
        Me.AllRadioButton.TabStop = True
        Me.AllRadioButton.Text = "すべて"
        Me.AllRadioButton.UseVisualStyleBackColor = True
        '
        'ContentCheckBox
        '
        Me.ContentCheckBox.AccessibleName = "newcheckbox"
        Me.ContentCheckBox.AutoSize = True
        Me.ContentCheckBox.Checked = True
        Me.ContentCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ContentCheckBox.Location = New System.Drawing.Point(12, 55)
        Me.ContentCheckBox.Name = "htmlCheckBox1"
        Me.ContentCheckBox.Size = New System.Drawing.Size(68, 16)
        Me.ContentCheckBox.TabIndex = 8
        Me.ContentCheckBox.Text = "コンテンツ"
        Me.ContentCheckBox.UseVisualStyleBackColor = True
        '
        'MessageLabel
        '
        Me.MessageLabel.AutoSize = True
        Me.MessageLabel.Location = New System.Drawing.Point(10, 255)
        Me.MessageLabel.Name = "msglbl"
        Me.MessageLabel.Size = New System.Drawing.Size(0, 12)
        Me.MessageLabel.TabIndex = 7
        '
        'CopyHtmlCheckBox
        '
        Me.CopyHtmlCheckBox.AutoSize = True
        Me.CopyHtmlCheckBox.Location = New System.Drawing.Point(10, 185)
        Me.CopyHtmlCheckBox.Name = "copyhtmlconvCheckBox1"
        Me.CopyHtmlCheckBox.Size = New System.Drawing.Size(105, 16)
        Me.CopyHtmlCheckBox.TabIndex = 6
        Me.CopyHtmlCheckBox.Text = "コピーHTML変換"
        Me.CopyHtmlCheckBox.UseVisualStyleBackColor = True
        '
        'CounterCheckBox
        '
        Me.CounterCheckBox.AutoSize = True
        Me.CounterCheckBox.Location = New System.Drawing.Point(10, 163)
        Me.CounterCheckBox.Name = "countercheckbpx"
        Me.CounterCheckBox.Size = New System.Drawing.Size(144, 16)
        Me.CounterCheckBox.TabIndex = 5
        Me.CounterCheckBox.Text = "コピーアクセスカウンタPHP"
        Me.CounterCheckBox.UseVisualStyleBackColor = True
        '
        'AccessGroupBox
        '
        Me.AccessGroupBox.Controls.Add(Me.MessageLabel2)
        Me.AccessGroupBox.Controls.Add(Me.RankUpdateButton)
        Me.AccessGroupBox.Controls.Add(Me.AccessCountButton)
        Me.AccessGroupBox.Location = New System.Drawing.Point(543, 445)
        Me.AccessGroupBox.Name = "GroupBox3"
        Me.AccessGroupBox.Size = New System.Drawing.Size(150, 280)
        Me.AccessGroupBox.TabIndex = 8
        Me.AccessGroupBox.TabStop = False
        Me.AccessGroupBox.Text = "アクセス情報"
        '
        'MessageLabel2
        '
        Me.MessageLabel2.AutoSize = True
        Me.MessageLabel2.Location = New System.Drawing.Point(12, 254)
        Me.MessageLabel2.Name = "msglbl2"
        Me.MessageLabel2.Size = New System.Drawing.Size(0, 12)
        Me.MessageLabel2.TabIndex = 5
        '
        'RankUpdateButton
        '
        Me.RankUpdateButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RankUpdateButton.Location = New System.Drawing.Point(18, 47)
        Me.RankUpdateButton.Name = "Button8"
        Me.RankUpdateButton.Size = New System.Drawing.Size(113, 23)
        Me.RankUpdateButton.TabIndex = 4
        Me.RankUpdateButton.Text = "順位更新"
        Me.RankUpdateButton.UseVisualStyleBackColor = False
        '
        'AccessCountButton
        '
        Me.AccessCountButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AccessCountButton.Location = New System.Drawing.Point(18, 18)
        Me.AccessCountButton.Name = "Button3"
        Me.AccessCountButton.Size = New System.Drawing.Size(113, 23)
        Me.AccessCountButton.TabIndex = 3
        Me.AccessCountButton.Text = "アクセスカウント更新"
        Me.AccessCountButton.UseVisualStyleBackColor = False
        '
        'GoogleButton
        '
        Me.GoogleButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GoogleButton.Location = New System.Drawing.Point(26, 18)
        Me.GoogleButton.Name = "Button4"
        Me.GoogleButton.Size = New System.Drawing.Size(113, 23)
        Me.GoogleButton.TabIndex = 4
        Me.GoogleButton.Text = "google"
        Me.GoogleButton.UseVisualStyleBackColor = False
        '
        'SiteGroupBox
        '
        Me.SiteGroupBox.Controls.Add(Me.MsnButton)
        Me.SiteGroupBox.Controls.Add(Me.YahooButton)
        Me.SiteGroupBox.Controls.Add(Me.GoogleButton)
        Me.SiteGroupBox.Location = New System.Drawing.Point(699, 445)
        Me.SiteGroupBox.Name = "GroupBox4"
        Me.SiteGroupBox.Size = New System.Drawing.Size(158, 280)
        Me.SiteGroupBox.TabIndex = 9
        Me.SiteGroupBox.TabStop = False
        Me.SiteGroupBox.Text = "サイト登録"
        '
        'MsnButton
        '
        Me.MsnButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MsnButton.Location = New System.Drawing.Point(26, 76)
        Me.MsnButton.Name = "Button6"
        Me.MsnButton.Size = New System.Drawing.Size(113, 23)
        Me.MsnButton.TabIndex = 6
        Me.MsnButton.Text = "msn"
        Me.MsnButton.UseVisualStyleBackColor = False
        '
        'YahooButton
        '
        Me.YahooButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.YahooButton.Location = New System.Drawing.Point(26, 47)
        Me.YahooButton.Name = "Button5"
        Me.YahooButton.Size = New System.Drawing.Size(113, 23)
        Me.YahooButton.TabIndex = 5
        Me.YahooButton.Text = "yahoo"
        Me.YahooButton.UseVisualStyleBackColor = False
        '
        'ExitButton
        '
        Me.ExitButton.Location = New System.Drawing.Point(890, 686)
        Me.ExitButton.Name = "Button7"
        Me.ExitButton.Size = New System.Drawing.Size(98, 32)
        Me.ExitButton.TabIndex = 10
        Me.ExitButton.Text = "終了"
        Me.ExitButton.UseVisualStyleBackColor = True
        '
        'MenuBar
        '
        Me.MenuBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem, Me.SettingsMenuItem, Me.ToolsMenuItem, Me.HelpMenuItem})
        Me.MenuBar.Location = New System.Drawing.Point(0, 0)
        Me.MenuBar.Name = "MenuStrip1"
        Me.MenuBar.Size = New System.Drawing.Size(1016, 24)
        Me.MenuBar.TabIndex = 11
        Me.MenuBar.Text = "MenuStrip1"
        '
        'FileMenuItem
        '
        Me.FileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitMenuItem})
        Me.FileMenuItem.Name = "ファイルToolStripMenuItem"
        Me.FileMenuItem.Size = New System.Drawing.Size(51, 20)
        Me.FileMenuItem.Text = "ファイル"
        '
        'ExitMenuItem
        '
        Me.ExitMenuItem.Name = "終了ToolStripMenuItem"
        Me.ExitMenuItem.Size = New System.Drawing.Size(94, 22)
        Me.ExitMenuItem.Text = "終了"
        '
        'SettingsMenuItem
        '
        Me.SettingsMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PropertiesMenuItem})
        Me.SettingsMenuItem.Name = "設定ToolStripMenuItem"
        Me.SettingsMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.SettingsMenuItem.Text = "設定"
        '
        'PropertiesMenuItem
        '
        Me.PropertiesMenuItem.Name = "プロパティToolStripMenuItem"
        Me.PropertiesMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.PropertiesMenuItem.Text = "プロパティ"
        '
        'ToolsMenuItem
        '
        Me.ToolsMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CsvImportMenuItem, Me.FfftpImportMenuItem, Me.ExplorerMenuItem})
        Me.ToolsMenuItem.Name = "編集ToolStripMenuItem"
        Me.ToolsMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.ToolsMenuItem.Text = "ツール"
        '
        'CsvImportMenuItem
        '
        Me.CsvImportMenuItem.Name = "サーバ一括入力ToolStripMenuItem"
        Me.CsvImportMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.CsvImportMenuItem.Text = "CSVサーバ一括入力"
        '
        'FfftpImportMenuItem
        '
        Me.FfftpImportMenuItem.Name = "FFFTPインポートToolStripMenuItem"
        Me.FfftpImportMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.FfftpImportMenuItem.Text = "FFFTPインポート"
        '
        'ExplorerMenuItem
        '
        Me.ExplorerMenuItem.Name = "エクスプローラ起動ToolStripMenuItem"
        Me.ExplorerMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.ExplorerMenuItem.Text = "エクスプローラ起動"
        '
        'HelpMenuItem
        '
        Me.HelpMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PdfHelpMenuItem})
        Me.HelpMenuItem.Name = "ヘルプToolStripMenuItem"
        Me.HelpMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.HelpMenuItem.Text = "ヘルプ"
        '
        'PdfHelpMenuItem
        '
        Me.PdfHelpMenuItem.Name = "PDFヘルプToolStripMenuItem"
        Me.PdfHelpMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.PdfHelpMenuItem.Text = "PDFヘルプ"
        '
        'BrowserView
        '
        Me.BrowserView.Location = New System.Drawing.Point(867, 445)
        Me.BrowserView.MinimumSize = New System.Drawing.Size(20, 20)
        Me.BrowserView.Name = "WebBrowser1"
        Me.BrowserView.Size = New System.Drawing.Size(123, 216)
        Me.BrowserView.TabIndex = 12
        Me.BrowserView.Visible = False
        '
        'ServerSelectGroupBox
        '
        Me.ServerSelectGroupBox.Controls.Add(Me.DeselectAllButton)
        Me.ServerSelectGroupBox.Controls.Add(Me.SelectAllButton)
        Me.ServerSelectGroupBox.Location = New System.Drawing.Point(12, 299)
        Me.ServerSelectGroupBox.Name = "GroupBox5"
        Me.ServerSelectGroupBox.Size = New System.Drawing.Size(149, 139)
        Me.ServerSelectGroupBox.TabIndex = 13
        Me.ServerSelectGroupBox.TabStop = False
        Me.ServerSelectGroupBox.Text = "サーバ選択"
        '
        'DeselectAllButton
        '
        Me.DeselectAllButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DeselectAllButton.Location = New System.Drawing.Point(15, 77)
        Me.DeselectAllButton.Name = "Button10"
        Me.DeselectAllButton.Size = New System.Drawing.Size(102, 23)
        Me.DeselectAllButton.TabIndex = 5
        Me.DeselectAllButton.Text = "すべて解除"
        Me.DeselectAllButton.UseVisualStyleBackColor = False
        '
        'SelectAllButton
        '
        Me.SelectAllButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SelectAllButton.Location = New System.Drawing.Point(15, 37)
        Me.SelectAllButton.Name = "Button9"
        Me.SelectAllButton.Size = New System.Drawing.Size(102, 23)
        Me.SelectAllButton.TabIndex = 4
        Me.SelectAllButton.Text = "すべて選択"
        Me.SelectAllButton.UseVisualStyleBackColor = False
        '
        'HtmlEditGroupBox
        '
        Me.HtmlEditGroupBox.Controls.Add(Me.ReplaceNameTextBox)
        Me.HtmlEditGroupBox.Controls.Add(Me.NewReplaceButton)
        Me.HtmlEditGroupBox.Controls.Add(Me.ReplaceListBox)
        Me.HtmlEditGroupBox.Location = New System.Drawing.Point(357, 444)
        Me.HtmlEditGroupBox.Name = "GroupBox6"
        Me.HtmlEditGroupBox.Size = New System.Drawing.Size(173, 281)
        Me.HtmlEditGroupBox.TabIndex = 14
        Me.HtmlEditGroupBox.TabStop = False
        Me.HtmlEditGroupBox.Text = "HTML変換編集"
        '
        'ReplaceNameTextBox
        '
        Me.ReplaceNameTextBox.Location = New System.Drawing.Point(28, 44)
        Me.ReplaceNameTextBox.Name = "TextBox1"
        Me.ReplaceNameTextBox.Size = New System.Drawing.Size(110, 19)
        Me.ReplaceNameTextBox.TabIndex = 5
        '
        'NewReplaceButton
        '
        Me.NewReplaceButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NewReplaceButton.Location = New System.Drawing.Point(28, 18)
        Me.NewReplaceButton.Name = "Button1"
        Me.NewReplaceButton.Size = New System.Drawing.Size(113, 23)
        Me.NewReplaceButton.TabIndex = 4
        Me.NewReplaceButton.Text = "新規"
        Me.NewReplaceButton.UseVisualStyleBackColor = False
        '
        'ReplaceListBox
        '
        Me.ReplaceListBox.FormattingEnabled = True
        Me.ReplaceListBox.ItemHeight = 12
        Me.ReplaceListBox.Location = New System.Drawing.Point(18, 88)
        Me.ReplaceListBox.Name = "ListBox2"
        Me.ReplaceListBox.Size = New System.Drawing.Size(134, 184)
        Me.ReplaceListBox.TabIndex = 0
        '
        'CategoryLabel
        '
        Me.CategoryLabel.AutoSize = True
        Me.CategoryLabel.Location = New System.Drawing.Point(64, 34)
        Me.CategoryLabel.Name = "Label2"
        Me.CategoryLabel.Size = New System.Drawing.Size(39, 12)
        Me.CategoryLabel.TabIndex = 15
        Me.CategoryLabel.Text = "カテゴリ"
        '
        'main
        '
        Me.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuPopup
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.Controls.Add(Me.CategoryLabel)
        Me.Controls.Add(Me.HtmlEditGroupBox)
        Me.Controls.Add(Me.ServerSelectGroupBox)
        Me.Controls.Add(Me.BrowserView)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.SiteGroupBox)
        Me.Controls.Add(Me.AccessGroupBox)
        Me.Controls.Add(Me.UploadGroupBox)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.MenuBar)
        Me.MainMenuStrip = Me.MenuBar
        Me.Name = "main"
        Me.Text = "V1.1 うるとらFTP　マルチサイト統合管理"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ServerDataSetBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ServerData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.UploadGroupBox.ResumeLayout(False)
        Me.UploadGroupBox.PerformLayout()
        Me.AccessGroupBox.ResumeLayout(False)
        Me.AccessGroupBox.PerformLayout()
        Me.SiteGroupBox.ResumeLayout(False)
        Me.MenuBar.ResumeLayout(False)
        Me.MenuBar.PerformLayout()
        Me.ServerSelectGroupBox.ResumeLayout(False)
        Me.HtmlEditGroupBox.ResumeLayout(False)
        Me.HtmlEditGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ServerDataSetBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ServerData As lftpgui.serverDataSet
    Friend WithEvents SendDataBtn As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents NewServerButton As System.Windows.Forms.Button
    Friend WithEvents UploadGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents AccessGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents AccessCountButton As System.Windows.Forms.Button
    Friend WithEvents GoogleButton As System.Windows.Forms.Button
    Friend WithEvents SiteGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents MsnButton As System.Windows.Forms.Button
    Friend WithEvents YahooButton As System.Windows.Forms.Button
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents RankUpdateButton As System.Windows.Forms.Button
    Friend WithEvents MenuBar As System.Windows.Forms.MenuStrip
    Friend WithEvents FileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CsvImportMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PropertiesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BrowserView As System.Windows.Forms.WebBrowser
    Friend WithEvents CounterCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ServerSelectGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents DeselectAllButton As System.Windows.Forms.Button
    Friend WithEvents SelectAllButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CopyHtmlCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents HtmlEditGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ReplaceNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NewReplaceButton As System.Windows.Forms.Button
    Friend WithEvents ReplaceListBox As System.Windows.Forms.ListBox
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents MessageLabel2 As System.Windows.Forms.Label
    Friend WithEvents CategoryLabel As System.Windows.Forms.Label
    Friend WithEvents FfftpImportMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PdfHelpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AllRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ContentCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents NewOnlyRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ExplorerMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
