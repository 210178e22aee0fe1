<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDeliveryList
    Inherits LockedForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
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
        Me.lblSelectLabel = New System.Windows.Forms.Label
        Me.butSelect = New System.Windows.Forms.Button
        Me.butCancel = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblInstructions = New System.Windows.Forms.Label
        Me.lblInvoiceNoLabel = New System.Windows.Forms.Label
        Me.txtInvoiceNo = New System.Windows.Forms.TextBox
        Me.butGo = New System.Windows.Forms.Button
        Me.ipInput = New Microsoft.WindowsCE.Forms.InputPanel(Me.components)
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.dgDeliveries = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.rbInitial = New System.Windows.Forms.RadioButton
        Me.rbSupplementary = New System.Windows.Forms.RadioButton
        Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.SuspendLayout()
        '
        'lblSelectLabel
        '
        Me.lblSelectLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelectLabel.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblSelectLabel.Location = New System.Drawing.Point(3, 0)
        Me.lblSelectLabel.Name = "lblSelectLabel"
        Me.lblSelectLabel.Size = New System.Drawing.Size(234, 30)
        Me.lblSelectLabel.Text = "Select Delivery"
        Me.lblSelectLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'butSelect
        '
        Me.butSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butSelect.Enabled = False
        Me.butSelect.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.butSelect.Location = New System.Drawing.Point(145, 272)
        Me.butSelect.Name = "butSelect"
        Me.butSelect.Size = New System.Drawing.Size(92, 45)
        Me.butSelect.TabIndex = 5
        Me.butSelect.Text = "Select"
        '
        'butCancel
        '
        Me.butCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.butCancel.Location = New System.Drawing.Point(3, 272)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(92, 45)
        Me.butCancel.TabIndex = 4
        Me.butCancel.Text = "Back"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlText
        Me.Panel1.Location = New System.Drawing.Point(3, 33)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(234, 3)
        '
        'lblInstructions
        '
        Me.lblInstructions.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.lblInstructions.Location = New System.Drawing.Point(3, 39)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Size = New System.Drawing.Size(234, 16)
        Me.lblInstructions.Text = "Scan invoice number or enter/select below."
        '
        'lblInvoiceNoLabel
        '
        Me.lblInvoiceNoLabel.Location = New System.Drawing.Point(3, 84)
        Me.lblInvoiceNoLabel.Name = "lblInvoiceNoLabel"
        Me.lblInvoiceNoLabel.Size = New System.Drawing.Size(50, 20)
        Me.lblInvoiceNoLabel.Text = "Inv. #:"
        '
        'txtInvoiceNo
        '
        Me.txtInvoiceNo.Location = New System.Drawing.Point(59, 83)
        Me.txtInvoiceNo.Name = "txtInvoiceNo"
        Me.txtInvoiceNo.Size = New System.Drawing.Size(138, 21)
        Me.txtInvoiceNo.TabIndex = 9
        '
        'butGo
        '
        Me.butGo.Location = New System.Drawing.Point(203, 84)
        Me.butGo.Name = "butGo"
        Me.butGo.Size = New System.Drawing.Size(34, 20)
        Me.butGo.TabIndex = 10
        Me.butGo.Text = "Go"
        '
        'dtpDate
        '
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.Location = New System.Drawing.Point(3, 110)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(234, 22)
        Me.dtpDate.TabIndex = 15
        '
        'dgDeliveries
        '
        Me.dgDeliveries.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgDeliveries.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgDeliveries.ColumnHeadersVisible = False
        Me.dgDeliveries.CaptionVisible = False
        Me.dgDeliveries.Location = New System.Drawing.Point(3, 138)
        Me.dgDeliveries.Name = "dgDeliveries"
        Me.dgDeliveries.ReadOnly = True
        Me.dgDeliveries.RowHeadersVisible = False
        Me.dgDeliveries.Size = New System.Drawing.Size(234, 128)
        Me.dgDeliveries.TabIndex = 16
        Me.dgDeliveries.TableStyles.Add(Me.DataGridTableStyle1)
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.DataGridTextBoxColumn2)
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.DataGridTextBoxColumn1)
        Me.DataGridTableStyle1.MappingName = "Order"
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.HeaderText = "Customer"
        Me.DataGridTextBoxColumn1.MappingName = "CompanyName"
        Me.DataGridTextBoxColumn1.Width = 195
        '
        'rbInitial
        '
        Me.rbInitial.Checked = True
        Me.rbInitial.Location = New System.Drawing.Point(3, 58)
        Me.rbInitial.Name = "rbInitial"
        Me.rbInitial.Size = New System.Drawing.Size(100, 20)
        Me.rbInitial.TabIndex = 21
        Me.rbInitial.Text = "Initial"
        '
        'rbSupplementary
        '
        Me.rbSupplementary.Location = New System.Drawing.Point(124, 58)
        Me.rbSupplementary.Name = "rbSupplementary"
        Me.rbSupplementary.Size = New System.Drawing.Size(113, 20)
        Me.rbSupplementary.TabIndex = 22
        Me.rbSupplementary.TabStop = False
        Me.rbSupplementary.Text = "Supplementary"
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.HeaderText = "PFX"
        Me.DataGridTextBoxColumn2.MappingName = "Source"
        Me.DataGridTextBoxColumn2.Width = 20
        '
        'frmDeliveryList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(240, 320)
        Me.ControlBox = False
        Me.Controls.Add(Me.rbSupplementary)
        Me.Controls.Add(Me.rbInitial)
        Me.Controls.Add(Me.dgDeliveries)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.butGo)
        Me.Controls.Add(Me.txtInvoiceNo)
        Me.Controls.Add(Me.lblInvoiceNoLabel)
        Me.Controls.Add(Me.lblInstructions)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.butSelect)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.lblSelectLabel)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.MinimizeBox = False
        Me.Name = "frmDeliveryList"
        Me.Text = "Select Delivery"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblSelectLabel As System.Windows.Forms.Label
    Friend WithEvents butSelect As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblInstructions As System.Windows.Forms.Label
    Friend WithEvents lblInvoiceNoLabel As System.Windows.Forms.Label
    Friend WithEvents txtInvoiceNo As System.Windows.Forms.TextBox
    Friend WithEvents butGo As System.Windows.Forms.Button
    Friend WithEvents ipInput As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dgDeliveries As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents rbInitial As System.Windows.Forms.RadioButton
    Friend WithEvents rbSupplementary As System.Windows.Forms.RadioButton
    Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
End Class
