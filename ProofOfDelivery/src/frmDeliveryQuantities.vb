''' <summary>
''' Collects four delivery counts (cartons, hooks delivered, hooks used, hooks returned) for one
''' delivery row and passes them to a follow-up step. On load the boxes are filled from a stored
''' delivery event record. The caller must set DataRow before either button is pressed, because both
''' buttons read Source, OrderID and DeliveryID from it. Each button builds a fresh record from the
''' row and the typed counts, hands it with the row and picture list to a follow-up dialog (item
''' scanning or payment), and closes this form with OK only when that dialog returns OK. Focus
''' handlers turn the on-screen input panel on while a count box has focus.
''' </summary>
Public Class frmDeliveryQuantities
    Dim m_drRow As DataRow
    ''' <summary>
    ''' Handed on as the same list object to whichever follow-up dialog opens, so any change made to
    ''' it there is seen here too.
    ''' </summary>
    Dim m_lstPictureIDs As List(Of Integer)
    ''' <summary>
    ''' Source of the values Populate shows at load; the buttons never write back to it and build a
    ''' new record instead.
    ''' </summary>
    Dim m_derDeliveryEvent As clsDbDeliveryEvent.DeliveryEventRecord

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

    Private Sub frmDeliveryQuantities_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Populate()
    End Sub

    Private Sub txtHooksUsed_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHooksReturned.GotFocus, txtHooksUsed.GotFocus
        ' Activate the input panel.
        ipPanel.Enabled = True
    End Sub

    ''' <summary>
    ''' When focus moves straight from one count box to another, LostFocus on the old box fires
    ''' before GotFocus on the new one, so the panel ends up enabled.
    ''' </summary>
    Private Sub txtHooksUsed_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHooksReturned.LostFocus, txtHooksUsed.LostFocus
        ' Deactivate the input panel.
        ipPanel.Enabled = False
    End Sub

    Private Sub butScanItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butScanItems.Click
        ' If any box is not a whole number, the click does nothing and shows no message.
        If Integer.TryParse(txtHooksUsed.Text, Nothing) And Integer.TryParse(txtHooksReturned.Text, Nothing) And Integer.TryParse(txtDeliveredCartonCount.Text, Nothing) And Integer.TryParse(txtDeliveredHookCount.Text, Nothing) Then
            Dim derDeliveryEvent As clsDbDeliveryEvent.DeliveryEventRecord
            ' Throws if DataRow was never set or lacks the Source, OrderID or DeliveryID column; a
            ' DBNull in any of them makes the conversion throw.
            derDeliveryEvent = New clsDbDeliveryEvent.DeliveryEventRecord(CStr(m_drRow.Item("Source")), CInt(m_drRow.Item("OrderID")), CInt(m_drRow.Item("DeliveryID")))

            Using supDeliveries As New frmDeliveryItems
                derDeliveryEvent.DeliveredCartonCount = Integer.Parse(Me.txtDeliveredCartonCount.Text)
                derDeliveryEvent.DeliveredHookCount = Integer.Parse(Me.txtDeliveredHookCount.Text)
                derDeliveryEvent.HooksUsed = Integer.Parse(Me.txtHooksUsed.Text)
                derDeliveryEvent.HooksReturned = Integer.Parse(Me.txtHooksReturned.Text)
                supDeliveries.DeliveryEvent = derDeliveryEvent
                supDeliveries.DataRow = Me.m_drRow
                supDeliveries.PictureIDs = Me.m_lstPictureIDs

                ' Setting this form's DialogResult while it is shown modally closes it, so OK from
                ' the follow-up dialog ends the chain with OK. Any other result leaves this form
                ' open, and the next click builds a new record.
                If supDeliveries.ShowDialog() = DialogResult.OK Then
                    Me.DialogResult = DialogResult.OK
                End If
            End Using
        End If
    End Sub

    Private Sub butNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butNext.Click
        ' Same checks and record as the scan button; only the follow-up dialog differs.
        If Integer.TryParse(txtHooksUsed.Text, Nothing) And Integer.TryParse(txtHooksReturned.Text, Nothing) And Integer.TryParse(txtDeliveredCartonCount.Text, Nothing) And Integer.TryParse(txtDeliveredHookCount.Text, Nothing) Then
            Dim derDeliveryEvent As clsDbDeliveryEvent.DeliveryEventRecord
            derDeliveryEvent = New clsDbDeliveryEvent.DeliveryEventRecord(CStr(m_drRow.Item("Source")), CInt(m_drRow.Item("OrderID")), CInt(m_drRow.Item("DeliveryID")))

            Using fmePaymentCollection As New frmDeliveryPayment
                derDeliveryEvent.DeliveredCartonCount = Integer.Parse(Me.txtDeliveredCartonCount.Text)
                derDeliveryEvent.DeliveredHookCount = Integer.Parse(Me.txtDeliveredHookCount.Text)
                derDeliveryEvent.HooksUsed = Integer.Parse(Me.txtHooksUsed.Text)
                derDeliveryEvent.HooksReturned = Integer.Parse(Me.txtHooksReturned.Text)
                fmePaymentCollection.DeliveryEvent = derDeliveryEvent
                fmePaymentCollection.DataRow = Me.m_drRow
                fmePaymentCollection.PictureIDs = Me.m_lstPictureIDs

                If fmePaymentCollection.ShowDialog() = DialogResult.OK Then
                    Me.DialogResult = DialogResult.OK
                End If
            End Using
        End If
    End Sub

    Private Sub Populate()
        ' The boxes get plain digits such as 12, which the buttons' parsing reads back unchanged.
        txtDeliveredCartonCount.Text = CStr(m_derDeliveryEvent.DeliveredCartonCount)
        txtDeliveredHookCount.Text = CStr(m_derDeliveryEvent.DeliveredHookCount)
        txtHooksUsed.Text = CStr(m_derDeliveryEvent.HooksUsed)
        txtHooksReturned.Text = CStr(m_derDeliveryEvent.HooksReturned)
    End Sub

    Private Sub txtDeliveredCartonCount_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDeliveredCartonCount.GotFocus, txtDeliveredHookCount.GotFocus
        ' Activate the input panel.
        ipPanel.Enabled = True
    End Sub

    Private Sub txtDeliveredCartonCount_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDeliveredCartonCount.LostFocus, txtDeliveredHookCount.LostFocus
        ' Deactivate the input panel.
        ipPanel.Enabled = False
    End Sub
End Class
