<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDeliveryView
    Inherits LockedForm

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
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblCompanyName = New System.Windows.Forms.Label
        Me.lblDeliverAddress = New System.Windows.Forms.Label
        Me.lblSuburbStatePostcode = New System.Windows.Forms.Label
        Me.lblOrderNoLabel = New System.Windows.Forms.Label
        Me.lblOrderNo = New System.Windows.Forms.Label
        Me.lblInstructions = New System.Windows.Forms.Label
        Me.butDeliver = New System.Windows.Forms.Button
        Me.butCancel = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.Location = New System.Drawing.Point(3, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(234, 30)
        Me.lblTitle.Text = "Delivery"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblCompanyName
        '
        Me.lblCompanyName.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblCompanyName.Location = New System.Drawing.Point(3, 56)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(234, 22)
        Me.lblCompanyName.Text = "Sample Company Pty Ltd"
        '
        'lblDeliverAddress
        '
        Me.lblDeliverAddress.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblDeliverAddress.Location = New System.Drawing.Point(3, 78)
        Me.lblDeliverAddress.Name = "lblDeliverAddress"
        Me.lblDeliverAddress.Size = New System.Drawing.Size(234, 30)
        Me.lblDeliverAddress.Text = "Some random addres" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "12 Sample Street"
        '
        'lblSuburbStatePostcode
        '
        Me.lblSuburbStatePostcode.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSuburbStatePostcode.Location = New System.Drawing.Point(3, 108)
        Me.lblSuburbStatePostcode.Name = "lblSuburbStatePostcode"
        Me.lblSuburbStatePostcode.Size = New System.Drawing.Size(234, 17)
        Me.lblSuburbStatePostcode.Text = "Sampletown"
        '
        'lblOrderNoLabel
        '
        Me.lblOrderNoLabel.Location = New System.Drawing.Point(3, 39)
        Me.lblOrderNoLabel.Name = "lblOrderNoLabel"
        Me.lblOrderNoLabel.Size = New System.Drawing.Size(63, 17)
        Me.lblOrderNoLabel.Text = "Order No:"
        '
        'lblOrderNo
        '
        Me.lblOrderNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOrderNo.Location = New System.Drawing.Point(73, 39)
        Me.lblOrderNo.Name = "lblOrderNo"
        Me.lblOrderNo.Size = New System.Drawing.Size(164, 17)
        Me.lblOrderNo.Text = "00000123"
        '
        'lblInstructions
        '
        Me.lblInstructions.Location = New System.Drawing.Point(3, 125)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Size = New System.Drawing.Size(234, 144)
        Me.lblInstructions.Text = "Instructions go here..." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Instructions go here..." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Instructions g" & _
            "o here..." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Instructions go here..." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Instr" & _
            "uctions go here..." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Instructions go here..."
        '
        'butDeliver
        '
        Me.butDeliver.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butDeliver.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.butDeliver.Location = New System.Drawing.Point(123, 272)
        Me.butDeliver.Name = "butDeliver"
        Me.butDeliver.Size = New System.Drawing.Size(114, 45)
        Me.butDeliver.TabIndex = 13
        Me.butDeliver.Text = "Deliver"
        '
        'butCancel
        '
        Me.butCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.butCancel.Location = New System.Drawing.Point(3, 272)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(114, 45)
        Me.butCancel.TabIndex = 12
        Me.butCancel.Text = "Back"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlText
        Me.Panel1.Location = New System.Drawing.Point(3, 33)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(234, 3)
        '
        'frmDeliveryView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 320)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.butDeliver)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.lblInstructions)
        Me.Controls.Add(Me.lblOrderNo)
        Me.Controls.Add(Me.lblOrderNoLabel)
        Me.Controls.Add(Me.lblSuburbStatePostcode)
        Me.Controls.Add(Me.lblDeliverAddress)
        Me.Controls.Add(Me.lblCompanyName)
        Me.Controls.Add(Me.lblTitle)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.MinimizeBox = False
        Me.Name = "frmDeliveryView"
        Me.Text = "Delivery"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblCompanyName As System.Windows.Forms.Label
    Friend WithEvents lblDeliverAddress As System.Windows.Forms.Label
    Friend WithEvents lblSuburbStatePostcode As System.Windows.Forms.Label
    Friend WithEvents lblOrderNoLabel As System.Windows.Forms.Label
    Friend WithEvents lblOrderNo As System.Windows.Forms.Label
    Friend WithEvents lblInstructions As System.Windows.Forms.Label
    Friend WithEvents butDeliver As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
