' Starts a return from a scanned or typed invoice number and a company name. A scanner created on
' load writes each barcode into the invoice box, and the source list is filled from the configured
' sync sources. The scanner is released while the details dialog is open and on closing, and
' m_sScanner is Nothing whenever no scanner is live.
Option Explicit On
Option Strict On

Imports System.ComponentModel

Public Class frmReturnStart
    Private WithEvents m_sScanner As clsScanner

    Private Sub frmReturnStart_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_sScanner = New clsScanner(Me)
        PopulateSources()
    End Sub

    Private Sub frmReturnStart_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        If Not m_sScanner Is Nothing Then
            m_sScanner.Dispose()
            ' Clearing the field keeps a later Closing from disposing the same scanner twice.
            m_sScanner = Nothing
        End If
    End Sub

    Private Sub butNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNext.Click
        Using objDetails As New frmReturnDetails
            ' The scanner is released for the dialog's lifetime and is recreated only if the
            ' dialog is not accepted.
            m_sScanner.Dispose()
            m_sScanner = Nothing

            objDetails.ReturnRecord = New clsDbReturns.ReturnRecord(g_intVehicleID, g_intEmployeeID, txtInvoiceNo.Text, txtCompany.Text)
            If objDetails.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                m_sScanner = New clsScanner(Me)
            End If

        End Using

    End Sub

    Private Sub txtReturnedCount_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ipPanel.Enabled = True
    End Sub

    Private Sub txtReturnedCount_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ipPanel.Enabled = False
    End Sub

    Private Sub m_sScanner_Scan(ByVal sender As Object, ByVal e As ProofOfDelivery.clsScanner.ScannerEventArgs) Handles m_sScanner.Scan
        ' Each scan replaces the invoice number rather than appending to it.
        txtInvoiceNo.Text = e.Barcode
    End Sub

    Private Sub PopulateSources()
        For Each objSource As clsSettings.SyncSource In g_objSettings.SyncSources
            cmbSource.Items.Add(objSource.Name)
        Next
        ' With no sync sources the list stays empty and unselected.
        If cmbSource.Items.Count > 0 Then cmbSource.SelectedIndex = 0

    End Sub

End Class
