' Splits a machine-derived terminal id into two four-character labels. It saves the user's
' two-part code to serial.txt in the app directory, then ends the program.
Namespace lftpgui
Public Class RegistrationForm


    Public Sub setnumber()

        Dim mac As Object = New MacLicense

        Dim s2 As Object = mac.terminalid

        ' Mid is 1-based, so "ABCD1234" shows "ABCD" and "1234", and any characters past the
        ' eighth are not shown.
        FirstSerialLabel.Text = Mid(s2, 1, 4)
        SecondSerialLabel.Text = Mid(s2, 5, 4)


    End Sub
    Private Sub serial_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim mac As Object = New MacLicense

        Dim s2 As Object = mac.terminalid


        FirstSerialLabel.Text = Mid(s2, 1, 4)
        SecondSerialLabel.Text = Mid(s2, 5, 4)


    End Sub

    Private Sub RegisterButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterButton.Click
        ' Both boxes are written with no separator.
        FileIO.WriteAllText(AppPaths.GetAppDirectory() & "\serial.txt", FirstCodeBox.Text & SecondCodeBox.Text)
        MsgBox("シリアルを登録しました。プログラムを再起動してください")
        End
    End Sub
End Class
End Namespace
