Namespace lftpgui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RegistrationForm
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
        Me.FirstSerialLabel = New System.Windows.Forms.Label
        Me.SecondSerialLabel = New System.Windows.Forms.Label
        Me.ApplicationNumberLabel = New System.Windows.Forms.Label
        Me.FirstCodeBox = New System.Windows.Forms.TextBox
        Me.SecondCodeBox = New System.Windows.Forms.TextBox
        Me.SerialNumberLabel = New System.Windows.Forms.Label
        Me.RegisterButton = New System.Windows.Forms.Button
        Me.ContactLabel = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'FirstSerialLabel
        '
        Me.FirstSerialLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.FirstSerialLabel.Font = New System.Drawing.Font("Arial", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FirstSerialLabel.ForeColor = System.Drawing.Color.White
        Me.FirstSerialLabel.Location = New System.Drawing.Point(3, 58)
        Me.FirstSerialLabel.Name = "Label1"
        Me.FirstSerialLabel.Size = New System.Drawing.Size(154, 58)
        Me.FirstSerialLabel.TabIndex = 0
        Me.FirstSerialLabel.Text = "ZZZZ"
        Me.FirstSerialLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SecondSerialLabel
        '
        Me.SecondSerialLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SecondSerialLabel.Font = New System.Drawing.Font("Arial", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SecondSerialLabel.ForeColor = System.Drawing.Color.White
        Me.SecondSerialLabel.Location = New System.Drawing.Point(163, 58)
        Me.SecondSerialLabel.Name = "Label2"
        Me.SecondSerialLabel.Size = New System.Drawing.Size(149, 58)
        Me.SecondSerialLabel.TabIndex = 1
        Me.SecondSerialLabel.Text = "ZZZZ"
        Me.SecondSerialLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ApplicationNumberLabel
        '
        Me.ApplicationNumberLabel.AutoSize = True
        Me.ApplicationNumberLabel.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ApplicationNumberLabel.Location = New System.Drawing.Point(96, 25)
        Me.ApplicationNumberLabel.Name = "Label3"
        Me.ApplicationNumberLabel.Size = New System.Drawing.Size(110, 24)
        Me.ApplicationNumberLabel.TabIndex = 2
        Me.ApplicationNumberLabel.Text = "申請番号"
        '
        'FirstCodeBox
        '
        Me.FirstCodeBox.Font = New System.Drawing.Font("Arial", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FirstCodeBox.Location = New System.Drawing.Point(12, 207)
        Me.FirstCodeBox.Name = "TextBox1"
        Me.FirstCodeBox.Size = New System.Drawing.Size(138, 63)
        Me.FirstCodeBox.TabIndex = 3
        Me.FirstCodeBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'SecondCodeBox
        '
        Me.SecondCodeBox.Font = New System.Drawing.Font("Arial", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SecondCodeBox.Location = New System.Drawing.Point(156, 207)
        Me.SecondCodeBox.Name = "TextBox2"
        Me.SecondCodeBox.Size = New System.Drawing.Size(138, 63)
        Me.SecondCodeBox.TabIndex = 4
        Me.SecondCodeBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'SerialNumberLabel
        '
        Me.SerialNumberLabel.AutoSize = True
        Me.SerialNumberLabel.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SerialNumberLabel.Location = New System.Drawing.Point(84, 180)
        Me.SerialNumberLabel.Name = "Label4"
        Me.SerialNumberLabel.Size = New System.Drawing.Size(136, 24)
        Me.SerialNumberLabel.TabIndex = 5
        Me.SerialNumberLabel.Text = "シリアル番号"
        '
        'RegisterButton
        '
        Me.RegisterButton.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RegisterButton.Location = New System.Drawing.Point(120, 286)
        Me.RegisterButton.Name = "Button1"
        Me.RegisterButton.Size = New System.Drawing.Size(74, 43)
        Me.RegisterButton.TabIndex = 6
        Me.RegisterButton.Text = "登録"
        Me.RegisterButton.UseVisualStyleBackColor = True
        '
        'ContactLabel
        '
        Me.ContactLabel.AutoSize = True
        Me.ContactLabel.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ContactLabel.Location = New System.Drawing.Point(48, 127)
        Me.ContactLabel.Name = "Label5"
        Me.ContactLabel.Size = New System.Drawing.Size(229, 16)
        Me.ContactLabel.TabIndex = 7
        Me.ContactLabel.Text = "申し込み先：register@mail.example"
        '
        'serial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(316, 341)
        Me.Controls.Add(Me.ContactLabel)
        Me.Controls.Add(Me.RegisterButton)
        Me.Controls.Add(Me.SerialNumberLabel)
        Me.Controls.Add(Me.SecondCodeBox)
        Me.Controls.Add(Me.FirstCodeBox)
        Me.Controls.Add(Me.ApplicationNumberLabel)
        Me.Controls.Add(Me.SecondSerialLabel)
        Me.Controls.Add(Me.FirstSerialLabel)
        Me.Name = "serial"
        Me.Text = "serial"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FirstSerialLabel As System.Windows.Forms.Label
    Friend WithEvents SecondSerialLabel As System.Windows.Forms.Label
    Friend WithEvents ApplicationNumberLabel As System.Windows.Forms.Label
    Friend WithEvents FirstCodeBox As System.Windows.Forms.TextBox
    Friend WithEvents SecondCodeBox As System.Windows.Forms.TextBox
    Friend WithEvents SerialNumberLabel As System.Windows.Forms.Label
    Friend WithEvents RegisterButton As System.Windows.Forms.Button
    Friend WithEvents ContactLabel As System.Windows.Forms.Label
End Class
End Namespace
