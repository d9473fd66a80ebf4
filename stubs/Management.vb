' Stand-in for WMI (System.Management), whose Mono version throws NotImplementedException:
' classes of the same full names that answer Win32_NetworkAdapterConfiguration rows (MacAddress,
' Caption, IPAddress, DefaultIPGateway) from System.Net.NetworkInformation, for the interfaces
' that are up, have an IP address and are not loopback. Compiled into App on non-Windows builds.
Imports System.Net.NetworkInformation

Namespace Global.System.Management

Public Class ManagementObjectSearcher
    Private ReadOnly query As String

    Public Sub New(ByVal queryString As String)
        query = queryString
    End Sub

    Public Function [Get]() As ManagementObjectCollection
        Dim rows As New List(Of ManagementObject)
        If query.IndexOf("Win32_NetworkAdapterConfiguration", StringComparison.OrdinalIgnoreCase) < 0 Then Return New ManagementObjectCollection(rows)
        For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
            Dim ipprops As IPInterfaceProperties = nic.GetIPProperties()
            If nic.OperationalStatus <> OperationalStatus.Up OrElse nic.NetworkInterfaceType = NetworkInterfaceType.Loopback OrElse ipprops.UnicastAddresses.Count = 0 Then Continue For
            Dim row As New ManagementObject
            row.Properties("MacAddress") = String.Join(":", nic.GetPhysicalAddress().GetAddressBytes().Select(Function(b) b.ToString("X2")))
            row.Properties("Caption") = nic.Description
            ' WMI lists the IPv4 addresses before the IPv6 ones.
            row.Properties("IPAddress") = ipprops.UnicastAddresses.Select(Function(a) a.Address).OrderBy(Function(a) a.AddressFamily).Select(Function(a) a.ToString()).ToArray()
            row.Properties("DefaultIPGateway") = ipprops.GatewayAddresses.Select(Function(g) g.Address.ToString()).ToArray()
            rows.Add(row)
        Next
        Return New ManagementObjectCollection(rows)
    End Function
End Class

Public Class ManagementObjectCollection
    Implements IEnumerable
    Private ReadOnly rows As List(Of ManagementObject)

    Friend Sub New(ByVal items As List(Of ManagementObject))
        rows = items
    End Sub

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return rows.GetEnumerator()
    End Function
End Class

Public Class ManagementObject
    Friend ReadOnly Properties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

    Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
        Get
            Return Properties(propertyName)
        End Get
    End Property
End Class

End Namespace
