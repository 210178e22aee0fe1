' Lists vehicles in a combo box, saves the chosen vehicle ID to a global and to the settings,
' shows the main menu modally, then reloads the list.
Imports System.Data.SqlServerCe

Public Class frmSelectVehicle

    Private m_dtVehicle As DataTable
    Private m_dtEmployee As DataTable

#Region " Event Handlers "

    Private Sub frmSelectVehicle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Populate()

    End Sub

    Private Sub butLogIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNext.Click

        ' An index of -1 means no selection, so nothing is saved and no menu opens.
        If cmbOperator.SelectedIndex >= 0 Then

            g_intVehicleID = CType(cmbOperator.SelectedValue, Integer)
            g_objSettings.VehicleID = g_intVehicleID
            g_objSettings.SaveSettings()

            Using frmMainMenu As New frmMainMenu()
                frmMainMenu.ShowDialog()
            End Using

            ' Runs after the modal menu closes, rebuilding the list and reselecting the saved ID.
            Populate()

        End If

    End Sub

#End Region

#Region " Procedures "

    Private Sub Populate()

        m_dtVehicle = clsDbVehicle.SelectDataTable()

        cmbOperator.ValueMember = "VehicleID"
        cmbOperator.DisplayMember = "VehicleName"
        cmbOperator.DataSource = m_dtVehicle

        ' Only a non-negative saved ID is reselected; otherwise the combo box keeps whatever it
        ' selects after binding.
        If g_objSettings.VehicleID >= 0 Then
            cmbOperator.SelectedValue = g_objSettings.VehicleID
        End If

    End Sub

#End Region

End Class
