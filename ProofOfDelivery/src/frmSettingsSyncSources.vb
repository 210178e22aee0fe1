Imports System.Windows.Forms

Public Class frmSettingsSyncSources

    ''' <summary>
    ''' Working copy of the settings list; nothing reaches the settings file until SaveSources.
    ''' </summary>
    Private m_dtSyncSources As DataTable
    Private m_drActiveRow As DataRow
    ''' <summary>
    ''' True while the text boxes match m_drActiveRow.
    ''' </summary>
    Private m_blnSaved As Boolean = True

    Private Sub frmSettingsSyncSources_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Populate the listbox
        PopulateList()

    End Sub

    Private Sub dgSyncSources_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgSyncSources.CurrentCellChanged

        If dgSyncSources.CurrentRowIndex >= 0 Then

            'If the entry isn't saved, ask the user if they want to save it
            If Not m_blnSaved Then
                ' This runs before m_drActiveRow is reassigned, so UpdateExisting writes the text
                ' boxes into the previously selected row.
                If MsgBox("Entry not saved. Save it now?", MsgBoxStyle.YesNo, "Save Entry") = MsgBoxResult.Yes Then
                    UpdateExisting()

                End If

            End If

            'Get row to edit
            m_drActiveRow = m_dtSyncSources.Rows(dgSyncSources.CurrentRowIndex)

            'Fill text boxes based on the selected row
            PopulateTextBoxes()

        End If

    End Sub

    Private Sub butDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelete.Click

        'Delete item
        txtName.Text = ""
        txtPrefix.Text = ""
        txtAddress.Text = ""
        txtName.Enabled = False
        txtPrefix.Enabled = False
        txtAddress.Enabled = False
        chkEnabled.Enabled = False
        butDelete.Enabled = False
        butNew.Enabled = True
        butSave.Enabled = True

        ' Clearing the text boxes above fires Field_Edited, so the flag is reset after them to
        ' avoid a save prompt for a row being deleted.
        m_blnSaved = True

        'Delete it from the dataset
        m_dtSyncSources.Rows.Remove(m_drActiveRow)
        ShowInGrid(dgSyncSources, m_dtSyncSources)

    End Sub

    Private Sub butNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNew.Click

        'Add a new row
        If Not m_blnSaved Then
            If MsgBox("Entry not saved. Save it now?", MsgBoxStyle.YesNo, "Save Entry") = MsgBoxResult.Yes Then
                ' On failed validation the new row is not added and the current entry stays as it
                ' is.
                If Not Validate() Then Return
                UpdateExisting()

            End If

        End If

        ' The entry is answered for either way, so the grid's move to the new row asks no more.
        m_blnSaved = True
        m_drActiveRow = m_dtSyncSources.NewRow
        m_drActiveRow("Name") = ""
        m_drActiveRow("Prefix") = ""
        m_drActiveRow("Address") = ""
        m_drActiveRow("Enabled") = "Y"
        m_dtSyncSources.Rows.Add(m_drActiveRow)
        ShowInGrid(dgSyncSources, m_dtSyncSources)

        'Set the current row to the one just added
        dgSyncSources.CurrentRowIndex = m_dtSyncSources.Rows.Count - 1

        'Enable the fields for editing
        txtName.Enabled = True
        txtPrefix.Enabled = True
        txtAddress.Enabled = True
        chkEnabled.Enabled = True
        butDelete.Enabled = True
        butNew.Enabled = True
        butSave.Enabled = True

        txtName.Focus()

        ' Set after the grid moves to the new row, so the blank entry counts as unsaved and
        ' leaving it prompts for a save.
        m_blnSaved = False

    End Sub

    Private Sub butSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSave.Click

        'This button doesn't save the selection to the settings file, it only updates
        'the data in memory, allowing it to persist between new entries, etc.
        If Validate() Then UpdateExisting()

    End Sub


#Region " Textbox Handling "

    ''' <summary>
    ''' Shows the soft input panel only while a text box has focus.
    ''' </summary>
    Private Sub Textbox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.GotFocus, txtPrefix.GotFocus, txtAddress.GotFocus
        ipInput.Enabled = True
    End Sub

    Private Sub Textbox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.LostFocus, txtPrefix.LostFocus, txtAddress.LostFocus
        ipInput.Enabled = False
    End Sub

#End Region

#Region " Loading and Saving "

    Private Sub butOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOk.Click

        'If the entry isn't saved, ask the user if they want to save it
        If Not m_blnSaved Then
            If MsgBox("Entry not saved. Save it now?", MsgBoxStyle.YesNo, "Save Entry") = MsgBoxResult.Yes Then
                ' On failed validation nothing is saved and the screen stays open.
                If Not Validate() Then Return
                UpdateExisting()
            End If

        End If

        'Save the entire list, then return Ok back to the caller
        SaveSources()
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub PopulateList()

        'Create a new datatable and associated fields
        m_dtSyncSources = New DataTable("SyncSources")
        m_dtSyncSources.Columns.Add("Name", GetType(String))
        m_dtSyncSources.Columns.Add("Prefix", GetType(String))
        m_dtSyncSources.Columns.Add("Address", GetType(String))
        m_dtSyncSources.Columns.Add("Enabled", GetType(String))

        'Loop through the server list, add it
        For Each sync As clsSettings.SyncSource In g_objSettings.SyncSources
            Dim drNew As DataRow = m_dtSyncSources.NewRow
            drNew("Name") = sync.Name
            drNew("Prefix") = sync.Prefix
            drNew("Address") = sync.Address
            ' Enabled is kept as "Y" or "N" text so the grid column can show it; any other value
            ' reads as disabled.
            drNew("Enabled") = IIf(sync.Enabled, "Y", "N")
            m_dtSyncSources.Rows.Add(drNew)

        Next

        'Set source
        m_dtSyncSources.DefaultView.AllowNew = False
        ShowInGrid(dgSyncSources, m_dtSyncSources)

        If dgSyncSources.CurrentRowIndex >= 0 Then

            'Get the active row
            m_drActiveRow = m_dtSyncSources.Rows(dgSyncSources.CurrentRowIndex)

            'Populate the textboxes based on this row
            PopulateTextBoxes()

        End If

    End Sub

    Private Sub PopulateTextBoxes()

        'And fill the controls based on the value
        txtName.Text = m_drActiveRow("Name")
        txtPrefix.Text = m_drActiveRow("Prefix")
        txtAddress.Text = m_drActiveRow("Address")
        chkEnabled.Checked = (CStr(m_drActiveRow("Enabled")) = "Y")

        'Enable and disable
        txtName.Enabled = True
        txtPrefix.Enabled = True
        txtAddress.Enabled = True
        chkEnabled.Enabled = True
        butDelete.Enabled = True
        butNew.Enabled = True
        butSave.Enabled = True

        ' Setting the text boxes above fires Field_Edited, so the flag is reset last; otherwise
        ' merely selecting a row would count as an unsaved edit.
        m_blnSaved = True

    End Sub

    Private Sub SaveSources()

        'Clear source list
        g_objSettings.SyncSources.Clear()

        'Loop through DS and save each source
        Dim drRow As DataRow
        For Each drRow In m_dtSyncSources.Rows
            g_objSettings.SyncSources.Add(New clsSettings.SyncSource(drRow("Name"), drRow("Prefix"), drRow("Address"), (CStr(drRow("Enabled")) = "Y")))

        Next

        'And save it!
        g_objSettings.SaveSettings()

    End Sub

    Private Sub UpdateExisting()

        'Update the values in the datarow with teh new ones
        m_drActiveRow("Name") = txtName.Text
        m_drActiveRow("Prefix") = txtPrefix.Text
        m_drActiveRow("Address") = txtAddress.Text
        m_drActiveRow("Enabled") = IIf(chkEnabled.Checked, "Y", "N")
        ' Under Mono the grid is not told of a row's new values, so it is redrawn.
        dgSyncSources.Invalidate()

        'Enable and disable
        txtName.Enabled = True
        txtPrefix.Enabled = True
        txtAddress.Enabled = True
        chkEnabled.Enabled = True
        butDelete.Enabled = True
        butNew.Enabled = True
        butSave.Enabled = True

        m_blnSaved = True

    End Sub

    Private Sub Field_Edited(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged, txtPrefix.TextChanged, txtAddress.TextChanged, chkEnabled.CheckStateChanged
        m_blnSaved = False

    End Sub

    Private Function Validate() As Boolean

        'Validates fields that require certain entries

        If txtName.Text.Length = 0 Then
            MsgBox("Please enter a name.", MsgBoxStyle.Exclamation, "Sync Sources")
            txtName.Focus()
            Return False

        End If

        ' Exactly two characters of any kind; letters are not checked.
        If txtPrefix.Text.Length <> 2 Then
            MsgBox("Please enter a 2-letter prefix.", MsgBoxStyle.Exclamation, "Sync Sources")
            txtPrefix.Focus()
            Return False

        End If

        If txtAddress.Text.Length = 0 Then
            MsgBox("Please enter a URL.", MsgBoxStyle.Exclamation, "Sync Sources")
            txtAddress.Focus()
            Return False

        End If

        Return True

    End Function

#End Region

End Class
