Imports OpenNETCF.Net.NetworkInformation
Imports System.Net
Imports OpenNETCF.Net

''' <summary>
''' One ConnectionManager is shared by every function here, so status checks see the connection that
''' Connect started.
''' </summary>
Module modInternet
    Private m_cmManager As New ConnectionManager
    Public Function InternetConnectionState() As Boolean
        ' Status is tested as flags: the result is True only when every Connected bit is set.
        Return ((m_cmManager.Status And ConnectionStatus.Connected) = ConnectionStatus.Connected)
    End Function


    ''' <summary>
    ''' Starts connecting and returns at once. Poll InternetConnectionState to learn the outcome.
    ''' </summary>
    Public Sub InternetConnectAsync()
        m_cmManager.Connect(False)
    End Sub

    ''' <summary>
    ''' Blocking connect in two phases. First it waits up to 2 seconds for Status to leave
    ''' Disconnected. Then it waits for Connected, Disconnected, an error status, or 60 seconds.
    ''' DoEvents keeps the UI responsive while it polls.
    ''' </summary>
    Public Function InternetConnect() As Boolean

        Dim blnWasSuccessful As Boolean
        m_cmManager.Connect(False)

        Dim dateStart As Date = Now
        Do
            Select Case m_cmManager.Status
                Case ConnectionStatus.Disconnected
                    If DateDiff(DateInterval.Second, dateStart, Now) >= 2 Then
                        blnWasSuccessful = False
                        Exit Do
                    End If

                Case Else ' Any other status we should exit this wait loop
                    Exit Do
            End Select
            Application.DoEvents()

        Loop

        ' If phase one timed out, Status is still Disconnected here, so this loop exits at once
        ' with False.
        Do
            Select Case m_cmManager.Status
                Case ConnectionStatus.Connected
                    blnWasSuccessful = True
                    Exit Do

                Case ConnectionStatus.Disconnected
                    blnWasSuccessful = False
                    Exit Do

                Case ConnectionStatus.AuthenticationFailed, ConnectionStatus.ConnectionCanceled, ConnectionStatus.ConnectionDisabled, ConnectionStatus.ConnectionFailed, ConnectionStatus.ConnectionLinkFailed, ConnectionStatus.ExclusiveConflict, ConnectionStatus.NoPathToDestination, ConnectionStatus.NoResources, ConnectionStatus.PhoneOff, ConnectionStatus.Suspended ' Errors - have to exit
                    blnWasSuccessful = False
                    Exit Do

                Case Else
                    ' Measured from dateStart, so the 60 seconds include the first phase.
                    If DateDiff(DateInterval.Second, dateStart, Now) >= 60 Then
                        blnWasSuccessful = False
                        Exit Do
                    End If
            End Select
            Application.DoEvents()

        Loop

        Return blnWasSuccessful

    End Function
    ''' <summary>
    ''' Sends one echo request with a 100 ms timeout. Any status other than Success, including a
    ''' timeout, gives False, and exceptions from Send reach the caller.
    ''' </summary>
    Public Function PingServer(ByVal address As IPAddress) As Boolean
        Dim reply As PingReply
        Dim ping As New Ping
        Try
            reply = ping.Send(address.ToString, 100)
            ping.Dispose()
            Return (reply.Status = IPStatus.Success)
        Finally
            If Not (ping Is Nothing) Then DirectCast(ping, IDisposable).Dispose()
        End Try
    End Function
    Public Function InternetDisconnect() As Boolean
        ' Only requests the disconnect and reports True without waiting for it.
        m_cmManager.RequestDisconnect()
        Return True
    End Function
End Module
