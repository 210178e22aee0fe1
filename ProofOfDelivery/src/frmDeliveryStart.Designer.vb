<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDeliveryStart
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
        Me.butNext = New System.Windows.Forms.Button
        Me.butCancel = New System.Windows.Forms.Button
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblInstructions = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.butPhotos = New System.Windows.Forms.Button
        Me.lblOrderNumberLabel = New System.Windows.Forms.Label
        Me.lblInvoiceNoLabel = New System.Windows.Forms.Label
        Me.lblCartonCountLabel = New System.Windows.Forms.Label
        Me.lblHookCountLabel = New System.Windows.Forms.Label
        Me.lblOrderNumber = New System.Windows.Forms.Label
        Me.lblInvoiceNo = New System.Windows.Forms.Label
        Me.lblCartonCount = New System.Windows.Forms.Label
        Me.lblHookCount = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'butNext
        '
        Me.butNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butNext.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.butNext.Location = New System.Drawing.Point(123, 272)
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
        Me.butCancel.Location = New System.Drawing.Point(3, 272)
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
        Me.lblTitle.Text = "Delivery"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblInstructions
        '
        Me.lblInstructions.Location = New System.Drawing.Point(3, 34)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Size = New System.Drawing.Size(234, 17)
        Me.lblInstructions.Text = "Enter delivery details below."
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
        'butPhotos
        '
        Me.butPhotos.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butPhotos.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.butPhotos.Location = New System.Drawing.Point(3, 221)
        Me.butPhotos.Name = "butPhotos"
        Me.butPhotos.Size = New System.Drawing.Size(234, 45)
        Me.butPhotos.TabIndex = 31
        Me.butPhotos.Text = "Take Photo"
        '
        'lblOrderNumberLabel
        '
        Me.lblOrderNumberLabel.Location = New System.Drawing.Point(3, 60)
        Me.lblOrderNumberLabel.Name = "lblOrderNumberLabel"
        Me.lblOrderNumberLabel.Size = New System.Drawing.Size(114, 17)
        Me.lblOrderNumberLabel.Text = "Order #:"
        '
        'lblInvoiceNoLabel
        '
        Me.lblInvoiceNoLabel.Location = New System.Drawing.Point(3, 77)
        Me.lblInvoiceNoLabel.Name = "lblInvoiceNoLabel"
        Me.lblInvoiceNoLabel.Size = New System.Drawing.Size(114, 17)
        Me.lblInvoiceNoLabel.Text = "Invoice #:"
        '
        'lblCartonCountLabel
        '
        Me.lblCartonCountLabel.Location = New System.Drawing.Point(3, 94)
        Me.lblCartonCountLabel.Name = "lblCartonCountLabel"
        Me.lblCartonCountLabel.Size = New System.Drawing.Size(114, 17)
        Me.lblCartonCountLabel.Text = "Carton Count:"
        '
        'lblHookCountLabel
        '
        Me.lblHookCountLabel.Location = New System.Drawing.Point(3, 111)
        Me.lblHookCountLabel.Name = "lblHookCountLabel"
        Me.lblHookCountLabel.Size = New System.Drawing.Size(114, 17)
        Me.lblHookCountLabel.Text = "Hook Count:"
        '
        'lblOrderNumber
        '
        Me.lblOrderNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOrderNumber.Location = New System.Drawing.Point(123, 60)
        Me.lblOrderNumber.Name = "lblOrderNumber"
        Me.lblOrderNumber.Size = New System.Drawing.Size(114, 17)
        Me.lblOrderNumber.Text = "#"
        '
        'lblInvoiceNo
        '
        Me.lblInvoiceNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInvoiceNo.Location = New System.Drawing.Point(123, 77)
        Me.lblInvoiceNo.Name = "lblInvoiceNo"
        Me.lblInvoiceNo.Size = New System.Drawing.Size(114, 17)
        Me.lblInvoiceNo.Text = "#"
        '
        'lblCartonCount
        '
        Me.lblCartonCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCartonCount.Location = New System.Drawing.Point(123, 94)
        Me.lblCartonCount.Name = "lblCartonCount"
        Me.lblCartonCount.Size = New System.Drawing.Size(114, 17)
        Me.lblCartonCount.Text = "#"
        '
        'lblHookCount
        '
        Me.lblHookCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHookCount.Location = New System.Drawing.Point(123, 111)
        Me.lblHookCount.Name = "lblHookCount"
        Me.lblHookCount.Size = New System.Drawing.Size(114, 17)
        Me.lblHookCount.Text = "#"
        '
        'frmDeliveryStart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 320)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblHookCount)
        Me.Controls.Add(Me.lblCartonCount)
        Me.Controls.Add(Me.lblInvoiceNo)
        Me.Controls.Add(Me.lblOrderNumber)
        Me.Controls.Add(Me.lblHookCountLabel)
        Me.Controls.Add(Me.lblCartonCountLabel)
        Me.Controls.Add(Me.lblInvoiceNoLabel)
        Me.Controls.Add(Me.lblOrderNumberLabel)
        Me.Controls.Add(Me.butPhotos)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblInstructions)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.butNext)
        Me.Controls.Add(Me.butCancel)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(0, 0)
        Me.MinimizeBox = False
        Me.Name = "frmDeliveryStart"
        Me.Text = "Delivery"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents butNext As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblInstructions As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents butPhotos As System.Windows.Forms.Button
    Friend WithEvents lblOrderNumberLabel As System.Windows.Forms.Label
    Friend WithEvents lblInvoiceNoLabel As System.Windows.Forms.Label
    Friend WithEvents lblCartonCountLabel As System.Windows.Forms.Label
    Friend WithEvents lblHookCountLabel As System.Windows.Forms.Label
    Friend WithEvents lblOrderNumber As System.Windows.Forms.Label
    Friend WithEvents lblInvoiceNo As System.Windows.Forms.Label
    Friend WithEvents lblCartonCount As System.Windows.Forms.Label
    Friend WithEvents lblHookCount As System.Windows.Forms.Label
End Class
