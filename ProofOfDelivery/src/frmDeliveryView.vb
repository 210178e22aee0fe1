''' <summary>
''' Shows one delivery's details from a DataRow and lets the user start that delivery through a
''' frmDeliveryStart dialog. The row must be assigned before the form loads, because Load fills the
''' labels from it at once. Confirming the start dialog with OK passes OK back to whoever opened
''' this form.
''' </summary>
Public Class frmDeliveryView
    ''' <summary>
    ''' The delivery row on display; the same reference is handed unchanged to frmDeliveryStart.
    ''' </summary>
    Private m_drRow As DataRow

#Region " Public Properties "
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Summary: Public property
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Property DataRow() As DataRow
        Get
            ' Returns the stored reference, so changes made through it affect the row this form
            ' shows.
            Return m_drRow
        End Get
        Set(ByVal Value As DataRow)
            ' Set property
            m_drRow = Value
        End Set
    End Property

#End Region

#Region " Form Events "
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Summary: Form Load Handler
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub frmDeliveryView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Labels are filled only once, here. A missing row, or a DBNull in any column read, throws
        ' when cast to String. Suburb, state and postcode are joined by two spaces each, e.g. "X
        ' Y  Z".
        Me.Populate()
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Summary: Delivery Button Click Handler
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub butDeliver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDeliver.Click
        ' Initialise local objects
        Using frmDeliverStart As New frmDeliveryStart
            ' Set public properties
            frmDeliverStart.DataRow = m_drRow
            ' Show form
            If frmDeliverStart.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Setting DialogResult closes this form when it is shown modally, and reports OK
                ' to its caller; any other result keeps it open.
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        End Using
    End Sub
#End Region

#Region " Private Functions "
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Summary: Populate the delivery information to the form
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub Populate()
        ' Order number
        Me.lblOrderNo.Text = CType(m_drRow("OrderNumber"), String)
        ' Delivery company name
        Me.lblCompanyName.Text = CType(m_drRow("CompanyName"), String)
        ' Delivery address
        Me.lblDeliverAddress.Text = CType(m_drRow("DeliverAddress"), String)
        ' Suburb, state, postcode
        Me.lblSuburbStatePostcode.Text = CType(m_drRow("DeliverSuburb"), String) & "  " & CType(m_drRow("DeliverState"), String) & "  " & CType(m_drRow("DeliverPostCode"), String)
        ' Instructions
        Me.lblInstructions.Text = CType(m_drRow("Instructions"), String)
    End Sub

#End Region
End Class
' End of File
