' Stand-in for WMI (System.Management), which Mono does not implement. It answers the one query
' the program sends, Win32_NetworkAdapterConfiguration, from System.Net.NetworkInformation: each
' adapter but loopback, IPEnabled while it is up, its MAC written as "00:1A:2B:3C:4D:5E".
Imports System.Net.NetworkInformation

Namespace Global.System.Management
    Public Class ManagementObjectSearcher
        Public Sub New(ByVal queryString As String)
        End Sub

        Public Function [Get]() As ManagementObject()
            Dim adapters As New List(Of ManagementObject)
            For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                If nic.NetworkInterfaceType <> NetworkInterfaceType.Loopback Then
                    Dim mac As String = String.Join(":", nic.GetPhysicalAddress().GetAddressBytes().Select(Function(b) b.ToString("X2")))
                    adapters.Add(New ManagementObject(nic.OperationalStatus = OperationalStatus.Up, mac))
                End If
            Next
            Return adapters.ToArray()
        End Function
    End Class

    Public Class ManagementObject
        Private ReadOnly values As New Dictionary(Of String, Object)

        Public Sub New(ByVal ipEnabled As Boolean, ByVal macAddress As String)
            values("IPEnabled") = ipEnabled
            values("MACAddress") = macAddress
        End Sub

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Return values(propertyName)
            End Get
        End Property
    End Class
End Namespace
