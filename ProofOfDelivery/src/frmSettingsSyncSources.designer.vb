<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettingsSyncSources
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
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.butOk = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.ipInput = New Microsoft.WindowsCE.Forms.InputPanel(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.dgSyncSources = New System.Windows.Forms.DataGrid()
        Me.SyncSources = New System.Windows.Forms.DataGridTableStyle()
        Me.dgcName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.dgcPrefix = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.dgcAddress = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.butNew = New System.Windows.Forms.Button()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtPrefix = New System.Windows.Forms.TextBox()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.lblNameLabel = New System.Windows.Forms.Label()
        Me.lblPrefixLabel = New System.Windows.Forms.Label()
        Me.lblAddressLabel = New System.Windows.Forms.Label()
        Me.butSave = New System.Windows.Forms.Button()
        Me.butDelete = New System.Windows.Forms.Button()
        Me.dgcEnabled = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlText
        Me.Panel1.Location = New System.Drawing.Point(3, 34)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(234, 3)
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.Location = New System.Drawing.Point(3, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(234, 31)
        Me.lblTitle.Text = "Sync Sources"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'butOk
        '
        Me.butOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butOk.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.butOk.Location = New System.Drawing.Point(123, 246)
        Me.butOk.Name = "butOk"
        Me.butOk.Size = New System.Drawing.Size(114, 45)
        Me.butOk.TabIndex = 8
        Me.butOk.Text = "Ok"
        '
        'butCancel
        '
        Me.butCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.butCancel.Location = New System.Drawing.Point(3, 246)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(114, 45)
        Me.butCancel.TabIndex = 7
        Me.butCancel.Text = "Cancel"
        '
        'dgSyncSources
        '
        Me.dgSyncSources.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgSyncSources.BackgroundColor = System.Drawing.Color.White
        Me.dgSyncSources.CaptionVisible = False
        Me.dgSyncSources.Location = New System.Drawing.Point(3, 43)
        Me.dgSyncSources.Name = "dgSyncSources"
        Me.dgSyncSources.ReadOnly = True
        Me.dgSyncSources.RowHeadersVisible = False
        Me.dgSyncSources.Size = New System.Drawing.Size(234, 60)
        Me.dgSyncSources.TabIndex = 0
        Me.dgSyncSources.TableStyles.Add(Me.SyncSources)
        '
        'SyncSources
        '
        Me.SyncSources.GridColumnStyles.Add(Me.dgcName)
        Me.SyncSources.GridColumnStyles.Add(Me.dgcPrefix)
        Me.SyncSources.GridColumnStyles.Add(Me.dgcAddress)
        Me.SyncSources.GridColumnStyles.Add(Me.dgcEnabled)
        Me.SyncSources.MappingName = "SyncSources"
        Me.SyncSources.RowHeadersVisible = False
        '
        'dgcName
        '
        Me.dgcName.Format = ""
        Me.dgcName.FormatInfo = Nothing
        Me.dgcName.HeaderText = "Name"
        Me.dgcName.MappingName = "Name"
        Me.dgcName.Width = 70
        '
        'dgcPrefix
        '
        Me.dgcPrefix.Format = ""
        Me.dgcPrefix.FormatInfo = Nothing
        Me.dgcPrefix.HeaderText = "PFX"
        Me.dgcPrefix.MappingName = "Prefix"
        Me.dgcPrefix.Width = 20
        '
        'dgcAddress
        '
        Me.dgcAddress.Format = ""
        Me.dgcAddress.FormatInfo = Nothing
        Me.dgcAddress.HeaderText = "URL"
        Me.dgcAddress.MappingName = "Address"
        Me.dgcAddress.Width = 100
        '
        'butNew
        '
        Me.butNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butNew.Location = New System.Drawing.Point(83, 216)
        Me.butNew.Name = "butNew"
        Me.butNew.Size = New System.Drawing.Size(74, 24)
        Me.butNew.TabIndex = 5
        Me.butNew.Text = "New"
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Enabled = False
        Me.txtName.Location = New System.Drawing.Point(59, 109)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(178, 21)
        Me.txtName.TabIndex = 1
        '
        'txtPrefix
        '
        Me.txtPrefix.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPrefix.Enabled = False
        Me.txtPrefix.Location = New System.Drawing.Point(59, 136)
        Me.txtPrefix.Name = "txtPrefix"
        Me.txtPrefix.Size = New System.Drawing.Size(178, 21)
        Me.txtPrefix.TabIndex = 2
        '
        'txtAddress
        '
        Me.txtAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddress.Enabled = False
        Me.txtAddress.Location = New System.Drawing.Point(59, 163)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(178, 21)
        Me.txtAddress.TabIndex = 3
        '
        'lblNameLabel
        '
        Me.lblNameLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNameLabel.Location = New System.Drawing.Point(3, 109)
        Me.lblNameLabel.Name = "lblNameLabel"
        Me.lblNameLabel.Size = New System.Drawing.Size(50, 20)
        Me.lblNameLabel.Text = "Name:"
        '
        'lblPrefixLabel
        '
        Me.lblPrefixLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPrefixLabel.Location = New System.Drawing.Point(3, 136)
        Me.lblPrefixLabel.Name = "lblPrefixLabel"
        Me.lblPrefixLabel.Size = New System.Drawing.Size(50, 20)
        Me.lblPrefixLabel.Text = "Prefix:"
        '
        'lblAddressLabel
        '
        Me.lblAddressLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblAddressLabel.Location = New System.Drawing.Point(3, 163)
        Me.lblAddressLabel.Name = "lblAddressLabel"
        Me.lblAddressLabel.Size = New System.Drawing.Size(50, 20)
        Me.lblAddressLabel.Text = "URL:"
        '
        'butSave
        '
        Me.butSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butSave.Enabled = False
        Me.butSave.Location = New System.Drawing.Point(163, 216)
        Me.butSave.Name = "butSave"
        Me.butSave.Size = New System.Drawing.Size(74, 24)
        Me.butSave.TabIndex = 6
        Me.butSave.Text = "Save"
        '
        'butDelete
        '
        Me.butDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butDelete.Enabled = False
        Me.butDelete.Location = New System.Drawing.Point(3, 216)
        Me.butDelete.Name = "butDelete"
        Me.butDelete.Size = New System.Drawing.Size(74, 24)
        Me.butDelete.TabIndex = 4
        Me.butDelete.Text = "Delete"
        '
        'dgcEnabled
        '
        Me.dgcEnabled.Format = ""
        Me.dgcEnabled.FormatInfo = Nothing
        Me.dgcEnabled.HeaderText = "EN"
        Me.dgcEnabled.MappingName = "Enabled"
        Me.dgcEnabled.Width = 20
        '
        'chkEnabled
        '
        Me.chkEnabled.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkEnabled.Location = New System.Drawing.Point(59, 190)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(178, 20)
        Me.chkEnabled.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(3, 190)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 20)
        Me.Label1.Text = "Enable:"
        '
        'frmSettingsSyncSources
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 294)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkEnabled)
        Me.Controls.Add(Me.butDelete)
        Me.Controls.Add(Me.butSave)
        Me.Controls.Add(Me.lblAddressLabel)
        Me.Controls.Add(Me.lblPrefixLabel)
        Me.Controls.Add(Me.lblNameLabel)
        Me.Controls.Add(Me.txtAddress)
        Me.Controls.Add(Me.txtPrefix)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.butNew)
        Me.Controls.Add(Me.dgSyncSources)
        Me.Controls.Add(Me.butOk)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmSettingsSyncSources"
        Me.Text = "Settings"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents butOk As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents ipInput As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents dgSyncSources As System.Windows.Forms.DataGrid
    Friend WithEvents SyncSources As System.Windows.Forms.DataGridTableStyle
    Private WithEvents dgcName As System.Windows.Forms.DataGridTextBoxColumn
    Private WithEvents dgcPrefix As System.Windows.Forms.DataGridTextBoxColumn
    Private WithEvents dgcAddress As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents butNew As System.Windows.Forms.Button
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtPrefix As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblNameLabel As System.Windows.Forms.Label
    Friend WithEvents lblPrefixLabel As System.Windows.Forms.Label
    Friend WithEvents lblAddressLabel As System.Windows.Forms.Label
    Friend WithEvents butSave As System.Windows.Forms.Button
    Friend WithEvents butDelete As System.Windows.Forms.Button
    Friend WithEvents dgcEnabled As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
