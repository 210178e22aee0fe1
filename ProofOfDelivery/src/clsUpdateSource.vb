' Wraps one DeliverySyncService endpoint together with its prefix and name, and derives the key
' that each call needs. Initialize records the server's time and the local UTC time at which it
' was sampled. TimestampUTC combines the two through clsSecurity.UpdateTimestamp, and Key hashes
' the configured update key with that timestamp. TimeclockUpdating must be called when the device
' clock is moved, so that the sample time stays on the same clock. Disposing releases the web
' service proxy.
Imports ProofOfDelivery.DeliverySyncService

Public Class clsUpdateSource
    Implements IDisposable

    Private m_strPrefix As String
    Public ReadOnly Property Prefix() As String
        Get
            Return m_strPrefix
        End Get
    End Property

    Private m_strName As String
    Public ReadOnly Property Name() As String
        Get
            Return m_strName
        End Get
    End Property

    Private m_dtServerTime As DateTime
    Private m_dtSampleTime As DateTime

    Private m_dsSync As DeliverySyncService.DeliverySyncService
    Public ReadOnly Property SyncService() As DeliverySyncService.DeliverySyncService
        Get
            Return m_dsSync
        End Get
    End Property

    Public Sub New(ByVal strPrefix As String, ByVal strName As String, ByVal strSyncAddress As String)
        m_strPrefix = strPrefix
        m_strName = strName

        m_dsSync = New DeliverySyncService.DeliverySyncService
        m_dsSync.Url = strSyncAddress
    End Sub

    ''' <summary>
    ''' Must run before TimestampUTC or Key are read; until then both stored times hold DateTime's
    ''' default value.
    ''' </summary>
    Public Sub Initialize()
        m_dtServerTime = m_dsSync.GetTimeDate
        m_dtSampleTime = DateTime.UtcNow
    End Sub

    Public ReadOnly Property TimestampUTC() As DateTime
        Get
            Return clsSecurity.UpdateTimestamp(m_dtServerTime, m_dtSampleTime)
        End Get
    End Property

    ''' <summary>
    ''' Recomputed on every read, so each service call gets a key built from the current timestamp.
    ''' </summary>
    Public ReadOnly Property Key() As String
        Get
            Return clsSecurity.CreateTemporalSaltedHash(g_objSettings.UpdateKeyCleartext, TimestampUTC)
        End Get
    End Property

    Public Sub TimeclockUpdating(ByVal dtOldTime As DateTime, ByVal dtNewTime As DateTime)
        ' Shifts the sample time by the clock jump: a sample of 10:00:00 with an old time of
        ' 10:00:05 and a new time of 10:05:05 becomes 10:05:00.
        m_dtSampleTime = m_dtSampleTime + (dtNewTime - dtOldTime)
    End Sub

    Private m_blnDisposed As Boolean = False
    ''' <summary>
    ''' Releases only the proxy, and only on an explicit Dispose; calling it again releases nothing
    ''' more.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If m_blnDisposed = False Then
            If disposing Then
                If m_dsSync IsNot Nothing Then
                    m_dsSync.Dispose()
                    m_dsSync = Nothing
                End If
            End If
        End If
        Me.m_blnDisposed = True
    End Sub

    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
End Class
