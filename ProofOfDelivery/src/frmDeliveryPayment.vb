' Collects the payment type, amount and accepting person for a delivery event, then moves on to
' the acceptance step. Callers set DataRow, PictureIDs and DeliveryEvent before showing the form,
' because Load reads the event record to fill the controls. Next writes the control values back
' into the event record and passes the same row, pictures and event to frmDeliveryAccept.
Imports System.Data.SqlServerCe

Public Class frmDeliveryPayment
    Inherits ProofOfDelivery.LockedForm

    Private m_dtPaymentTypes As DataTable
    Private m_drRow As DataRow
    Private m_lstPictureIDs As List(Of Integer)
    Private m_derDeliveryEvent As clsDbDeliveryEvent.DeliveryEventRecord

    Public Property DataRow() As DataRow
        Get
            Return m_drRow
        End Get
        Set(ByVal Value As DataRow)
            m_drRow = Value
        End Set
    End Property

    Public Property PictureIDs() As List(Of Integer)
        Get
            Return m_lstPictureIDs
        End Get
        Set(ByVal Value As List(Of Integer))
            m_lstPictureIDs = Value
        End Set
    End Property

    Public Property DeliveryEvent() As clsDbDeliveryEvent.DeliveryEventRecord
        Get
            Return m_derDeliveryEvent
        End Get
        Set(ByVal Value As clsDbDeliveryEvent.DeliveryEventRecord)
            m_derDeliveryEvent = Value
        End Set
    End Property

    Private Sub frmDeliveryPayment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Populate()
    End Sub

    Private Sub butNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNext.Click
        If IsNumeric(txtPaymentAmount.Text) Then
            ' "Account" is stored as an empty payment type with amount 0, so typing "12.50" under
            ' Account still saves 0. Populate maps an empty type back to "Account" on reload.
            If cbPaymentType.Text = "Account" Then
                m_derDeliveryEvent.PaymentType = ""
                m_derDeliveryEvent.PaymentAmount = 0
                m_derDeliveryEvent.AcceptPerson = txtPerson.Text
            Else
                m_derDeliveryEvent.PaymentType = cbPaymentType.Text
                m_derDeliveryEvent.PaymentAmount = Decimal.Parse(txtPaymentAmount.Text)
                m_derDeliveryEvent.AcceptPerson = txtPerson.Text
            End If
            Using frmNext As New frmDeliveryAccept
                frmNext.DataRow = m_drRow
                frmNext.PhotoIDs = m_lstPictureIDs
                frmNext.DeliveryEvent = m_derDeliveryEvent
                ' This form closes with OK only when the acceptance step returns OK. Otherwise it
                ' stays open, so the user can edit and press Next again.
                If frmNext.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                End If
            End Using
        Else
            MsgBox("Please enter a valid payment amount.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "Error")
            txtPaymentAmount.Focus()
        End If
    End Sub

    Private Sub Populate()
        Dim drNewRow As DataRow

        'Load payment types
        m_dtPaymentTypes = clsDbPaymentType.SelectDataTable()
        ' Adds an "Account" row with ID 0 at index 0, so it is listed first and selected by
        ' default.
        drNewRow = m_dtPaymentTypes.NewRow
        drNewRow.Item("PaymentTypeID") = 0
        drNewRow.Item("PaymentName") = "Account"
        m_dtPaymentTypes.Rows.InsertAt(drNewRow, 0)
        cbPaymentType.DisplayMember = "PaymentName"
        ' The value is the name, so setting the combo's Text below selects the matching payment
        ' type by name.
        cbPaymentType.ValueMember = "PaymentName"
        cbPaymentType.DataSource = m_dtPaymentTypes
        cbPaymentType.SelectedIndex = 0
        If m_derDeliveryEvent.PaymentType Is Nothing OrElse m_derDeliveryEvent.PaymentType.Length = 0 Then
            cbPaymentType.Text = "Account"
        Else
            cbPaymentType.Text = m_derDeliveryEvent.PaymentType
        End If
        ' N2 shows an amount such as 0 as "0.00".
        txtPaymentAmount.Text = m_derDeliveryEvent.PaymentAmount.ToString("N2")
        txtPerson.Text = m_derDeliveryEvent.AcceptPerson
    End Sub

    Private Sub Textbox_GotFocus() Handles txtPaymentAmount.GotFocus, txtPerson.GotFocus
        ' The input panel is enabled only while one of the two text boxes has focus.
        ipInput.Enabled = True
    End Sub

    Private Sub Textbox_LostFocus() Handles txtPaymentAmount.LostFocus, txtPerson.LostFocus
        ipInput.Enabled = False
    End Sub

    Private Sub cbPaymentType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbPaymentType.SelectedIndexChanged
        txtPaymentAmount.Enabled = cbPaymentType.Text <> "Account"
    End Sub

    Private Sub cbPaymentType_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbPaymentType.TextChanged
        ' Both handlers apply the same rule, so the amount box stays in step whichever combo event
        ' fires.
        txtPaymentAmount.Enabled = cbPaymentType.Text <> "Account"
    End Sub

End Class
