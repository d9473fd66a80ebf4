Namespace lftpgui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ServerEditForm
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
        Me.CategoryLabel = New System.Windows.Forms.Label
        Me.CategoryTextBox = New System.Windows.Forms.TextBox
        Me.ServerNameLabel = New System.Windows.Forms.Label
        Me.ServerNameTextBox = New System.Windows.Forms.TextBox
        Me.HttpLabel = New System.Windows.Forms.Label
        Me.HttpTextBox = New System.Windows.Forms.TextBox
        Me.FtpLabel = New System.Windows.Forms.Label
        Me.FtpTextBox = New System.Windows.Forms.TextBox
        Me.UserIdLabel = New System.Windows.Forms.Label
        Me.UserIdTextBox = New System.Windows.Forms.TextBox
        Me.PasswordLabel = New System.Windows.Forms.Label
        Me.PasswordTextBox = New System.Windows.Forms.TextBox
        Me.ServerRootLabel = New System.Windows.Forms.Label
        Me.ServerRootTextBox = New System.Windows.Forms.TextBox
        Me.LocalDirLabel = New System.Windows.Forms.Label
        Me.LocalDirTextBox = New System.Windows.Forms.TextBox
        Me.KeywordLabel = New System.Windows.Forms.Label
        Me.KeywordTextBox = New System.Windows.Forms.TextBox
        Me.SaveButton = New System.Windows.Forms.Button
        Me.DeleteButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'CategoryLabel
        '
        Me.CategoryLabel.AutoSize = True
        Me.CategoryLabel.Location = New System.Drawing.Point(12, 18)
        Me.CategoryLabel.Name = "CategoryLabel"
        Me.CategoryLabel.TabIndex = 0
        Me.CategoryLabel.Text = "カテゴリ"
        '
        'CategoryTextBox
        '
        Me.CategoryTextBox.Location = New System.Drawing.Point(140, 15)
        Me.CategoryTextBox.Name = "CategoryTextBox"
        Me.CategoryTextBox.Size = New System.Drawing.Size(300, 19)
        Me.CategoryTextBox.TabIndex = 1
        '
        'ServerNameLabel
        '
        Me.ServerNameLabel.AutoSize = True
        Me.ServerNameLabel.Location = New System.Drawing.Point(12, 45)
        Me.ServerNameLabel.Name = "ServerNameLabel"
        Me.ServerNameLabel.TabIndex = 2
        Me.ServerNameLabel.Text = "サーバ名"
        '
        'ServerNameTextBox
        '
        Me.ServerNameTextBox.Location = New System.Drawing.Point(140, 42)
        Me.ServerNameTextBox.Name = "ServerNameTextBox"
        Me.ServerNameTextBox.Size = New System.Drawing.Size(300, 19)
        Me.ServerNameTextBox.TabIndex = 3
        '
        'HttpLabel
        '
        Me.HttpLabel.AutoSize = True
        Me.HttpLabel.Location = New System.Drawing.Point(12, 72)
        Me.HttpLabel.Name = "HttpLabel"
        Me.HttpLabel.TabIndex = 4
        Me.HttpLabel.Text = "http"
        '
        'HttpTextBox
        '
        Me.HttpTextBox.Location = New System.Drawing.Point(140, 69)
        Me.HttpTextBox.Name = "HttpTextBox"
        Me.HttpTextBox.Size = New System.Drawing.Size(300, 19)
        Me.HttpTextBox.TabIndex = 5
        '
        'FtpLabel
        '
        Me.FtpLabel.AutoSize = True
        Me.FtpLabel.Location = New System.Drawing.Point(12, 99)
        Me.FtpLabel.Name = "FtpLabel"
        Me.FtpLabel.TabIndex = 6
        Me.FtpLabel.Text = "ftp"
        '
        'FtpTextBox
        '
        Me.FtpTextBox.Location = New System.Drawing.Point(140, 96)
        Me.FtpTextBox.Name = "FtpTextBox"
        Me.FtpTextBox.Size = New System.Drawing.Size(300, 19)
        Me.FtpTextBox.TabIndex = 7
        '
        'UserIdLabel
        '
        Me.UserIdLabel.AutoSize = True
        Me.UserIdLabel.Location = New System.Drawing.Point(12, 126)
        Me.UserIdLabel.Name = "UserIdLabel"
        Me.UserIdLabel.TabIndex = 8
        Me.UserIdLabel.Text = "ユーザID"
        '
        'UserIdTextBox
        '
        Me.UserIdTextBox.Location = New System.Drawing.Point(140, 123)
        Me.UserIdTextBox.Name = "UserIdTextBox"
        Me.UserIdTextBox.Size = New System.Drawing.Size(300, 19)
        Me.UserIdTextBox.TabIndex = 9
        '
        'PasswordLabel
        '
        Me.PasswordLabel.AutoSize = True
        Me.PasswordLabel.Location = New System.Drawing.Point(12, 153)
        Me.PasswordLabel.Name = "PasswordLabel"
        Me.PasswordLabel.TabIndex = 10
        Me.PasswordLabel.Text = "パスワード"
        '
        'PasswordTextBox
        '
        Me.PasswordTextBox.Location = New System.Drawing.Point(140, 150)
        Me.PasswordTextBox.Name = "PasswordTextBox"
        Me.PasswordTextBox.Size = New System.Drawing.Size(300, 19)
        Me.PasswordTextBox.TabIndex = 11
        '
        'ServerRootLabel
        '
        Me.ServerRootLabel.AutoSize = True
        Me.ServerRootLabel.Location = New System.Drawing.Point(12, 180)
        Me.ServerRootLabel.Name = "ServerRootLabel"
        Me.ServerRootLabel.TabIndex = 12
        Me.ServerRootLabel.Text = "サーバルート"
        '
        'ServerRootTextBox
        '
        Me.ServerRootTextBox.Location = New System.Drawing.Point(140, 177)
        Me.ServerRootTextBox.Name = "ServerRootTextBox"
        Me.ServerRootTextBox.Size = New System.Drawing.Size(300, 19)
        Me.ServerRootTextBox.TabIndex = 13
        '
        'LocalDirLabel
        '
        Me.LocalDirLabel.AutoSize = True
        Me.LocalDirLabel.Location = New System.Drawing.Point(12, 207)
        Me.LocalDirLabel.Name = "LocalDirLabel"
        Me.LocalDirLabel.TabIndex = 14
        Me.LocalDirLabel.Text = "ローカルディレクトリ"
        '
        'LocalDirTextBox
        '
        Me.LocalDirTextBox.Location = New System.Drawing.Point(140, 204)
        Me.LocalDirTextBox.Name = "LocalDirTextBox"
        Me.LocalDirTextBox.Size = New System.Drawing.Size(300, 19)
        Me.LocalDirTextBox.TabIndex = 15
        '
        'KeywordLabel
        '
        Me.KeywordLabel.AutoSize = True
        Me.KeywordLabel.Location = New System.Drawing.Point(12, 234)
        Me.KeywordLabel.Name = "KeywordLabel"
        Me.KeywordLabel.TabIndex = 16
        Me.KeywordLabel.Text = "キーワード"
        '
        'KeywordTextBox
        '
        Me.KeywordTextBox.Location = New System.Drawing.Point(140, 231)
        Me.KeywordTextBox.Name = "KeywordTextBox"
        Me.KeywordTextBox.Size = New System.Drawing.Size(300, 19)
        Me.KeywordTextBox.TabIndex = 17
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(140, 263)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 18
        Me.SaveButton.Text = "保存"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(365, 263)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(75, 23)
        Me.DeleteButton.TabIndex = 19
        Me.DeleteButton.Text = "削除"
        Me.DeleteButton.UseVisualStyleBackColor = True
        '
        'ServerEditForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(454, 301)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.KeywordTextBox)
        Me.Controls.Add(Me.KeywordLabel)
        Me.Controls.Add(Me.LocalDirTextBox)
        Me.Controls.Add(Me.LocalDirLabel)
        Me.Controls.Add(Me.ServerRootTextBox)
        Me.Controls.Add(Me.ServerRootLabel)
        Me.Controls.Add(Me.PasswordTextBox)
        Me.Controls.Add(Me.PasswordLabel)
        Me.Controls.Add(Me.UserIdTextBox)
        Me.Controls.Add(Me.UserIdLabel)
        Me.Controls.Add(Me.FtpTextBox)
        Me.Controls.Add(Me.FtpLabel)
        Me.Controls.Add(Me.HttpTextBox)
        Me.Controls.Add(Me.HttpLabel)
        Me.Controls.Add(Me.ServerNameTextBox)
        Me.Controls.Add(Me.ServerNameLabel)
        Me.Controls.Add(Me.CategoryTextBox)
        Me.Controls.Add(Me.CategoryLabel)
        Me.Name = "serverinfo"
        Me.Text = "サーバ情報"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CategoryLabel As System.Windows.Forms.Label
    Friend WithEvents CategoryTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ServerNameLabel As System.Windows.Forms.Label
    Friend WithEvents ServerNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents HttpLabel As System.Windows.Forms.Label
    Friend WithEvents HttpTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FtpLabel As System.Windows.Forms.Label
    Friend WithEvents FtpTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UserIdLabel As System.Windows.Forms.Label
    Friend WithEvents UserIdTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PasswordLabel As System.Windows.Forms.Label
    Friend WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ServerRootLabel As System.Windows.Forms.Label
    Friend WithEvents ServerRootTextBox As System.Windows.Forms.TextBox
    Friend WithEvents LocalDirLabel As System.Windows.Forms.Label
    Friend WithEvents LocalDirTextBox As System.Windows.Forms.TextBox
    Friend WithEvents KeywordLabel As System.Windows.Forms.Label
    Friend WithEvents KeywordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
End Class
End Namespace
