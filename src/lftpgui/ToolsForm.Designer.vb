Namespace lftpgui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ToolsForm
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
        Me.IniPathLabel = New System.Windows.Forms.Label
        Me.IniPathTextBox = New System.Windows.Forms.TextBox
        Me.BrowseButton = New System.Windows.Forms.Button
        Me.ImportButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'IniPathLabel
        '
        Me.IniPathLabel.AutoSize = True
        Me.IniPathLabel.Location = New System.Drawing.Point(12, 15)
        Me.IniPathLabel.Name = "IniPathLabel"
        Me.IniPathLabel.TabIndex = 0
        Me.IniPathLabel.Text = "FFFTPのINIファイル"
        '
        'IniPathTextBox
        '
        Me.IniPathTextBox.Location = New System.Drawing.Point(12, 35)
        Me.IniPathTextBox.Name = "IniPathTextBox"
        Me.IniPathTextBox.Size = New System.Drawing.Size(340, 19)
        Me.IniPathTextBox.TabIndex = 1
        '
        'BrowseButton
        '
        Me.BrowseButton.Location = New System.Drawing.Point(358, 33)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(75, 23)
        Me.BrowseButton.TabIndex = 2
        Me.BrowseButton.Text = "参照"
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'ImportButton
        '
        Me.ImportButton.Location = New System.Drawing.Point(358, 66)
        Me.ImportButton.Name = "ImportButton"
        Me.ImportButton.Size = New System.Drawing.Size(75, 23)
        Me.ImportButton.TabIndex = 3
        Me.ImportButton.Text = "インポート"
        Me.ImportButton.UseVisualStyleBackColor = True
        '
        'ToolsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(445, 101)
        Me.Controls.Add(Me.ImportButton)
        Me.Controls.Add(Me.BrowseButton)
        Me.Controls.Add(Me.IniPathTextBox)
        Me.Controls.Add(Me.IniPathLabel)
        Me.Name = "ToolsForm"
        Me.Text = "FFFTPインポート"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents IniPathLabel As System.Windows.Forms.Label
    Friend WithEvents IniPathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents ImportButton As System.Windows.Forms.Button
End Class
End Namespace
