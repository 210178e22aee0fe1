<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDeliveryQuantities
#Region " Windows Form Designer generated code "
    Inherits LockedForm

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Private mainMenu1 As System.Windows.Forms.MainMenu

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu()
        Me.txtHooksReturned = New System.Windows.Forms.TextBox()
        Me.txtHooksUsed = New System.Windows.Forms.TextBox()
        Me.lblHooksReturnedLabel = New System.Windows.Forms.Label()
        Me.lblHooksUsedLabel = New System.Windows.Forms.Label()
        Me.lblInstructions = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.butNext = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.ipPanel = New Microsoft.WindowsCE.Forms.InputPanel(Me.components)
        Me.txtDeliveredHookCount = New System.Windows.Forms.TextBox()
        Me.txtDeliveredCartonCount = New System.Windows.Forms.TextBox()
        Me.lblNewHookCountLabel = New System.Windows.Forms.Label()
        Me.lblNewCartonCountLabel = New System.Windows.Forms.Label()
        Me.butScanItems = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtHooksReturned
        '
        Me.txtHooksReturned.Location = New System.Drawing.Point(123, 144)
        Me.txtHooksReturned.Name = "txtHooksReturned"
        Me.txtHooksReturned.Size = New System.Drawing.Size(114, 21)
        Me.txtHooksReturned.TabIndex = 4
        '
        'txtHooksUsed
        '
        Me.txtHooksUsed.Location = New System.Drawing.Point(123, 117)
        Me.txtHooksUsed.Name = "txtHooksUsed"
        Me.txtHooksUsed.Size = New System.Drawing.Size(114, 21)
        Me.txtHooksUsed.TabIndex = 3
        '
        'lblHooksReturnedLabel
        '
        Me.lblHooksReturnedLabel.Location = New System.Drawing.Point(3, 144)
        Me.lblHooksReturnedLabel.Name = "lblHooksReturnedLabel"
        Me.lblHooksReturnedLabel.Size = New System.Drawing.Size(114, 17)
        Me.lblHooksReturnedLabel.Text = "Hooks Returned:"
        '
        'lblHooksUsedLabel
        '
        Me.lblHooksUsedLabel.Location = New System.Drawing.Point(3, 117)
        Me.lblHooksUsedLabel.Name = "lblHooksUsedLabel"
        Me.lblHooksUsedLabel.Size = New System.Drawing.Size(114, 17)
        Me.lblHooksUsedLabel.Text = "Hooks Given:"
        '
        'lblInstructions
        '
        Me.lblInstructions.Location = New System.Drawing.Point(3, 34)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Size = New System.Drawing.Size(234, 17)
        Me.lblInstructions.Text = "Enter delivery details below."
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
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlText
        Me.Panel1.Location = New System.Drawing.Point(3, 54)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(234, 3)
        '
        'butNext
        '
        Me.butNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butNext.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.butNext.Location = New System.Drawing.Point(123, 246)
        Me.butNext.Name = "butNext"
        Me.butNext.Size = New System.Drawing.Size(114, 45)
        Me.butNext.TabIndex = 0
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
        Me.butCancel.TabIndex = 6
        Me.butCancel.Text = "Back"
        '
        'txtDeliveredHookCount
        '
        Me.txtDeliveredHookCount.Location = New System.Drawing.Point(123, 90)
        Me.txtDeliveredHookCount.Name = "txtDeliveredHookCount"
        Me.txtDeliveredHookCount.Size = New System.Drawing.Size(114, 21)
        Me.txtDeliveredHookCount.TabIndex = 2
        '
        'txtDeliveredCartonCount
        '
        Me.txtDeliveredCartonCount.Location = New System.Drawing.Point(123, 63)
        Me.txtDeliveredCartonCount.Name = "txtDeliveredCartonCount"
        Me.txtDeliveredCartonCount.Size = New System.Drawing.Size(114, 21)
        Me.txtDeliveredCartonCount.TabIndex = 1
        '
        'lblNewHookCountLabel
        '
        Me.lblNewHookCountLabel.Location = New System.Drawing.Point(3, 90)
        Me.lblNewHookCountLabel.Name = "lblNewHookCountLabel"
        Me.lblNewHookCountLabel.Size = New System.Drawing.Size(114, 17)
        Me.lblNewHookCountLabel.Text = "Delivered Hooks:"
        '
        'lblNewCartonCountLabel
        '
        Me.lblNewCartonCountLabel.Location = New System.Drawing.Point(3, 63)
        Me.lblNewCartonCountLabel.Name = "lblNewCartonCountLabel"
        Me.lblNewCartonCountLabel.Size = New System.Drawing.Size(114, 17)
        Me.lblNewCartonCountLabel.Text = "Delivered Cartons:"
        '
        'butScanItems
        '
        Me.butScanItems.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butScanItems.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.butScanItems.Location = New System.Drawing.Point(3, 195)
        Me.butScanItems.Name = "butScanItems"
        Me.butScanItems.Size = New System.Drawing.Size(234, 45)
        Me.butScanItems.TabIndex = 5
        Me.butScanItems.Text = "Scan Items"
        '
        'frmDeliveryQuantities
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 294)
        Me.ControlBox = False
        Me.Controls.Add(Me.butScanItems)
        Me.Controls.Add(Me.txtDeliveredHookCount)
        Me.Controls.Add(Me.txtDeliveredCartonCount)
        Me.Controls.Add(Me.lblNewHookCountLabel)
        Me.Controls.Add(Me.lblNewCartonCountLabel)
        Me.Controls.Add(Me.butNext)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblInstructions)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.txtHooksReturned)
        Me.Controls.Add(Me.txtHooksUsed)
        Me.Controls.Add(Me.lblHooksReturnedLabel)
        Me.Controls.Add(Me.lblHooksUsedLabel)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Menu = Me.mainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmDeliveryQuantities"
        Me.Text = "Delivery"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtHooksReturned As System.Windows.Forms.TextBox
    Friend WithEvents txtHooksUsed As System.Windows.Forms.TextBox
    Friend WithEvents lblHooksReturnedLabel As System.Windows.Forms.Label
    Friend WithEvents lblHooksUsedLabel As System.Windows.Forms.Label
    Friend WithEvents lblInstructions As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents butNext As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents ipPanel As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents txtDeliveredHookCount As System.Windows.Forms.TextBox
    Friend WithEvents txtDeliveredCartonCount As System.Windows.Forms.TextBox
    Friend WithEvents lblNewHookCountLabel As System.Windows.Forms.Label
    Friend WithEvents lblNewCartonCountLabel As System.Windows.Forms.Label
    Friend WithEvents butScanItems As System.Windows.Forms.Button
#End Region

End Class
