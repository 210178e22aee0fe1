<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReturnDetails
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
        Me.components = New System.ComponentModel.Container
        Me.butNext = New System.Windows.Forms.Button
        Me.butCancel = New System.Windows.Forms.Button
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblInstructions = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblReturnedHookCountLabel = New System.Windows.Forms.Label
        Me.lblReturnedCartonCountLabel = New System.Windows.Forms.Label
        Me.txtReturnedCartonCount = New System.Windows.Forms.TextBox
        Me.txtReturnedHookCount = New System.Windows.Forms.TextBox
        Me.ipPanel = New Microsoft.WindowsCE.Forms.InputPanel(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.cmbTemplate = New System.Windows.Forms.ComboBox
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.lblNotesLabel = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'butNext
        '
        Me.butNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butNext.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.butNext.Location = New System.Drawing.Point(123, 246)
        Me.butNext.Name = "butNext"
        Me.butNext.Size = New System.Drawing.Size(114, 45)
        Me.butNext.TabIndex = 5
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
        Me.butCancel.TabIndex = 4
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
        Me.lblTitle.Text = "Return"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblInstructions
        '
        Me.lblInstructions.Location = New System.Drawing.Point(3, 34)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Size = New System.Drawing.Size(234, 17)
        Me.lblInstructions.Text = "Enter return details below."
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
        'lblReturnedHookCountLabel
        '
        Me.lblReturnedHookCountLabel.Location = New System.Drawing.Point(3, 94)
        Me.lblReturnedHookCountLabel.Name = "lblReturnedHookCountLabel"
        Me.lblReturnedHookCountLabel.Size = New System.Drawing.Size(114, 17)
        Me.lblReturnedHookCountLabel.Text = "Returned Hooks:"
        '
        'lblReturnedCartonCountLabel
        '
        Me.lblReturnedCartonCountLabel.Location = New System.Drawing.Point(3, 67)
        Me.lblReturnedCartonCountLabel.Name = "lblReturnedCartonCountLabel"
        Me.lblReturnedCartonCountLabel.Size = New System.Drawing.Size(114, 17)
        Me.lblReturnedCartonCountLabel.Text = "Returned Cartons:"
        '
        'txtReturnedCartonCount
        '
        Me.txtReturnedCartonCount.Location = New System.Drawing.Point(123, 63)
        Me.txtReturnedCartonCount.Name = "txtReturnedCartonCount"
        Me.txtReturnedCartonCount.Size = New System.Drawing.Size(114, 21)
        Me.txtReturnedCartonCount.TabIndex = 1
        Me.txtReturnedCartonCount.Text = "0"
        '
        'txtReturnedHookCount
        '
        Me.txtReturnedHookCount.Location = New System.Drawing.Point(123, 90)
        Me.txtReturnedHookCount.Name = "txtReturnedHookCount"
        Me.txtReturnedHookCount.Size = New System.Drawing.Size(114, 21)
        Me.txtReturnedHookCount.TabIndex = 2
        Me.txtReturnedHookCount.Text = "0"
        '
        'MainMenu1
        '
        '
        'cmbTemplate
        '
        Me.cmbTemplate.Location = New System.Drawing.Point(56, 117)
        Me.cmbTemplate.Name = "cmbTemplate"
        Me.cmbTemplate.Size = New System.Drawing.Size(181, 22)
        Me.cmbTemplate.TabIndex = 32
        '
        'txtNotes
        '
        Me.txtNotes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNotes.Location = New System.Drawing.Point(3, 142)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(234, 98)
        Me.txtNotes.TabIndex = 31
        '
        'lblNotesLabel
        '
        Me.lblNotesLabel.Location = New System.Drawing.Point(3, 117)
        Me.lblNotesLabel.Name = "lblNotesLabel"
        Me.lblNotesLabel.Size = New System.Drawing.Size(47, 22)
        Me.lblNotesLabel.Text = "Notes:"
        '
        'frmReturnDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 294)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmbTemplate)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.lblNotesLabel)
        Me.Controls.Add(Me.txtReturnedHookCount)
        Me.Controls.Add(Me.txtReturnedCartonCount)
        Me.Controls.Add(Me.lblReturnedHookCountLabel)
        Me.Controls.Add(Me.lblReturnedCartonCountLabel)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblInstructions)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.butNext)
        Me.Controls.Add(Me.butCancel)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmReturnDetails"
        Me.Text = "Delivery"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents butNext As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblInstructions As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblReturnedHookCountLabel As System.Windows.Forms.Label
    Friend WithEvents lblReturnedCartonCountLabel As System.Windows.Forms.Label
    Friend WithEvents txtReturnedCartonCount As System.Windows.Forms.TextBox
    Friend WithEvents txtReturnedHookCount As System.Windows.Forms.TextBox
    Friend WithEvents ipPanel As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents cmbTemplate As System.Windows.Forms.ComboBox
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents lblNotesLabel As System.Windows.Forms.Label
End Class
