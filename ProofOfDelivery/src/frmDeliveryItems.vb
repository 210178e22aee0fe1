''' <summary>
''' Collects scanned item barcodes for a delivery event into a one-column table shown in the grid,
''' starting from the event's existing DeliveredItems. Each scan appends a row and Delete removes
''' the selected row. After every change the remaining count is recomputed from the event's carton
''' and hook counts, and Next is enabled only when that count is zero. Next copies the rows back
''' into DeliveredItems and opens the payment form with the same event, row and picture IDs.
''' DeliveryEvent must be set before the form loads, because Load reads it through Populate.
''' </summary>
Public Class frmDeliveryItems
    Private m_drRow As DataRow
    Private m_lstPictureIDs As List(Of Integer)
    Private m_derDeliveryEvent As clsDbDeliveryEvent.DeliveryEventRecord
    Private WithEvents m_sScanner As clsScanner
    Private m_dtTable As DataTable

    Public Property DataRow() As DataRow
        Get
            Return m_drRow
        End Get
        Set(ByVal value As DataRow)
            m_drRow = value
        End Set
    End Property

    Public Property PictureIDs() As List(Of Integer)
        Get
            Return m_lstPictureIDs
        End Get
        Set(ByVal value As List(Of Integer))
            m_lstPictureIDs = value
        End Set
    End Property

    Public Property DeliveryEvent() As clsDbDeliveryEvent.DeliveryEventRecord
        Get
            Return m_derDeliveryEvent
        End Get
        Set(ByVal value As clsDbDeliveryEvent.DeliveryEventRecord)
            m_derDeliveryEvent = value
        End Set
    End Property

    Private Sub frmDeliveryItems_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The scanner is created before Populate, so scans are delivered through the Scan event to
        ' m_sScanner_Scan.
        m_sScanner = New clsScanner(Me)

        m_dtTable = New DataTable("Items")
        m_dtTable.Columns.Add("ItemIdentifier", GetType(String))
        ' As on the device, the grid adds no rows of its own: only scans do.
        m_dtTable.DefaultView.AllowNew = False

        Populate()
    End Sub

    Private Sub frmDeliveryItems_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If Not (m_sScanner Is Nothing) Then
            m_sScanner.Dispose()
            m_sScanner = Nothing
        End If
        m_dtTable.Dispose()
        m_dtTable = Nothing
    End Sub

    Private Sub butNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNext.Click
        Dim drRow As DataRow

        ' The scanner is disposed while the payment dialog is open. It is recreated below only if
        ' that dialog is not confirmed.
        If Not (m_sScanner Is Nothing) Then
            m_sScanner.Dispose()
            m_sScanner = Nothing
        End If
        ' Clearing first keeps repeated Next presses from duplicating items, so DeliveredItems
        ' matches the grid rows in their order.
        m_derDeliveryEvent.DeliveredItems.Clear()
        For Each drRow In m_dtTable.Rows
            m_derDeliveryEvent.DeliveredItems.Add(drRow.Item(0))
        Next

        Using dpDeliveryPayment As New frmDeliveryPayment()
            dpDeliveryPayment.DeliveryEvent = m_derDeliveryEvent
            dpDeliveryPayment.DataRow = m_drRow
            dpDeliveryPayment.PictureIDs = m_lstPictureIDs
            ' Any result other than OK keeps this form open with its scanned list intact and
            ' scanning resumed.
            If dpDeliveryPayment.ShowDialog() = DialogResult.OK Then
                Me.DialogResult = DialogResult.OK
            Else
                m_sScanner = New clsScanner(Me)
            End If
        End Using
    End Sub

#Region "Control Code"
    Private Sub m_sScanner_Scan(ByVal sender As Object, ByVal e As clsScanner.ScannerEventArgs) Handles m_sScanner.Scan
        m_dtTable.Rows.Add(New Object() {e.Barcode})
        ShowInGrid(dgItems, m_dtTable)
        ' & binds looser than + and -, so the count is computed before concatenation. For example,
        ' 3 cartons plus 2 hooks with 4 rows gives "Items Left: 1". A fifth scan gives 0 and
        ' enables Next, and a sixth gives -1 and disables Next again.
        lblItemsLeft.Text = "Items Left: " & m_derDeliveryEvent.DeliveredCartonCount + m_derDeliveryEvent.DeliveredHookCount - m_dtTable.Rows.Count
        butNext.Enabled = ((m_derDeliveryEvent.DeliveredCartonCount + m_derDeliveryEvent.DeliveredHookCount - m_dtTable.Rows.Count) = 0)
        ' Delete is enabled only while the grid has a current row.
        butDeleteItem.Enabled = (dgItems.CurrentRowIndex >= 0)
    End Sub

    Private Sub Populate()
        For Each strItem As String In m_derDeliveryEvent.DeliveredItems
            m_dtTable.Rows.Add(New Object() {strItem})
        Next
        ShowInGrid(dgItems, m_dtTable)
        lblItemsLeft.Text = "Items Left: " & m_derDeliveryEvent.DeliveredCartonCount + m_derDeliveryEvent.DeliveredHookCount - m_dtTable.Rows.Count
        butNext.Enabled = ((m_derDeliveryEvent.DeliveredCartonCount + m_derDeliveryEvent.DeliveredHookCount - m_dtTable.Rows.Count) = 0)
        butDeleteItem.Enabled = (dgItems.CurrentRowIndex >= 0)
    End Sub

    ''' <summary>
    ''' Both grid handlers keep the Delete button in step with the current selection.
    ''' </summary>
    Private Sub dgDeliveries_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgItems.Click
        butDeleteItem.Enabled = (dgItems.CurrentRowIndex >= 0)
    End Sub

    Private Sub dgDeliveries_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgItems.CurrentCellChanged
        butDeleteItem.Enabled = (dgItems.CurrentRowIndex >= 0)
    End Sub

    Private Sub butDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDeleteItem.Click
        If dgItems.CurrentRowIndex >= 0 Then

            ' The grid's current row index is used directly as a table row index, so the grid must
            ' show rows in the table's order.
            m_dtTable.Rows.RemoveAt(dgItems.CurrentRowIndex)
            ShowInGrid(dgItems, m_dtTable)

            lblItemsLeft.Text = "Items Left: " & m_derDeliveryEvent.DeliveredCartonCount + m_derDeliveryEvent.DeliveredHookCount - m_dtTable.Rows.Count
            butNext.Enabled = ((m_derDeliveryEvent.DeliveredCartonCount + m_derDeliveryEvent.DeliveredHookCount - m_dtTable.Rows.Count) = 0)
            butDeleteItem.Enabled = (dgItems.CurrentRowIndex >= 0)

        End If

    End Sub

#End Region

End Class
