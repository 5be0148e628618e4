' STAND-IN for WMI (System.Management), which Mono does not implement: it throws
' NotImplementedException. Built into the program in place of the System.Management reference
' on a machine that is not Windows. It gives only what SecurityManager calls: the class
' Win32_NetworkAdapterConfiguration with "IPEnabled" and "MacAddress" ("AA:BB:CC:DD:EE:FF") for
' this machine's adapters that are up and not loopback, read from System.Net.NetworkInformation.

Namespace Global.System.Management

    Public Class ManagementObject
        Private ReadOnly m_proprieta As New Dictionary(Of String, Object)

        Default Public ReadOnly Property Item(ByVal nome As String) As Object
            Get
                Return m_proprieta(nome)
            End Get
        End Property

        Friend Sub New(ByVal scheda As NetworkInterface)
            m_proprieta("IPEnabled") = True
            m_proprieta("MacAddress") = String.Join(":", scheda.GetPhysicalAddress().GetAddressBytes().Select(Function(b) b.ToString("X2")))
        End Sub
    End Class

    Public Class ManagementObjectCollection
        Inherits List(Of ManagementObject)
    End Class

    Public Class ManagementClass
        Implements IDisposable

        Public Sub New(ByVal path As String)
        End Sub

        Public Function GetInstances() As ManagementObjectCollection
            Dim lista As New ManagementObjectCollection
            For Each scheda As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                If scheda.OperationalStatus = OperationalStatus.Up AndAlso scheda.NetworkInterfaceType <> NetworkInterfaceType.Loopback Then
                    lista.Add(New ManagementObject(scheda))
                End If
            Next
            Return lista
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
