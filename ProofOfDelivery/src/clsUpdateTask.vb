''' <summary>
''' Runs a subclass's DoWork once on a background thread and tracks its status, stage, completion
''' and failure under a single lock. StartTask creates the thread; TaskThread clears the flags,
''' raises StatusUpdated with "Starting", then calls DoWork, which reports its progress through
''' UpdateStatus. If DoWork throws, TaskThread marks the task Failed, appends the error text to the
''' current stage and raises StatusUpdated. Whether or not DoWork succeeds, Complete is then set and
''' ProcessFinished is raised. Both events are raised on the worker thread, so a handler that
''' touches UI controls must marshal the call itself.
''' </summary>
Public MustInherit Class clsUpdateTask
    Implements IDisposable

#Region "Attributes"

    ''' <summary>
    ''' Guards every field that the public properties read, because the worker thread writes them
    ''' while other threads read them.
    ''' </summary>
    Private m_objSyncObject As New Object
    Private m_strTaskName As String = "Unnamed"
    Private m_usStatus As UpdateStatus = ProofOfDelivery.UpdateStatus.Pending
    Private m_strStage As String = "Pending"
    ''' <summary>
    ''' While this is set, StartTask refuses to start the task again; TaskThread clears it at the
    ''' end of each run.
    ''' </summary>
    Private m_tUpdateThread As Threading.Thread

    ''' <summary>
    ''' Becomes True at the end of every run, including failed ones, so callers must also check
    ''' Failed.
    ''' </summary>
    Private m_blnComplete As Boolean
    Private m_blnFailed As Boolean

    Private m_blnDisposed As Boolean

#End Region

#Region "Constructer/Disposal"

    Protected Sub New(ByVal strTaskName As String)
        m_strTaskName = strTaskName
    End Sub

    ''' <summary>
    ''' Only records disposal, so that repeated calls return early; subclasses override it to add
    ''' their own cleanup.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If m_blnDisposed Then Return

        m_blnDisposed = True
    End Sub

    Public Sub Dispose() Implements System.IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

#Region "Events"

    Public Event StatusUpdated(ByVal sender As Object, ByVal e As UpdateTaskStatusUpdatedEventArgs)
    Public Event ProcessFinished(ByVal sender As Object, ByVal e As EventArgs)

#End Region

#Region "Properties"

    Public ReadOnly Property TaskName() As String
        Get
            SyncLock m_objSyncObject
                Return m_strTaskName
            End SyncLock
        End Get
    End Property

    Public ReadOnly Property Status() As UpdateStatus
        Get
            SyncLock m_objSyncObject
                Return m_usStatus
            End SyncLock
        End Get
    End Property
    Public ReadOnly Property Stage() As String
        Get
            SyncLock m_objSyncObject
                Return m_strStage
            End SyncLock
        End Get
    End Property

    Public ReadOnly Property Complete() As Boolean
        Get
            SyncLock m_objSyncObject
                Return m_blnComplete
            End SyncLock
        End Get
    End Property

    Public ReadOnly Property Failed() As Boolean
        Get
            SyncLock m_objSyncObject
                Return m_blnFailed
            End SyncLock
        End Get
    End Property

#End Region

#Region "Public Funtions"

    Public Sub StartTask()
        If (m_tUpdateThread Is Nothing) Then
            m_tUpdateThread = New Threading.Thread(AddressOf TaskThread)
            m_tUpdateThread.IsBackground = True
            ' The task name is appended to the thread name, so a task named "Sync" runs on a
            ' thread named "UpdateThreadSync".
            m_tUpdateThread.Name = "UpdateThread" & m_strTaskName
            m_tUpdateThread.Start()
        Else
            Throw New Exception("Task """ & m_strTaskName & """ is already started.")
        End If
    End Sub

#End Region

#Region "Update Process Thread"

    Private Sub TaskThread()

        Try
            Try
                SyncLock m_objSyncObject
                    m_blnComplete = False
                    m_blnFailed = False
                End SyncLock

                ' This event reports "Starting" but leaves m_usStatus and m_strStage unchanged, so
                ' the Stage property still returns its earlier value.
                RaiseEvent StatusUpdated(Me, New UpdateTaskStatusUpdatedEventArgs(ProofOfDelivery.UpdateStatus.Pending, "Starting"))

                DoWork()
            Catch ex As Exception
                Dim strStage As String

                SyncLock m_objSyncObject
                    m_usStatus = ProofOfDelivery.UpdateStatus.Failed
                    ' For a SOAP fault, only the text after the first "-->" is kept; "Server error
                    ' --> Timeout" becomes "Timeout".
                    If TypeOf ex Is System.Web.Services.Protocols.SoapException _
                                AndAlso ex.Message.Contains("-->") Then
                        strStage = ex.Message.Substring(ex.Message.IndexOf("-->") + 3).Trim()
                    Else
                        strStage = ex.Message
                    End If

                    ' The error text is appended to the stage reached before the failure, so
                    ' "Uploading" becomes "Uploading (Timeout)".
                    If String.IsNullOrEmpty(m_strStage) Then
                        m_strStage = strStage
                    Else
                        m_strStage = m_strStage & " (" & strStage & ")"
                    End If
                End SyncLock

                SyncLock m_objSyncObject
                    m_blnFailed = True
                End SyncLock

                RaiseEvent StatusUpdated(Me, New UpdateTaskStatusUpdatedEventArgs(ProofOfDelivery.UpdateStatus.Failed, m_strStage))
            End Try
        Finally
            SyncLock m_objSyncObject
                m_blnComplete = True
            End SyncLock

            ' Raised after Complete is set, so handlers see Complete as True.
            RaiseEvent ProcessFinished(Me, EventArgs.Empty)
        End Try

        Try
            ' Clearing the thread allows StartTask to be called again; the next run resets
            ' Complete and Failed.
            m_tUpdateThread = Nothing
        Catch ex As Exception
            ' Do nothing
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. Any exception it throws becomes a Failed status instead of
    ''' propagating.
    ''' </summary>
    Protected MustOverride Sub DoWork()

    ''' <summary>
    ''' Stores the values before raising the event, so handlers that read Status or Stage see the
    ''' new values.
    ''' </summary>
    Protected Sub UpdateStatus(ByVal usStatus As UpdateStatus, _
                               ByVal strStage As String)
        SyncLock m_objSyncObject
            m_usStatus = usStatus
            m_strStage = strStage
        End SyncLock

        RaiseEvent StatusUpdated(Me, New UpdateTaskStatusUpdatedEventArgs(usStatus, strStage))
    End Sub

#End Region

#Region "Types"

    ''' <summary>
    ''' A read-only snapshot of the status and stage passed to UpdateStatus or set by TaskThread.
    ''' </summary>
    Public Class UpdateTaskStatusUpdatedEventArgs
        Inherits EventArgs

        Private m_usStatus As UpdateStatus = ProofOfDelivery.UpdateStatus.Pending
        Public ReadOnly Property Status() As UpdateStatus
            Get
                Return m_usStatus
            End Get
        End Property

        Private m_strStage As String = ""
        Public ReadOnly Property Stage() As String
            Get
                Return m_strStage
            End Get
        End Property

        Friend Sub New(ByVal usStatus As UpdateStatus, ByVal strStage As String)
            m_usStatus = usStatus
            m_strStage = strStage
        End Sub
    End Class

#End Region

End Class
