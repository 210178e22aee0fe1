' Lets the user edit the carton count, hook count and notes of a return record, then hands the
' record to the photos form. On load, Populate fills the template list from the database and
' copies the record's values into the text boxes. Picking a template copies its text into the
' notes. Next validates both counts, writes them back to the record and closes this form with OK
' only when the photos form returns OK. Populate reads ReturnRecord during Load, so it should be
' assigned before the form is shown.
Imports System.Data.SqlServerCe

Public Class frmReturnDetails

    Private m_rrReturn As clsDbReturns.ReturnRecord
    Public Property ReturnRecord() As clsDbReturns.ReturnRecord
        Get
            ReturnRecord = m_rrReturn
        End Get
        Set(ByVal Value As clsDbReturns.ReturnRecord)
            m_rrReturn = Value
        End Set
    End Property

    Private Sub frmReturnDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Populate()
    End Sub

    Private Sub butNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNext.Click
        ' The parsed value is discarded; this only validates, so "12" passes while "" or "3a"
        ' fails and returns focus to the box with its text selected.
        If Integer.TryParse(txtReturnedCartonCount.Text, Nothing) = False Then
            MsgBox("Please enter a valid carton count.", , "Return")
            txtReturnedCartonCount.Focus()
            txtReturnedCartonCount.SelectAll()
            Exit Sub
        End If

        If Integer.TryParse(txtReturnedHookCount.Text, Nothing) = False Then
            MsgBox("Please enter a valid hook count.", , "Return")
            txtReturnedHookCount.Focus()
            txtReturnedHookCount.SelectAll()
            Exit Sub
        End If

        Using frmReturnPhotos As New frmReturnPhotos
            ' Both checks above passed, so these Parse calls cannot fail here.
            m_rrReturn.ReturnedCartonCount = Integer.Parse(Me.txtReturnedCartonCount.Text)
            m_rrReturn.ReturnedHookCount = Integer.Parse(Me.txtReturnedHookCount.Text)
            m_rrReturn.Notes = Me.txtNotes.Text
            frmReturnPhotos.ReturnRecord = m_rrReturn

            ' If the photos form is cancelled, this form stays open with the edited values already
            ' stored in the record.
            If frmReturnPhotos.ShowDialog() = DialogResult.OK Then
                Me.DialogResult = DialogResult.OK
            End If
        End Using
    End Sub

    Private Sub txtReturnedCount_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        txtReturnedCartonCount.GotFocus, _
        txtReturnedHookCount.GotFocus

        ' The panel is enabled only while one of the two count boxes has focus.
        ipPanel.Enabled = True
    End Sub

    Private Sub txtReturnedCount_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        txtReturnedCartonCount.LostFocus, _
        txtReturnedHookCount.LostFocus

        ipPanel.Enabled = False
    End Sub

    Private Sub Populate()
        Me.cmbTemplate.Items.Clear()
        ' The blank first entry is the resting choice; selecting it fires SelectedIndexChanged,
        ' which ignores empty text.
        Me.cmbTemplate.Items.Add("")
        Me.cmbTemplate.SelectedIndex = 0

        Dim dt As DataTable = Nothing
        Dim dr As DataRow
        dt = clsDbReturnTemplate.SelectDataTable(New SqlCeParameter() {})

        ' Disposes the table once its rows have been copied into the list.
        Using dt
            For Each dr In dt.Rows
                Me.cmbTemplate.Items.Add(CStr(dr.Item("TemplateText")))

            Next
        End Using

        Me.txtReturnedCartonCount.Text = CStr(m_rrReturn.ReturnedCartonCount)
        Me.txtReturnedHookCount.Text = CStr(m_rrReturn.ReturnedHookCount)
        Me.txtNotes.Text = m_rrReturn.Notes

    End Sub

    Private Sub cmbTemplate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTemplate.SelectedIndexChanged

        If Me.cmbTemplate.Text.Length > 0 Then
            Me.txtNotes.Text = Me.cmbTemplate.Text
            ' Resetting to the blank entry re-enters this handler, but the empty text stops any
            ' further change, so the same template can be picked again.
            Me.cmbTemplate.SelectedIndex = 0
        End If
    End Sub
End Class
