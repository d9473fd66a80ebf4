Namespace lftpgui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SubmitForm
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
        Me.BackButton = New System.Windows.Forms.Button
        Me.SubmitBrowser = New System.Windows.Forms.WebBrowser
        Me.SuspendLayout()
        '
        'BackButton
        '
        Me.BackButton.Location = New System.Drawing.Point(604, 12)
        Me.BackButton.Name = "Button1"
        Me.BackButton.Size = New System.Drawing.Size(132, 26)
        Me.BackButton.TabIndex = 0
        Me.BackButton.Text = "戻る"
        Me.BackButton.UseVisualStyleBackColor = True
        '
        'SubmitBrowser
        '
        Me.SubmitBrowser.Location = New System.Drawing.Point(15, 55)
        Me.SubmitBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.SubmitBrowser.Name = "WebBrowser1"
        Me.SubmitBrowser.Size = New System.Drawing.Size(721, 588)
        Me.SubmitBrowser.TabIndex = 1
        '
        'webfrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(748, 667)
        Me.Controls.Add(Me.SubmitBrowser)
        Me.Controls.Add(Me.BackButton)
        Me.Name = "webfrm"
        Me.Text = "webfrm"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BackButton As System.Windows.Forms.Button
    Friend WithEvents SubmitBrowser As System.Windows.Forms.WebBrowser
End Class
End Namespace
