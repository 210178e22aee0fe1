' Stand-in for OpenNETCF.Net and OpenNETCF.Net.NetworkInformation, the device's connection manager
' and ping. The machine's own network counts as connected; Ping hands on to the framework's Ping.

Namespace OpenNETCF.Net

    <Flags()> _
    Public Enum ConnectionStatus
        Unknown = 0
        Connected = &H10
        Suspended = &H11
        Disconnected = &H20
        ConnectionFailed = &H21
        ConnectionCanceled = &H22
        ConnectionDisabled = &H23
        NoPathToDestination = &H24
        AuthenticationFailed = &H29
        NoResources = &H2A
        ConnectionLinkFailed = &H2B
        ExclusiveConflict = &H2D
        PhoneOff = &H2E
    End Enum

    Public Class ConnectionManager
        Public ReadOnly Property Status As ConnectionStatus
            Get
                Return ConnectionStatus.Connected
            End Get
        End Property

        ''' <summary>
        ''' Does nothing here, where OpenNETCF's Connect asks the device's connection manager for a
        ''' connection; RequestDisconnect below likewise releases nothing.
        ''' </summary>
        Public Sub Connect(ByVal blnExclusive As Boolean)
        End Sub

        Public Sub RequestDisconnect()
        End Sub
    End Class

End Namespace

Namespace OpenNETCF.Net.NetworkInformation

    Public Enum IPStatus
        Success = 0
    End Enum

    Public Class PingReply
        Public Property Status As IPStatus
    End Class

    Public Class Ping
        Implements IDisposable

        Private m_pPing As New System.Net.NetworkInformation.Ping

        Public Function Send(ByVal hostNameOrAddress As String, ByVal timeout As Integer) As PingReply
            Return New PingReply With {.Status = CType(CInt(m_pPing.Send(hostNameOrAddress, timeout).Status), IPStatus)}
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            m_pPing.Dispose()
        End Sub
    End Class

End Namespace
