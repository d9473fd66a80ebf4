Imports System.IO.Ports
Imports System.Management
Imports System.Security.Cryptography
Imports System.Text.Encoding
Namespace lftpgui
Public Class MacLicense
    ''' <summary>
    ''' Prepended to the terminal id before hashing in ComputeLicenseKey, so changing it changes
    ''' every computed key.
    ''' </summary>
    Private Const _code As String = "LICENSE_SALT_PLACEHOLDER"
    ''' <summary>
    ''' A bare file name, so it resolves against the process's current directory, not
    ''' GetAppDirectory.
    ''' </summary>
    Public Const SERIAL As String = "serial.txt"

    Sub New()
    End Sub

    Public Sub displayserial()
    End Sub

    ''' <summary>
    ''' The serial counts as valid when the key recomputed for this machine equals the file contents
    ''' with every CRLF removed. If the file is missing, ReadAllText throws instead of this
    ''' returning False.
    ''' </summary>
    Public Function IsSerialValid() As Boolean
        Dim key As Object = ComputeLicenseKey()
        Dim serial As Object = FileIO.ReadAllText(MacLicense.SERIAL)
        Dim ser As Object = Replace(serial, vbCrLf, "")
        If key <> ser Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Function GetAdapterMacHash() As [String]
        Dim md5Provider As MD5CryptoServiceProvider = New MD5CryptoServiceProvider()

        Dim searcher As Management.ManagementObjectSearcher = _
        New Management.ManagementObjectSearcher("SELECT * FROM Win32_NetworkAdapterConfiguration WHERE  IPEnabled=TRUE ")

        Dim UnEditableMOC As Management.ManagementObjectCollection = searcher.[Get]()

        Dim mo As Management.ManagementObject
        For Each mo In UnEditableMOC
            Dim macserial As [Object] = mo("MacAddress")
            Dim str As [Object] = mo("Caption")

            'アクティブ（接続されている）なデバイスのみを取得します
            Dim ip As [String]() = DirectCast(mo("IPAddress"), [String]())
            If ip(0) <> "0.0.0.0" And ip(0) <> "" Then
                ' DefaultIPGatewayセクションからデフォルトゲートウェイを取得したいなら
                Dim gw As [String]() = DirectCast(mo("DefaultIPGateway"), [String]())

                Try
                    Dim encrypted_byte As Byte()
                    ' The hash covers the MAC text exactly as WMI reports it, separators included.
                    encrypted_byte = md5Provider.ComputeHash(ASCII.GetBytes(macserial))
                    'ハッシュ値を文字列に変換
                    Dim encstring = BitConverter.ToString(encrypted_byte).ToUpper().Replace("-", "")
                    GetAdapterMacHash = encstring
                    ' Stopping at the first match keeps the result independent of adapters listed
                    ' later.
                    Exit For
                Catch
                End Try
            End If
        Next
    End Function

    ''' <summary>
    ''' Joins the MAC of every adapter that has one, with colons removed and uppercased, and hashes
    ''' the joined string, so adding or removing any adapter changes the result.
    ''' </summary>
    Public Function GetWmiMacHash() As [String]
        Dim _str As String
        Dim encrypted_byte As Byte()
        Dim md5Provider As MD5CryptoServiceProvider = New MD5CryptoServiceProvider()
        Dim mo As Object
        Dim ObjSearcher As Object
        Dim wql As String
        wql = "SELECT * FROM Win32_NetworkAdapter WHERE MACAddress IS NOT NULL"
        _str = ""

        ObjSearcher = GetObject("winmgmts:").ExecQuery(wql)

        For Each mo In ObjSearcher
            _str = _str & _
            UCase(Replace(mo.MACaddress, ":", ""))
            ' Shows a message box for each adapter, blocking until the user dismisses it.
            MsgBox(mo.IPAddress)
        Next
        Dim s As String = _str
        Dim bytes As Byte() = ASCII.GetBytes(s) 'System.Text.Encoding.ASCIIを使用した場合
        encrypted_byte = md5Provider.ComputeHash(bytes)
        'ハッシュ値を文字列に変換
        Dim encstring = BitConverter.ToString(encrypted_byte).ToUpper().Replace("-", "")

        Return encstring
    End Function
    ''' <summary>
    ''' MD5 hex holds only 0-9 and A-F, so of these mappings only B to 8 can change anything; a hash
    ''' starting "1BA93C0F" gives "18A93C0F".
    ''' </summary>
    Public Function terminalid()
        Dim term As Object = Me.GetAdapterMacHash()
        term = Mid(UCase(term), 1, 8)
        term = term.Replace("O", "0")
        term = term.Replace("B", "8")
        term = term.Replace("I", "1")
        Return term
    End Function
    ''' <summary>
    ''' Hashes the salt followed by the terminal id, then applies the same 8-character cut and
    ''' letter mapping, so keys contain only digits and A, C, D, E, F. Machines whose first
    ''' qualifying adapter has the same MAC get the same key.
    ''' </summary>
    Public Function ComputeLicenseKey()
        Dim encrypted_byte As Byte()
        Dim mac As Object
        Dim md5Provider As MD5CryptoServiceProvider = New MD5CryptoServiceProvider()
        mac = Me.terminalid()
        Dim bytes As Byte() = ASCII.GetBytes(_code & mac) 'System.Text.Encoding.ASCIIを使用した場合
        encrypted_byte = md5Provider.ComputeHash(bytes)
        'ハッシュ値を文字列に変換
        mac = BitConverter.ToString(encrypted_byte).ToUpper().Replace("-", "")
        mac = Mid(UCase(mac), 1, 8)
        mac = mac.Replace("O", "0")
        mac = mac.Replace("B", "8")
        mac = mac.Replace("I", "1")
        ComputeLicenseKey = mac
    End Function
End Class
End Namespace
