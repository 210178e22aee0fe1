''' <summary>
''' A modal dialog for editing the global settings object. Load copies the settings into the
''' controls. OK checks that each non-empty password pair matches, writes the controls back, saves
''' Settings.xml and restarts the GPS timers with the new intervals. Device type and GPS destination
''' are mapped between combo text and enum names in both directions. The upload interval's minimum
''' follows the sample interval, so upload is never shorter than sampling. Picking ValtatiaGPS can
''' open provisioning, after which the boxes are refilled from the settings so that OK does not
''' overwrite what provisioning stored.
''' </summary>
Public Class frmSettings

#Region "Form Events"
    Private Sub frmSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        txtDeviceName.Text = g_objSettings.DeviceName
        cbContractorMode.Checked = g_objSettings.ContractorMode
        txtSyncAddress.Text = g_objSettings.SyncAddress
        ' Password boxes start blank; leaving them blank on OK keeps the stored value.
        txtSyncPassword1.Text = ""
        txtSyncPassword2.Text = ""
        ' Seconds are truncated and clamped to 0 to 3600 before being assigned, because
        ' NumericUpDown throws on a Value outside its range; for example, 7200 seconds shows as
        ' 3600.
        nudGpsSampleInterval.Value = CDec(Math.Min(Math.Max(Int(g_objSettings.GpsSampleInterval.TotalSeconds), 0), 3600))
        nudGpsUploadInterval.Value = CDec(Math.Min(Math.Max(Int(g_objSettings.GpsUploadInterval.TotalSeconds), 0), 3600))
        txtSettingsPassword1.Text = ""
        txtSettingsPassword2.Text = ""

        LoadDeviceType(g_objSettings.DeviceType)
        LoadGpsDestination(g_objSettings.GpsDestination)
        ' Raising Minimum above Value lifts Value to it, so a stored sample of 120 with an upload
        ' of 60 shows upload as 120.
        nudGpsUploadInterval.Minimum = nudGpsSampleInterval.Value

    End Sub

    Private Sub butOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOk.Click

        ' The check only runs when the first box has text; text in the second box alone is ignored
        ' and the password is left unchanged.
        If txtSyncPassword1.Text.Length > 0 AndAlso txtSyncPassword1.Text <> txtSyncPassword2.Text Then
            MsgBox("Sync passwords do not match.", MsgBoxStyle.Critical, "Settings")
            Return
        End If

        If txtSettingsPassword1.Text.Length > 0 AndAlso txtSettingsPassword1.Text <> txtSettingsPassword2.Text Then
            MsgBox("Settings passwords do not match.", MsgBoxStyle.Critical, "Settings")
            Return
        End If

        ' Text matching no case leaves DeviceType as it was.
        SaveDeviceType(cbDeviceType.Text)
        g_objSettings.DeviceName = txtDeviceName.Text
        g_objSettings.ContractorMode = cbContractorMode.Checked
        g_objSettings.SyncAddress = txtSyncAddress.Text
        If txtSyncPassword1.Text.Length > 0 Then g_objSettings.UpdateKeyCleartext = txtSyncPassword1.Text
        If txtSettingsPassword1.Text.Length > 0 Then g_objSettings.SettingsPasswordMD5 = MD5(txtSettingsPassword1.Text)
        ' Must come before the timer restart below, because SetGpsSampleTimer reads
        ' GpsUploadInterval from g_objSettings.
        g_objSettings.GpsSampleInterval = TimeSpan.FromSeconds(nudGpsSampleInterval.Value)
        g_objSettings.GpsUploadInterval = TimeSpan.FromSeconds(nudGpsUploadInterval.Value)

        SaveGpsDestination(cbGpsDestination.Text)
        ' Settings are saved to the file before the timers are restarted.
        g_objSettings.SaveSettings()

        SetGpsSampleTimer(g_objSettings.GpsSampleInterval)
        ' Setting DialogResult closes the modal form.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

#End Region

#Region "Control Events"
    Private Sub Textbox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSyncAddress.GotFocus, txtSyncPassword1.GotFocus, txtSyncPassword2.GotFocus, _
                                                                                              txtSettingsPassword1.GotFocus, txtSettingsPassword2.GotFocus
        ' Enabled only while one of the listed boxes has focus; txtDeviceName is not among them.
        ipInput.Enabled = True
    End Sub

    Private Sub Textbox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSyncAddress.LostFocus, txtSyncPassword1.LostFocus, txtSyncPassword2.LostFocus, _
                                                                                              txtSettingsPassword1.LostFocus, txtSettingsPassword2.LostFocus
        ipInput.Enabled = False
    End Sub

    Private Sub butSyncSources_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSyncSources.Click
        Using objForm As New frmSettingsSyncSources
            objForm.ShowDialog()
        End Using

    End Sub

    ''' <summary>
    ''' Setting SelectedIndex in LoadGpsDestination also raises this event, so opening the dialog on
    ''' an unprovisioned ValtatiaGPS device brings up provisioning straight away.
    ''' </summary>
    Private Sub cbGpsDestination_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbGpsDestination.SelectedIndexChanged
        ' This literal must match both the combo item and the enum name used by
        ' SaveGpsDestination.
        If cbGpsDestination.Text = "ValtatiaGPS" Then
            butGpsProvision.Enabled = True

            If g_objSettings.GpsDeviceID = Guid.Empty OrElse g_objSettings.GpsDevicePassword.Length = 0 Then
                Using objForm As New frmSettingsGpsProvisioning
                    objForm.ShowDialog()

                    ' The boxes are refreshed however the provisioning form was closed.
                    ShowProvisionedSettings()

                End Using
            End If
        Else
            butGpsProvision.Enabled = False
        End If

    End Sub

    Private Sub butGpsProvision_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butGpsProvision.Click


        If g_objSettings.GpsDeviceID <> Guid.Empty AndAlso g_objSettings.GpsDevicePassword.Length > 0 Then
            If MsgBox("Device is already provisioned. Do you want to re-provision the device?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Provisioning") <> MsgBoxResult.Yes Then Return
        End If


        Using objForm As New frmSettingsGpsProvisioning
            objForm.ShowDialog()

            ShowProvisionedSettings()

        End Using


    End Sub

    ''' <summary>
    ''' Puts what provisioning saves back in the boxes, so OK keeps it.
    ''' </summary>
    Private Sub ShowProvisionedSettings()
        txtDeviceName.Text = g_objSettings.DeviceName
        txtSyncAddress.Text = g_objSettings.SyncAddress
        cbContractorMode.Checked = g_objSettings.ContractorMode

        nudGpsSampleInterval.Value = CDec(Math.Min(Math.Max(Int(g_objSettings.GpsSampleInterval.TotalSeconds), 0), 3600))
        nudGpsUploadInterval.Value = CDec(Math.Min(Math.Max(Int(g_objSettings.GpsUploadInterval.TotalSeconds), 0), 3600))

        nudGpsUploadInterval.Minimum = nudGpsSampleInterval.Value
    End Sub
#End Region

#Region "Device Type"
    Private Sub SaveDeviceType(ByVal strType As String)

        ' Select Case compares the exact text, while LoadDeviceType ignores case, so combo items
        ' must match the enum names exactly.
        Select Case strType
            Case "Intermec"
                g_objSettings.DeviceType = clsSettings.DeviceTypeEnum.Intermec
            Case "Honeywell"
                g_objSettings.DeviceType = clsSettings.DeviceTypeEnum.Honeywell
        End Select

    End Sub

    Private Sub LoadDeviceType(ByVal intDeviceType As clsSettings.DeviceTypeEnum)

        For n As Integer = 0 To cbDeviceType.Items.Count - 1
            ' With no match, SelectedIndex keeps whatever it already had.
            If CStr(cbDeviceType.Items(n)).Equals(intDeviceType.ToString, StringComparison.CurrentCultureIgnoreCase) Then
                cbDeviceType.SelectedIndex = n
                Exit For
            End If
        Next

    End Sub
#End Region

#Region "GPS Destination"
    Private Sub SaveGpsDestination(ByVal strDestination As String)

        Select Case strDestination
            Case "CompanyServer"
                g_objSettings.GpsDestination = clsSettings.GpsUploadDestination.CompanyServer
            Case "ValtatiaGPS"
                g_objSettings.GpsDestination = clsSettings.GpsUploadDestination.ValtatiaGPS
        End Select

    End Sub

    Private Sub LoadGpsDestination(ByVal intGpsDestination As clsSettings.GpsUploadDestination)

        For n As Integer = 0 To cbGpsDestination.Items.Count - 1
            If CStr(cbGpsDestination.Items(n)).Equals(intGpsDestination.ToString, StringComparison.CurrentCultureIgnoreCase) Then
                cbGpsDestination.SelectedIndex = n
                Exit For
            End If
        Next

    End Sub
#End Region

#Region "GPS Sample/Upload Interval"
    Private Sub nudGpsSampleInterval_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudGpsSampleInterval.ValueChanged
        ' Keeps upload at least as long as sampling; raising sample to 300 seconds while upload is
        ' 120 lifts upload to 300.
        nudGpsUploadInterval.Minimum = nudGpsSampleInterval.Value
    End Sub
#End Region

End Class
