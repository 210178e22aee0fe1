' Lists the day's orders for the current vehicle and lets the user open one by picking a grid row,
' typing an invoice number or scanning a barcode. Every path ends in ItemClicked, which shows the
' delivery details modally. The scanner is released while the details are open and created again
' only if they are not accepted, so this form holds it only while it is in front. In contractor
' mode the date picker and grid are hidden, so only the invoice and scan paths can be used.
Imports System.ComponentModel

Public Class frmDeliveryList

    Private m_dtOrders As DataTable

    ''' <summary>
    ''' Set to Nothing while a details form is open and after closing, so code that uses it must
    ''' allow for that.
    ''' </summary>
    Private WithEvents m_sScanner As clsScanner

    Private Sub frmDeliveryList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        m_sScanner = New clsScanner(Me)

        ' Outside contractor mode the date is reset to today, which can raise ValueChanged and
        ' fill the grid.
        If g_objSettings.ContractorMode = False Then
            dtpDate.Value = Date.Now.Date
        End If
        dtpDate.Visible = Not g_objSettings.ContractorMode
        dgDeliveries.Visible = Not g_objSettings.ContractorMode

    End Sub

    Private Sub frmDeliveryList_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        ' ItemClicked may already have released the scanner, so it is disposed only if it is still
        ' held.
        If m_sScanner Is Nothing = False Then
            m_sScanner.Dispose()
            m_sScanner = Nothing
        End If

    End Sub

    Private Sub butSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelect.Click

        If dgDeliveries.CurrentRowIndex >= 0 Then
            ' The grid's current row index is used directly as a row index into m_dtOrders.
            ItemClicked(m_dtOrders.Rows(dgDeliveries.CurrentRowIndex))
        End If

    End Sub

    Private Sub dtpDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged

        If g_objSettings.ContractorMode = False Then
            Populate()
        End If

    End Sub

    Private Sub rbInitial_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbInitial.CheckedChanged

        Populate()

    End Sub

    Private Sub Populate()

        ' The supplementary radio button decides the completion filter, so changing either radio
        ' button reloads the list.
        m_dtOrders = clsDbOrder.SelectDataTableByDate(dtpDate.Value, SQLCECreateParameter("@OrderComplete", rbSupplementary.Checked), SQLCECreateParameter("@VehicleID", g_intVehicleID))
        ' This keeps the grid from showing a blank row for adding a new order.
        m_dtOrders.DefaultView.AllowNew = False
        ShowInGrid(dgDeliveries, m_dtOrders)

    End Sub

    Private Sub txtInvoiceNo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInvoiceNo.GotFocus
        'Show the keyboard
        ipInput.Enabled = True
    End Sub

    Private Sub txtInvoiceNo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInvoiceNo.LostFocus
        ipInput.Enabled = False
    End Sub

    Private Sub butGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butGo.Click

        Dim dtOrders As DataTable

        ' The typed number is made upper case before the lookup, but scanned barcodes are used as
        ' read.
        dtOrders = clsDbOrder.SelectDataTable(SQLCECreateParameter("@InvoiceNo", txtInvoiceNo.Text.ToUpper))

        ' Exactly one match is needed; no match or several matches both give the not-found
        ' message.
        If dtOrders.Rows.Count = 1 Then
            ItemClicked(dtOrders.Rows(0))
        Else
            MsgBox("Invoice number not found.", MsgBoxStyle.Critical, "Select Delivery")
        End If

    End Sub

    Private Sub m_sScanner_Scan(ByVal sender As Object, ByVal e As clsScanner.ScannerEventArgs) Handles m_sScanner.Scan

        Dim dtOrders As DataTable

        ' An empty scan is ignored with no message.
        If e.Barcode.Length > 0 Then
            dtOrders = clsDbOrder.SelectDataTable(SQLCECreateParameter("@InvoiceNo", e.Barcode))
            If dtOrders.Rows.Count = 1 Then
                ItemClicked(dtOrders.Rows(0))
            Else
                MsgBox("Invoice not found.", MsgBoxStyle.Critical, "Scan Delivery")
            End If
        End If

    End Sub

    Private Sub dgDeliveries_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDeliveries.Click

        ' Select is enabled only while a row is current, so butSelect_Click never indexes from -1.
        butSelect.Enabled = dgDeliveries.CurrentRowIndex >= 0

    End Sub

    Private Sub dgDeliveries_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDeliveries.CurrentCellChanged

        butSelect.Enabled = dgDeliveries.CurrentRowIndex >= 0

    End Sub

    Private Sub dgDeliveries_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgDeliveries.KeyPress

        ' Marking Enter as handled stops the grid from moving to the next row as well.
        If e.KeyChar = ControlChars.Cr AndAlso dgDeliveries.CurrentRowIndex >= 0 Then
            e.Handled = True
            ItemClicked(m_dtOrders.Rows(dgDeliveries.CurrentRowIndex))
        End If

    End Sub

    Private Sub ItemClicked(ByVal drRow As Data.DataRow)

        ' The scanner is released before the details form opens.
        m_sScanner.Dispose()
        m_sScanner = Nothing

        Using frmDetails As New frmDeliveryView

            frmDetails.DataRow = drRow

            'Show details
            If frmDetails.ShowDialog() = Windows.Forms.DialogResult.OK Then

                'Delivery has been selected, close this form
                Me.DialogResult = Windows.Forms.DialogResult.OK

            Else

                ' A new scanner is needed because the old one was disposed before the details form
                ' opened.
                m_sScanner = New clsScanner(Me)

            End If

        End Using

    End Sub

End Class
