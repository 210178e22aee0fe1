<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDeliveryAccept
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
        Me.butAccept = New System.Windows.Forms.Button
        Me.butCancel = New System.Windows.Forms.Button
        Me.RotatedLabel3 = New ProofOfDelivery.RotatedLabel
        Me.RotatedLabel2 = New ProofOfDelivery.RotatedLabel
        Me.rlName = New ProofOfDelivery.RotatedLabel
        Me.rlNameLabel = New ProofOfDelivery.RotatedLabel
        Me.RotatedLabel1 = New ProofOfDelivery.RotatedLabel
        Me.rlCartonCount = New ProofOfDelivery.RotatedLabel
        Me.rlCartonCountLabel = New ProofOfDelivery.RotatedLabel
        Me.rlHookCount = New ProofOfDelivery.RotatedLabel
        Me.rlHookCountLabel = New ProofOfDelivery.RotatedLabel
        Me.rlOrderNum = New ProofOfDelivery.RotatedLabel
        Me.rlOrderNumLabel = New ProofOfDelivery.RotatedLabel
        Me.rlInvoiceNum = New ProofOfDelivery.RotatedLabel
        Me.rlInvoiceNumLabel = New ProofOfDelivery.RotatedLabel
        Me.rlCompany = New ProofOfDelivery.RotatedLabel
        Me.rlCompanyLabel = New ProofOfDelivery.RotatedLabel
        Me.scSignature = New ProofOfDelivery.SignatureCapture
        Me.SuspendLayout()
        '
        'butAccept
        '
        Me.butAccept.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butAccept.Location = New System.Drawing.Point(123, 292)
        Me.butAccept.Name = "butAccept"
        Me.butAccept.Size = New System.Drawing.Size(114, 25)
        Me.butAccept.TabIndex = 12
        Me.butAccept.Text = "Accept"
        '
        'butCancel
        '
        Me.butCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Location = New System.Drawing.Point(3, 292)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(114, 25)
        Me.butCancel.TabIndex = 11
        Me.butCancel.Text = "Back"
        '
        'RotatedLabel3
        '
        Me.RotatedLabel3.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.RotatedLabel3.Location = New System.Drawing.Point(3, 110)
        Me.RotatedLabel3.Name = "RotatedLabel3"
        Me.RotatedLabel3.Size = New System.Drawing.Size(234, 13)
        Me.RotatedLabel3.TabIndex = 21
        Me.RotatedLabel3.Text = "and are undamaged before signing."
        Me.RotatedLabel3.TextRotation = ProofOfDelivery.RotatedLabelDirection.Clockwise
        '
        'RotatedLabel2
        '
        Me.RotatedLabel2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.RotatedLabel2.Location = New System.Drawing.Point(3, 122)
        Me.RotatedLabel2.Name = "RotatedLabel2"
        Me.RotatedLabel2.Size = New System.Drawing.Size(234, 13)
        Me.RotatedLabel2.TabIndex = 20
        Me.RotatedLabel2.Text = "Please make sure all items have been delivered"
        Me.RotatedLabel2.TextRotation = ProofOfDelivery.RotatedLabelDirection.Clockwise
        '
        'rlName
        '
        Me.rlName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rlName.Location = New System.Drawing.Point(3, 163)
        Me.rlName.Name = "rlName"
        Me.rlName.Size = New System.Drawing.Size(168, 16)
        Me.rlName.TabIndex = 19
        Me.rlName.Text = "Alex Sample"
        Me.rlName.TextRotation = ProofOfDelivery.RotatedLabelDirection.Clockwise
        '
        'rlNameLabel
        '
        Me.rlNameLabel.Location = New System.Drawing.Point(177, 163)
        Me.rlNameLabel.Name = "rlNameLabel"
        Me.rlNameLabel.Size = New System.Drawing.Size(60, 16)
        Me.rlNameLabel.TabIndex = 18
        Me.rlNameLabel.Text = "Name:"
        Me.rlNameLabel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rlNameLabel.TextRotation = ProofOfDelivery.RotatedLabelDirection.Clockwise
        '
        'RotatedLabel1
        '
        Me.RotatedLabel1.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.RotatedLabel1.Location = New System.Drawing.Point(3, 251)
        Me.RotatedLabel1.Name = "RotatedLabel1"
        Me.RotatedLabel1.Size = New System.Drawing.Size(234, 35)
        Me.RotatedLabel1.TabIndex = 17
        Me.RotatedLabel1.Text = "Accept Delivery"
        Me.RotatedLabel1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.RotatedLabel1.TextRotation = ProofOfDelivery.RotatedLabelDirection.Clockwise
        '
        'rlCartonCount
        '
        Me.rlCartonCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rlCartonCount.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rlCartonCount.Location = New System.Drawing.Point(3, 141)
        Me.rlCartonCount.Name = "rlCartonCount"
        Me.rlCartonCount.Size = New System.Drawing.Size(35, 16)
        Me.rlCartonCount.TabIndex = 16
        Me.rlCartonCount.Text = "0"
        Me.rlCartonCount.TextRotation = ProofOfDelivery.RotatedLabelDirection.Clockwise
        '
        'rlCartonCountLabel
        '
        Me.rlCartonCountLabel.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rlCartonCountLabel.Location = New System.Drawing.Point(44, 141)
        Me.rlCartonCountLabel.Name = "rlCartonCountLabel"
        Me.rlCartonCountLabel.Size = New System.Drawing.Size(73, 16)
        Me.rlCartonCountLabel.TabIndex = 15
        Me.rlCartonCountLabel.Text = "Cartons:"
        Me.rlCartonCountLabel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rlCartonCountLabel.TextRotation = ProofOfDelivery.RotatedLabelDirection.Clockwise
        '
        'rlHookCount
        '
        Me.rlHookCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rlHookCount.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rlHookCount.Location = New System.Drawing.Point(123, 141)
        Me.rlHookCount.Name = "rlHookCount"
        Me.rlHookCount.Size = New System.Drawing.Size(35, 16)
        Me.rlHookCount.TabIndex = 14
        Me.rlHookCount.Text = "5"
        Me.rlHookCount.TextRotation = ProofOfDelivery.RotatedLabelDirection.Clockwise
        '
        'rlHookCountLabel
        '
        Me.rlHookCountLabel.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rlHookCountLabel.Location = New System.Drawing.Point(164, 141)
        Me.rlHookCountLabel.Name = "rlHookCountLabel"
        Me.rlHookCountLabel.Size = New System.Drawing.Size(73, 16)
        Me.rlHookCountLabel.TabIndex = 13
        Me.rlHookCountLabel.Text = "Hooks:"
        Me.rlHookCountLabel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rlHookCountLabel.TextRotation = ProofOfDelivery.RotatedLabelDirection.Clockwise
        '
        'rlOrderNum
        '
        Me.rlOrderNum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rlOrderNum.Location = New System.Drawing.Point(3, 185)
        Me.rlOrderNum.Name = "rlOrderNum"
        Me.rlOrderNum.Size = New System.Drawing.Size(168, 16)
        Me.rlOrderNum.TabIndex = 6
        Me.rlOrderNum.Text = "000000189"
        Me.rlOrderNum.TextRotation = ProofOfDelivery.RotatedLabelDirection.Clockwise
        '
        'rlOrderNumLabel
        '
        Me.rlOrderNumLabel.Location = New System.Drawing.Point(177, 185)
        Me.rlOrderNumLabel.Name = "rlOrderNumLabel"
        Me.rlOrderNumLabel.Size = New System.Drawing.Size(60, 16)
        Me.rlOrderNumLabel.TabIndex = 5
        Me.rlOrderNumLabel.Text = "Order #:"
        Me.rlOrderNumLabel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rlOrderNumLabel.TextRotation = ProofOfDelivery.RotatedLabelDirection.Clockwise
        '
        'rlInvoiceNum
        '
        Me.rlInvoiceNum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rlInvoiceNum.Location = New System.Drawing.Point(3, 207)
        Me.rlInvoiceNum.Name = "rlInvoiceNum"
        Me.rlInvoiceNum.Size = New System.Drawing.Size(168, 16)
        Me.rlInvoiceNum.TabIndex = 4
        Me.rlInvoiceNum.Text = "0119985689"
        Me.rlInvoiceNum.TextRotation = ProofOfDelivery.RotatedLabelDirection.Clockwise
        '
        'rlInvoiceNumLabel
        '
        Me.rlInvoiceNumLabel.Location = New System.Drawing.Point(177, 207)
        Me.rlInvoiceNumLabel.Name = "rlInvoiceNumLabel"
        Me.rlInvoiceNumLabel.Size = New System.Drawing.Size(60, 16)
        Me.rlInvoiceNumLabel.TabIndex = 3
        Me.rlInvoiceNumLabel.Text = "Invoice #:"
        Me.rlInvoiceNumLabel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rlInvoiceNumLabel.TextRotation = ProofOfDelivery.RotatedLabelDirection.Clockwise
        '
        'rlCompany
        '
        Me.rlCompany.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rlCompany.Location = New System.Drawing.Point(3, 229)
        Me.rlCompany.Name = "rlCompany"
        Me.rlCompany.Size = New System.Drawing.Size(168, 16)
        Me.rlCompany.TabIndex = 2
        Me.rlCompany.Text = "Sample Trading Pty Ltd"
        Me.rlCompany.TextRotation = ProofOfDelivery.RotatedLabelDirection.Clockwise
        '
        'rlCompanyLabel
        '
        Me.rlCompanyLabel.Location = New System.Drawing.Point(177, 229)
        Me.rlCompanyLabel.Name = "rlCompanyLabel"
        Me.rlCompanyLabel.Size = New System.Drawing.Size(60, 16)
        Me.rlCompanyLabel.TabIndex = 1
        Me.rlCompanyLabel.Text = "Company:"
        Me.rlCompanyLabel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rlCompanyLabel.TextRotation = ProofOfDelivery.RotatedLabelDirection.Clockwise
        '
        'scSignature
        '
        Me.scSignature.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.scSignature.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Regular)
        Me.scSignature.Location = New System.Drawing.Point(3, 4)
        Me.scSignature.Name = "scSignature"
        Me.scSignature.Rotate = True
        Me.scSignature.Size = New System.Drawing.Size(234, 100)
        Me.scSignature.TabIndex = 0
        '
        'frmDeliveryAccept
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(240, 320)
        Me.ControlBox = False
        Me.Controls.Add(Me.RotatedLabel3)
        Me.Controls.Add(Me.RotatedLabel2)
        Me.Controls.Add(Me.rlName)
        Me.Controls.Add(Me.rlNameLabel)
        Me.Controls.Add(Me.RotatedLabel1)
        Me.Controls.Add(Me.rlCartonCount)
        Me.Controls.Add(Me.rlCartonCountLabel)
        Me.Controls.Add(Me.rlHookCount)
        Me.Controls.Add(Me.rlHookCountLabel)
        Me.Controls.Add(Me.butAccept)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.rlOrderNum)
        Me.Controls.Add(Me.rlOrderNumLabel)
        Me.Controls.Add(Me.rlInvoiceNum)
        Me.Controls.Add(Me.rlInvoiceNumLabel)
        Me.Controls.Add(Me.rlCompany)
        Me.Controls.Add(Me.rlCompanyLabel)
        Me.Controls.Add(Me.scSignature)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.MinimizeBox = False
        Me.Name = "frmDeliveryAccept"
        Me.Text = "Delivery"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents scSignature As ProofOfDelivery.SignatureCapture
    Friend WithEvents rlCompanyLabel As ProofOfDelivery.RotatedLabel
    Friend WithEvents rlCompany As ProofOfDelivery.RotatedLabel
    Friend WithEvents rlInvoiceNum As ProofOfDelivery.RotatedLabel
    Friend WithEvents rlInvoiceNumLabel As ProofOfDelivery.RotatedLabel
    Friend WithEvents rlOrderNum As ProofOfDelivery.RotatedLabel
    Friend WithEvents rlOrderNumLabel As ProofOfDelivery.RotatedLabel
    Friend WithEvents butAccept As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents rlHookCount As ProofOfDelivery.RotatedLabel
    Friend WithEvents rlHookCountLabel As ProofOfDelivery.RotatedLabel
    Friend WithEvents rlCartonCount As ProofOfDelivery.RotatedLabel
    Friend WithEvents rlCartonCountLabel As ProofOfDelivery.RotatedLabel
    Friend WithEvents RotatedLabel1 As ProofOfDelivery.RotatedLabel
    Friend WithEvents rlName As ProofOfDelivery.RotatedLabel
    Friend WithEvents rlNameLabel As ProofOfDelivery.RotatedLabel
    Friend WithEvents RotatedLabel2 As ProofOfDelivery.RotatedLabel
    Friend WithEvents RotatedLabel3 As ProofOfDelivery.RotatedLabel
End Class
