<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDeliveryPayment
    Inherits ProofOfDelivery.LockedForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.butNext = New System.Windows.Forms.Button
        Me.butCancel = New System.Windows.Forms.Button
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblPaymentTypeLabel = New System.Windows.Forms.Label
        Me.lblPaymentAmountLabel = New System.Windows.Forms.Label
        Me.cbPaymentType = New System.Windows.Forms.ComboBox
        Me.txtPaymentAmount = New System.Windows.Forms.TextBox
        Me.lblPersonLabel = New System.Windows.Forms.Label
        Me.txtPerson = New System.Windows.Forms.TextBox
        Me.lblInstructions = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.ipInput = New Microsoft.WindowsCE.Forms.InputPanel(Me.components)
        Me.SuspendLayout()
        '
        'butNext
        '
        Me.butNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butNext.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.butNext.Location = New System.Drawing.Point(123, 246)
        Me.butNext.Name = "butNext"
        Me.butNext.Size = New System.Drawing.Size(114, 45)
        Me.butNext.TabIndex = 15
        Me.butNext.Text = "Next"
        '
        'butCancel
        '
        Me.butCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.butCancel.Location = New System.Drawing.Point(3, 246)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(114, 45)
        Me.butCancel.TabIndex = 14
        Me.butCancel.Text = "Back"
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.Location = New System.Drawing.Point(3, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(234, 30)
        Me.lblTitle.Text = "Payment"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblPaymentTypeLabel
        '
        Me.lblPaymentTypeLabel.Location = New System.Drawing.Point(3, 63)
        Me.lblPaymentTypeLabel.Name = "lblPaymentTypeLabel"
        Me.lblPaymentTypeLabel.Size = New System.Drawing.Size(89, 22)
        Me.lblPaymentTypeLabel.Text = "Payment Type:"
        '
        'lblPaymentAmountLabel
        '
        Me.lblPaymentAmountLabel.Location = New System.Drawing.Point(3, 92)
        Me.lblPaymentAmountLabel.Name = "lblPaymentAmountLabel"
        Me.lblPaymentAmountLabel.Size = New System.Drawing.Size(90, 21)
        Me.lblPaymentAmountLabel.Text = "Payment Amt:"
        '
        'cbPaymentType
        '
        Me.cbPaymentType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbPaymentType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.cbPaymentType.Location = New System.Drawing.Point(99, 63)
        Me.cbPaymentType.Name = "cbPaymentType"
        Me.cbPaymentType.Size = New System.Drawing.Size(138, 22)
        Me.cbPaymentType.TabIndex = 20
        '
        'txtPaymentAmount
        '
        Me.txtPaymentAmount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPaymentAmount.Location = New System.Drawing.Point(99, 92)
        Me.txtPaymentAmount.Name = "txtPaymentAmount"
        Me.txtPaymentAmount.Size = New System.Drawing.Size(138, 21)
        Me.txtPaymentAmount.TabIndex = 21
        '
        'lblPersonLabel
        '
        Me.lblPersonLabel.Location = New System.Drawing.Point(3, 147)
        Me.lblPersonLabel.Name = "lblPersonLabel"
        Me.lblPersonLabel.Size = New System.Drawing.Size(89, 21)
        Me.lblPersonLabel.Text = "Accepted By:"
        '
        'txtPerson
        '
        Me.txtPerson.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPerson.Location = New System.Drawing.Point(99, 147)
        Me.txtPerson.Name = "txtPerson"
        Me.txtPerson.Size = New System.Drawing.Size(138, 21)
        Me.txtPerson.TabIndex = 26
        '
        'lblInstructions
        '
        Me.lblInstructions.Location = New System.Drawing.Point(3, 34)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Size = New System.Drawing.Size(234, 17)
        Me.lblInstructions.Text = "Enter any payment details below."
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlText
        Me.Panel1.Location = New System.Drawing.Point(3, 54)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(234, 3)
        '
        'frmDeliveryPayment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 294)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblInstructions)
        Me.Controls.Add(Me.txtPerson)
        Me.Controls.Add(Me.lblPersonLabel)
        Me.Controls.Add(Me.txtPaymentAmount)
        Me.Controls.Add(Me.cbPaymentType)
        Me.Controls.Add(Me.lblPaymentAmountLabel)
        Me.Controls.Add(Me.lblPaymentTypeLabel)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.butNext)
        Me.Controls.Add(Me.butCancel)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmDeliveryPayment"
        Me.Text = "Delivery"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents butNext As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblPaymentTypeLabel As System.Windows.Forms.Label
    Friend WithEvents lblPaymentAmountLabel As System.Windows.Forms.Label
    Friend WithEvents cbPaymentType As System.Windows.Forms.ComboBox
    Friend WithEvents txtPaymentAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblPersonLabel As System.Windows.Forms.Label
    Friend WithEvents txtPerson As System.Windows.Forms.TextBox
    Friend WithEvents lblInstructions As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents ipInput As Microsoft.WindowsCE.Forms.InputPanel
End Class
