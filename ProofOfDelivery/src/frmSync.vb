Public Class frmSync
    Inherits LockedForm

    ''' <summary>
    ''' All of these default to True. Load reads them, so they have to be set before the form is
    ''' shown.
    ''' </summary>
    Private m_blnUpdateSoftware As Boolean = True
    Private m_blnDownloadVehicles As Boolean = True
    Private m_blnDownloadEmployees As Boolean = True
    Private m_blnDownloadPaymentTypes As Boolean = True
    Private m_blnDownloadOrders As Boolean = True
    Private m_blnUploadOrders As Boolean = True
    Private m_blnUploadReturns As Boolean = True
    Private m_blnUploadPhotos As Boolean = True
    Private m_blnDownloadReturnTemplates As Boolean = True
    Private m_lstUpdateTasks As New List(Of clsUpdateTask)
    ''' <summary>
    ''' Holds 0 before the sync starts, then 1 to 5 for the phase most recently reached.
    ''' </summary>
    Private m_intNextUpdateStage As Integer

    Private Delegate Sub DelegateCloseApplication()
    Private Delegate Sub DelegateSetFormCloseEnable(ByVal blnEnable As Boolean)
    Private Delegate Sub DelegateUpdateStatus(ByVal utTask As clsUpdateTask)
    Private Delegate Sub StartNextUpdateStageDelegate()

#Region " Properties "

    Public Property UpdateSoftware() As Boolean
        Get
            Return m_blnUpdateSoftware
        End Get
        Set(ByVal value As Boolean)
            m_blnUpdateSoftware = value
        End Set
    End Property

    Public Property DownloadVehicles() As Boolean
        Get
            Return m_blnDownloadVehicles
        End Get
        Set(ByVal value As Boolean)
            m_blnDownloadVehicles = value
        End Set
    End Property

    Public Property DownloadEmployees() As Boolean
        Get
            Return m_blnDownloadEmployees
        End Get
        Set(ByVal value As Boolean)
            m_blnDownloadEmployees = value
        End Set
    End Property

    Public Property DownloadPaymentTypes() As Boolean
        Get
            Return m_blnDownloadPaymentTypes
        End Get
        Set(ByVal value As Boolean)
            m_blnDownloadPaymentTypes = value
        End Set
    End Property

    Public Property DownloadOrders() As Boolean
        Get
            Return m_blnDownloadOrders
        End Get
        Set(ByVal value As Boolean)
            m_blnDownloadOrders = value
        End Set
    End Property

    Public Property UploadOrders() As Boolean
        Get
            Return m_blnUploadOrders
        End Get
        Set(ByVal value As Boolean)
            m_blnUploadOrders = value
        End Set
    End Property

    Public Property UploadReturns() As Boolean
        Get
            Return m_blnUploadReturns
        End Get
        Set(ByVal value As Boolean)
            m_blnUploadReturns = value
        End Set
    End Property

    Public Property UploadPhotos() As Boolean
        Get
            Return m_blnUploadPhotos
        End Get
        Set(ByVal value As Boolean)
            m_blnUploadPhotos = value
        End Set
    End Property

    Public Property DownloadReturnTemplates() As Boolean
        Get
            Return m_blnDownloadReturnTemplates
        End Get
        Set(ByVal value As Boolean)
            m_blnDownloadReturnTemplates = value
        End Set
    End Property

#End Region

#Region " Sub / Functions "

    Private Sub StartPhase1()
        If m_blnUpdateSoftware Then
            StartTask(New clsSoftwareUpdateTask)
        End If
    End Sub

    Private Sub StartPhase2()
        If m_blnUploadOrders Then
            ' Uploads go to every configured source, whether or not it is enabled. Downloads in
            ' phase 5 skip disabled sources.
            If g_objSettings.SyncSources IsNot Nothing AndAlso g_objSettings.SyncSources.Count > 0 Then
                'Go for each sync source.
                For Each clsSource As clsSettings.SyncSource In g_objSettings.SyncSources
                    'Start uploading any background data.
                    StartTask(New clsDataUploadUpdateTask(clsSource.Prefix, clsSource.Name, clsSource.Address) With {.UploadReturns = m_blnUploadReturns})
                Next
            Else
                'Use the original database
                StartTask(New clsDataUploadUpdateTask("", "Default", g_objSettings.SyncAddress))
            End If
        End If
    End Sub

    Private Sub StartPhase3()
        'Start uploading and downloading potential settings changes.
        StartTask(New clsUpdateSettingsTask)
    End Sub

    Private Sub StartPhase4()
        'Start uploading and downloading master data.
        Dim utPhase4 As New clsMasterDataUpdateTask("", "Master", g_objSettings.SyncAddress)

        utPhase4.DownloadEmployees = m_blnDownloadEmployees
        utPhase4.DownloadPaymentTypes = m_blnDownloadPaymentTypes
        utPhase4.DownloadReturnTemplates = m_blnDownloadReturnTemplates
        utPhase4.DownloadVehicles = m_blnDownloadVehicles
        utPhase4.UploadPhotos = m_blnUploadPhotos
        utPhase4.UploadReturns = m_blnUploadReturns
        StartTask(utPhase4)
    End Sub

    Private Sub StartPhase5()
        If m_blnDownloadOrders Then
            If g_objSettings.SyncSources IsNot Nothing AndAlso g_objSettings.SyncSources.Count > 0 Then
                'Go for each sync source.
                For Each clsSource As clsSettings.SyncSource In g_objSettings.SyncSources
                    If clsSource.Enabled Then
                        'Download the new orders.
                        StartTask(New clsDataDownloadUpdateTask(clsSource.Prefix, clsSource.Name, clsSource.Address))
                    End If
                Next
            Else
                'Use the original database
                StartTask(New clsDataDownloadUpdateTask("", "Default", g_objSettings.SyncAddress))
            End If
        End If
    End Sub

    ''' <summary>
    ''' This detaches and disposes every task of the finished phase. The list view items stay on
    ''' screen as a record, but their Tag is cleared so no later update is matched to them.
    ''' </summary>
    Private Sub FinishPhase()
        'Clear the update list.
        Dim lviTask As ListViewItem
        Dim utTask As clsUpdateTask

        For Each utTask In m_lstUpdateTasks
            RemoveHandler utTask.StatusUpdated, AddressOf UpdateTask_StatusUpdated
            RemoveHandler utTask.ProcessFinished, AddressOf UpdateTask_ProcessFinished
            utTask.Dispose()
        Next
        m_lstUpdateTasks.Clear()

        For Each lviTask In Me.lvStatus.Items
            lviTask.Tag = Nothing
        Next

    End Sub

    Private Sub StartTask(ByVal utTask As clsUpdateTask)
        'Start a new sync task.
        Dim lviTask As ListViewItem

        'Add handlers for the status update.
        AddHandler utTask.StatusUpdated, AddressOf UpdateTask_StatusUpdated
        AddHandler utTask.ProcessFinished, AddressOf UpdateTask_ProcessFinished

        'Setup the list view with a new item to track the progress.
        lviTask = New ListViewItem
        lviTask.Text = GetUpdateSourceStatusText(utTask)
        lviTask.ForeColor = GetUpdateSourceStatusColor(utTask)
        lviTask.Tag = utTask

        Me.lvStatus.Items.Add(lviTask)

        'Add to the local update list.
        m_lstUpdateTasks.Add(utTask)

        'Start the task.
        utTask.StartTask()


    End Sub

    Private Sub StartNextUpdateStage()
        If Me.InvokeRequired Then
            Me.Invoke(New StartNextUpdateStageDelegate(AddressOf InvokeStartNextUpdateStage))
        Else
            'Update the status.
            InvokeStartNextUpdateStage()
        End If
    End Sub

    Private Sub UpdateStatus(ByVal utTask As clsUpdateTask)
        If Me.InvokeRequired Then
            ' Invoke waits until the list item has been repainted, so status updates from one task
            ' show in the order they were raised.
            Me.Invoke(New DelegateUpdateStatus(AddressOf InvokeUpdateStatus), utTask)
        Else
            'Update the status.
            InvokeUpdateStatus(utTask)
        End If
    End Sub

    Private Sub SetFormCloseEnable(ByVal blnEnable As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New DelegateSetFormCloseEnable(AddressOf InvokeSetFormCloseEnable), blnEnable)
        Else
            InvokeSetFormCloseEnable(blnEnable)
        End If
    End Sub

    Private Sub CloseApplication()
        If Me.InvokeRequired Then
            ' BeginInvoke does not wait, so the thread that raised the event is not held while
            ' FinishPhase disposes that same task and the form closes.
            Me.BeginInvoke(New DelegateCloseApplication(AddressOf InvokeCloseApplication))
        Else
            InvokeCloseApplication()
        End If
    End Sub

    ''' <summary>
    ''' Each block sets the stage counter first and then falls through to the next block when its
    ''' phase is switched off or starts no task. For example, with UpdateSoftware off and UploadOrders on, one call
    ''' moves 0 to 1 to 2 and starts phase 2. Only stage 5 ends without starting a phase.
    ''' </summary>
    Private Sub InvokeStartNextUpdateStage()
        'Start the next update stage.
        If m_intNextUpdateStage = 0 Then
            'We just started, load up phase 1
            m_intNextUpdateStage = 1
            If m_blnUpdateSoftware Then
                StartPhase1()
                Exit Sub
            End If
        End If

        If m_intNextUpdateStage = 1 Then
            'Phase 1 is complete, move on to phase 2
            m_intNextUpdateStage = 2
            If m_blnUploadOrders Then
                ' FinishPhase comes before the next phase starts, so the completion checks in
                ' UpdateTask_ProcessFinished only see the tasks of the current phase.
                FinishPhase()
                StartPhase2()
                Exit Sub
            End If
        End If

        If m_intNextUpdateStage = 2 Then
            'Phase 2 is complete, move on to phase 3
            m_intNextUpdateStage = 3
            ' Settings sync runs only for this GPS destination. For any other destination, stage 3
            ' passes straight on to stage 4.
            If g_objSettings.GpsDestination = clsSettings.GpsUploadDestination.ValtatiaGPS Then
                FinishPhase()
                StartPhase3()
                Exit Sub
            End If
        End If

        If m_intNextUpdateStage = 3 Then
            'Phase 3 is complete, move on to Phase 4
            m_intNextUpdateStage = 4
            ' Master data runs if any one of these six flags is set. Its own properties then
            ' decide which parts it handles.
            If m_blnUploadReturns Or m_blnUploadPhotos Or m_blnDownloadEmployees Or m_blnDownloadPaymentTypes Or m_blnDownloadReturnTemplates Or m_blnDownloadVehicles Then
                FinishPhase()
                StartPhase4()
                Exit Sub
            End If
        End If

        If m_intNextUpdateStage = 4 Then
            'Phase 4 is complete, move on to Phase 5
            m_intNextUpdateStage = 5
            If m_blnDownloadOrders Then
                FinishPhase()
                StartPhase5()
                ' With every sync source disabled no download starts, and the sync ends here.
                If m_lstUpdateTasks.Count > 0 Then Exit Sub
            End If
        End If

        If m_intNextUpdateStage = 5 Then
            'We just finished the process
            FinishPhase()
            SetFormCloseEnable(True)
        End If

    End Sub

    Private Sub InvokeUpdateStatus(ByVal utTask As clsUpdateTask)
        '=== INVOKE PROTECTED ===

        ' --select the item in the lis view for the task
        Dim lviTask As ListViewItem

        For Each lviTask In Me.lvStatus.Items
            ' Tasks are matched by reference. Items whose Tag was cleared by FinishPhase are
            ' skipped.
            If lviTask.Tag IsNot Nothing AndAlso lviTask.Tag Is utTask Then
                'Task found!

                'Update the task status information.
                lviTask.Text = GetUpdateSourceStatusText(utTask)
                lviTask.ForeColor = GetUpdateSourceStatusColor(utTask)

            End If
        Next


    End Sub

    Private Sub InvokeSetFormCloseEnable(ByVal blnEnable As Boolean)
        ' Close is enabled only when the sync has finished. The designer creates the button
        ' disabled.
        Me.butClose.Enabled = blnEnable
    End Sub

    Private Sub InvokeCloseApplication()
        'Clear the update list.
        FinishPhase()
        'Wrap up and close the application.
        Me.Close()
        Application.Exit()
    End Sub

    Private Function GetUpdateSourceStatusText(ByVal utTask As clsUpdateTask) As String
        'Return a status text for the given sync source

        Return utTask.TaskName & " - " & utTask.Stage

    End Function

    Private Function GetUpdateSourceStatusColor(ByVal utTask As clsUpdateTask) As System.Drawing.Color
        Select Case utTask.Status
            Case ProofOfDelivery.UpdateStatus.Pending
                Return Color.Gray
            Case ProofOfDelivery.UpdateStatus.Contacting, ProofOfDelivery.UpdateStatus.Processing
                Return Color.Black
            ' RestartRequired shows as green, the same as Complete.
            Case ProofOfDelivery.UpdateStatus.Complete, ProofOfDelivery.UpdateStatus.RestartRequired
                Return Color.DarkGreen
            Case ProofOfDelivery.UpdateStatus.Failed
                Return Color.Red
            Case Else
                Return Color.Black
        End Select
    End Function

#End Region

#Region " Events "

    Private Sub frmSync_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The first call moves the stage counter from 0 and starts the first enabled phase.
        StartNextUpdateStage()
    End Sub

    Private Sub UpdateTask_StatusUpdated(ByVal sender As Object, ByVal e As clsUpdateTask.UpdateTaskStatusUpdatedEventArgs)
        'Mark that item as updated.
        'Pass it through to the main form to alert it to make the necessary changes.
        Me.UpdateStatus(CType(sender, clsUpdateTask))
    End Sub

    Private Sub UpdateTask_ProcessFinished(ByVal sender As Object, ByVal e As EventArgs)
        'Depending on what part of the task completed we need to start the next stage.
        If TypeOf sender Is clsSoftwareUpdateTask Then
            'If one of the tasks required a restart stop and close.
            If CType(sender, clsSoftwareUpdateTask).Status = ProofOfDelivery.UpdateStatus.RestartRequired Then
                'We need to close the app.
                CloseApplication()
                Exit Sub
            End If

            'Start the next update phase.
            StartNextUpdateStage()
        ElseIf TypeOf sender Is clsDataUploadUpdateTask Then
            ' Uploads finish on their own threads; the check runs on the form's thread, where the
            ' stage moves, one finished upload at a time.
            If Me.InvokeRequired Then
                Me.Invoke(New EventHandler(AddressOf UpdateTask_ProcessFinished), sender, e)
                Exit Sub
            End If

            'Check if all upload tasks are now complete.
            Dim blnAllUploadsComplete As Boolean = m_lstUpdateTasks.Contains(CType(sender, clsUpdateTask))

            ' The list holds only this phase's tasks, so the stage moves on once, when the last
            ' upload source finishes; an upload no longer in the list moves nothing. The order
            ' they finish in does not matter.
            For Each utTask As clsUpdateTask In m_lstUpdateTasks
                'Check if the task is one of mine.
                If TypeOf utTask Is clsDataUploadUpdateTask AndAlso Not utTask.Complete Then
                    blnAllUploadsComplete = False
                End If
            Next

            If blnAllUploadsComplete Then
                'Start the next update phase.
                StartNextUpdateStage()
            End If
        ElseIf TypeOf sender Is clsUpdateSettingsTask Then
            'Start the next update phase.
            StartNextUpdateStage()
        ElseIf TypeOf sender Is clsMasterDataUpdateTask Then
            'Clear local cache just in case some of the other files got updates.
            Using cnSQLCE As SqlServerCe.SqlCeConnection = SQLCEConnect()
                clsDbOrder.Clear(cnSQLCE)
            End Using

            'Start the next update phase.
            StartNextUpdateStage()
        Else
            'Check if all download tasks are now complete.
            Dim blnAllDownloadsComplete As Boolean = True

            For Each utTask As clsUpdateTask In m_lstUpdateTasks
                'Check if the task is one of mine.
                If TypeOf utTask Is clsDataDownloadUpdateTask AndAlso Not utTask.Complete Then
                    blnAllDownloadsComplete = False
                End If
            Next

            If blnAllDownloadsComplete Then
                'Enable the form to close.
                SetFormCloseEnable(True)
            End If
        End If
    End Sub

#End Region

End Class
