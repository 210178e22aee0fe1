' Sign-in form: it lists employees in a combo box and checks the typed password against the
' selected employee's stored hash and salt. On success it saves the employee ID to settings. It
' then opens the main menu with the saved vehicle in contractor mode, or the vehicle picker
' otherwise. After each modal child form closes, Populate reloads the employee list so changes
' made there show up. Timers close the shared splash form and refresh a GPS status label from
' shared state.
Option Explicit On

Imports System.Data.SqlServerCe

Public Class frmSignIn
    Private m_dtVehicle As DataTable
    Private m_dtEmployee As DataTable

    Private Sub frmSignIn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Populate()
    End Sub

    Private Sub timSplash_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timSplash.Tick
        ' The timer is disabled first so the splash form is closed only once.
        timSplash.Enabled = False
        If g_frmSplash IsNot Nothing Then
            g_frmSplash.Close()
            g_frmSplash.Dispose()
            g_frmSplash = Nothing
        End If
    End Sub

    Private Sub butLogIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLogIn.Click
        Dim rowEmployee As DataRow

        If (cmbEmployee.SelectedIndex >= 0) Then
            ' The row is picked by combo index, which works because the combo is bound directly to
            ' m_dtEmployee in Populate and row order matches list order.
            rowEmployee = m_dtEmployee.Rows(cmbEmployee.SelectedIndex)
            If AuthenticatePassword(txtPassword.Text, CType(rowEmployee("EmployeePasswordHash"), Byte()), CType(rowEmployee("EmployeePasswordSalt"), Byte())) Then
                ' SelectedValue yields EmployeeID because Populate sets it as the ValueMember.
                g_intEmployeeID = cmbEmployee.SelectedValue
                g_objSettings.EmployeeID = g_intEmployeeID
                g_objSettings.SaveSettings()

                If g_objSettings.ContractorMode Then
                    ' Automatically select vehicle.
                    g_intVehicleID = g_objSettings.VehicleID

                    ' Starting at the Main Menu.
                    Using frmMainMenu As New frmMainMenu
                        frmMainMenu.ShowDialog()
                    End Using

                    Populate()
                Else
                    ' Prompt for vehicle.
                    Using frmSelectVehicle As New frmSelectVehicle
                        frmSelectVehicle.ShowDialog()
                    End Using

                    Populate()
                End If
            Else
                ' Wrong password.
                Beep()
            End If
        Else
            ' Missing employee.
            Beep()
        End If

        ' The password box is cleared after every outcome, whether sign-in succeeded or failed
        ' with a beep.
        txtPassword.Text = ""
    End Sub

    Private Sub Populate()
        lblDeviceName.Text = "Device: " & g_objSettings.DeviceName

        ' Fill the Employee DataTable.
        m_dtEmployee = clsDbEmployee.SelectDataTable()

        ' Populate employee combobox.
        cmbEmployee.ValueMember = "EmployeeID"
        cmbEmployee.DisplayMember = "EmployeeName"
        ' ValueMember and DisplayMember are set before DataSource so the binding picks up both
        ' columns.
        cmbEmployee.DataSource = m_dtEmployee

        ' Select previous employee.
        If g_objSettings.EmployeeID >= 0 Then
            ' A negative saved ID skips preselection, leaving the combo's default selection.
            cmbEmployee.SelectedValue = g_objSettings.EmployeeID
        End If
    End Sub

    Private Sub butSync_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSync.Click
        Using frmSync As New frmSync
            frmSync.ShowDialog()
        End Using

        Populate()

        txtPassword.Text = ""
    End Sub

    Private Sub mnuSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettings.Click
        Using frmSettingsPassword As New frmSettingsPassword
            ' The form closes here without refreshing anything.
            If frmSettingsPassword.ShowDialog() = Windows.Forms.DialogResult.Yes Then
                ' Device name was reset.
                Me.Close()
                Exit Sub
            End If
        End Using

        ' Only the device label is refreshed, since the employee list is not reloaded after
        ' settings change.
        lblDeviceName.Text = "Device: " & g_objSettings.DeviceName
        txtPassword.Text = ""
    End Sub

    Private Sub txtPassword_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.GotFocus
        ' The input panel is enabled only while the password box has focus.
        ipInput.Enabled = True
    End Sub

    Private Sub txtPassword_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.LostFocus
        ipInput.Enabled = False
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        MsgBox("Proof of Delivery Mobile Application" & vbNewLine & vbNewLine & "Version " & _
            System.Reflection.Assembly.GetExecutingAssembly.FullName.Split("="c)(1).Split(","c)(0), , "About")
    End Sub

    Private Sub timGpsStatus_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timGpsStatus.Tick
        Dim strStatus As String = ""

        ' The label combines lock state with upload status, for example "Acquiring, Error: "
        ' followed by the status text.
        If GpsLocked Then
            strStatus = "Locked"
        Else
            strStatus = "Acquiring"
        End If

        If GpsUploadError Then
            strStatus = strStatus & ", Error: " & GpsUploadStatus
        Else
            strStatus = strStatus & ", " & GpsUploadStatus
        End If

        lblGpsStatus.Text = strStatus
    End Sub
End Class
