<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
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
        Me.components = New System.ComponentModel.Container()
        Me.lblSyncAddressLabel = New System.Windows.Forms.Label()
        Me.txtSyncAddress = New System.Windows.Forms.TextBox()
        Me.lblSyncPassword1Label = New System.Windows.Forms.Label()
        Me.txtSyncPassword1 = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.butOk = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.txtSyncPassword2 = New System.Windows.Forms.TextBox()
        Me.lblSyncPassword2Label = New System.Windows.Forms.Label()
        Me.txtSettingsPassword2 = New System.Windows.Forms.TextBox()
        Me.lblSettingsPassword2Label = New System.Windows.Forms.Label()
        Me.txtSettingsPassword1 = New System.Windows.Forms.TextBox()
        Me.lblSettingsPassword1Label = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblGpsUploadIntervalLabel = New System.Windows.Forms.Label()
        Me.nudGpsUploadInterval = New System.Windows.Forms.NumericUpDown()
        Me.butGpsProvision = New System.Windows.Forms.Button()
        Me.cbGpsDestination = New System.Windows.Forms.ComboBox()
        Me.lblGpsDestinationLabel = New System.Windows.Forms.Label()
        Me.cbDeviceType = New System.Windows.Forms.ComboBox()
        Me.lblDeviceTypeLabel = New System.Windows.Forms.Label()
        Me.butSyncSources = New System.Windows.Forms.Button()
        Me.cbContractorMode = New System.Windows.Forms.CheckBox()
        Me.lblDeviceNameLabel = New System.Windows.Forms.Label()
        Me.txtDeviceName = New System.Windows.Forms.TextBox()
        Me.lblGpsSampleIntervalLabel = New System.Windows.Forms.Label()
        Me.nudGpsSampleInterval = New System.Windows.Forms.NumericUpDown()
        Me.ipInput = New Microsoft.WindowsCE.Forms.InputPanel(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblSyncAddressLabel
        '
        Me.lblSyncAddressLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSyncAddressLabel.Location = New System.Drawing.Point(3, 113)
        Me.lblSyncAddressLabel.Name = "lblSyncAddressLabel"
        Me.lblSyncAddressLabel.Size = New System.Drawing.Size(221, 16)
        Me.lblSyncAddressLabel.Text = "Default Sync Address:"
        '
        'txtSyncAddress
        '
        Me.txtSyncAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSyncAddress.Location = New System.Drawing.Point(3, 132)
        Me.txtSyncAddress.Name = "txtSyncAddress"
        Me.txtSyncAddress.Size = New System.Drawing.Size(221, 21)
        Me.txtSyncAddress.TabIndex = 1
        '
        'lblSyncPassword1Label
        '
        Me.lblSyncPassword1Label.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSyncPassword1Label.Location = New System.Drawing.Point(3, 298)
        Me.lblSyncPassword1Label.Name = "lblSyncPassword1Label"
        Me.lblSyncPassword1Label.Size = New System.Drawing.Size(221, 16)
        Me.lblSyncPassword1Label.Text = "Sync Password:"
        '
        'txtSyncPassword1
        '
        Me.txtSyncPassword1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSyncPassword1.Location = New System.Drawing.Point(3, 317)
        Me.txtSyncPassword1.Name = "txtSyncPassword1"
        Me.txtSyncPassword1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSyncPassword1.Size = New System.Drawing.Size(221, 21)
        Me.txtSyncPassword1.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.lblTitle.Text = "Settings"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'butOk
        '
        Me.butOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butOk.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.butOk.Location = New System.Drawing.Point(123, 246)
        Me.butOk.Name = "butOk"
        Me.butOk.Size = New System.Drawing.Size(114, 45)
        Me.butOk.TabIndex = 19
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
        Me.butCancel.TabIndex = 18
        Me.butCancel.Text = "Cancel"
        '
        'txtSyncPassword2
        '
        Me.txtSyncPassword2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSyncPassword2.Location = New System.Drawing.Point(3, 360)
        Me.txtSyncPassword2.Name = "txtSyncPassword2"
        Me.txtSyncPassword2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSyncPassword2.Size = New System.Drawing.Size(221, 21)
        Me.txtSyncPassword2.TabIndex = 21
        '
        'lblSyncPassword2Label
        '
        Me.lblSyncPassword2Label.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSyncPassword2Label.Location = New System.Drawing.Point(3, 341)
        Me.lblSyncPassword2Label.Name = "lblSyncPassword2Label"
        Me.lblSyncPassword2Label.Size = New System.Drawing.Size(221, 16)
        Me.lblSyncPassword2Label.Text = "Sync Password (again):"
        '
        'txtSettingsPassword2
        '
        Me.txtSettingsPassword2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSettingsPassword2.Location = New System.Drawing.Point(3, 534)
        Me.txtSettingsPassword2.Name = "txtSettingsPassword2"
        Me.txtSettingsPassword2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSettingsPassword2.Size = New System.Drawing.Size(221, 21)
        Me.txtSettingsPassword2.TabIndex = 26
        '
        'lblSettingsPassword2Label
        '
        Me.lblSettingsPassword2Label.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSettingsPassword2Label.Location = New System.Drawing.Point(3, 515)
        Me.lblSettingsPassword2Label.Name = "lblSettingsPassword2Label"
        Me.lblSettingsPassword2Label.Size = New System.Drawing.Size(221, 16)
        Me.lblSettingsPassword2Label.Text = "Settings Password (again):"
        '
        'txtSettingsPassword1
        '
        Me.txtSettingsPassword1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSettingsPassword1.Location = New System.Drawing.Point(3, 491)
        Me.txtSettingsPassword1.Name = "txtSettingsPassword1"
        Me.txtSettingsPassword1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSettingsPassword1.Size = New System.Drawing.Size(221, 21)
        Me.txtSettingsPassword1.TabIndex = 25
        '
        'lblSettingsPassword1Label
        '
        Me.lblSettingsPassword1Label.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSettingsPassword1Label.Location = New System.Drawing.Point(3, 472)
        Me.lblSettingsPassword1Label.Name = "lblSettingsPassword1Label"
        Me.lblSettingsPassword1Label.Size = New System.Drawing.Size(221, 16)
        Me.lblSettingsPassword1Label.Text = "Settings Password:"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.lblGpsUploadIntervalLabel)
        Me.Panel2.Controls.Add(Me.nudGpsUploadInterval)
        Me.Panel2.Controls.Add(Me.butGpsProvision)
        Me.Panel2.Controls.Add(Me.cbGpsDestination)
        Me.Panel2.Controls.Add(Me.lblGpsDestinationLabel)
        Me.Panel2.Controls.Add(Me.cbDeviceType)
        Me.Panel2.Controls.Add(Me.lblDeviceTypeLabel)
        Me.Panel2.Controls.Add(Me.butSyncSources)
        Me.Panel2.Controls.Add(Me.cbContractorMode)
        Me.Panel2.Controls.Add(Me.lblDeviceNameLabel)
        Me.Panel2.Controls.Add(Me.txtDeviceName)
        Me.Panel2.Controls.Add(Me.lblGpsSampleIntervalLabel)
        Me.Panel2.Controls.Add(Me.nudGpsSampleInterval)
        Me.Panel2.Controls.Add(Me.txtSettingsPassword2)
        Me.Panel2.Controls.Add(Me.lblSyncAddressLabel)
        Me.Panel2.Controls.Add(Me.txtSyncAddress)
        Me.Panel2.Controls.Add(Me.lblSettingsPassword2Label)
        Me.Panel2.Controls.Add(Me.lblSyncPassword1Label)
        Me.Panel2.Controls.Add(Me.txtSettingsPassword1)
        Me.Panel2.Controls.Add(Me.txtSyncPassword1)
        Me.Panel2.Controls.Add(Me.lblSettingsPassword1Label)
        Me.Panel2.Controls.Add(Me.lblSyncPassword2Label)
        Me.Panel2.Controls.Add(Me.txtSyncPassword2)
        Me.Panel2.Location = New System.Drawing.Point(0, 43)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(240, 197)
        '
        'lblGpsUploadIntervalLabel
        '
        Me.lblGpsUploadIntervalLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGpsUploadIntervalLabel.Location = New System.Drawing.Point(3, 428)
        Me.lblGpsUploadIntervalLabel.Name = "lblGpsUploadIntervalLabel"
        Me.lblGpsUploadIntervalLabel.Size = New System.Drawing.Size(221, 16)
        Me.lblGpsUploadIntervalLabel.Text = "GPS Upload Interval (seconds):"
        '
        'nudGpsUploadInterval
        '
        Me.nudGpsUploadInterval.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudGpsUploadInterval.Location = New System.Drawing.Point(3, 447)
        Me.nudGpsUploadInterval.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.nudGpsUploadInterval.Name = "nudGpsUploadInterval"
        Me.nudGpsUploadInterval.Size = New System.Drawing.Size(221, 22)
        Me.nudGpsUploadInterval.TabIndex = 89
        '
        'butGpsProvision
        '
        Me.butGpsProvision.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butGpsProvision.Location = New System.Drawing.Point(3, 252)
        Me.butGpsProvision.Name = "butGpsProvision"
        Me.butGpsProvision.Size = New System.Drawing.Size(221, 43)
        Me.butGpsProvision.TabIndex = 78
        Me.butGpsProvision.Text = "Provision Device..."
        '
        'cbGpsDestination
        '
        Me.cbGpsDestination.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbGpsDestination.Items.Add("CompanyServer")
        Me.cbGpsDestination.Items.Add("ValtatiaGPS")
        Me.cbGpsDestination.Location = New System.Drawing.Point(3, 224)
        Me.cbGpsDestination.Name = "cbGpsDestination"
        Me.cbGpsDestination.Size = New System.Drawing.Size(221, 22)
        Me.cbGpsDestination.TabIndex = 77
        '
        'lblGpsDestinationLabel
        '
        Me.lblGpsDestinationLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGpsDestinationLabel.Location = New System.Drawing.Point(3, 205)
        Me.lblGpsDestinationLabel.Name = "lblGpsDestinationLabel"
        Me.lblGpsDestinationLabel.Size = New System.Drawing.Size(221, 16)
        Me.lblGpsDestinationLabel.Text = "GPS Upload Destination:"
        '
        'cbDeviceType
        '
        Me.cbDeviceType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbDeviceType.Items.Add("Intermec")
        Me.cbDeviceType.Items.Add("Honeywell")
        Me.cbDeviceType.Location = New System.Drawing.Point(3, 62)
        Me.cbDeviceType.Name = "cbDeviceType"
        Me.cbDeviceType.Size = New System.Drawing.Size(221, 22)
        Me.cbDeviceType.TabIndex = 66
        '
        'lblDeviceTypeLabel
        '
        Me.lblDeviceTypeLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDeviceTypeLabel.Location = New System.Drawing.Point(3, 43)
        Me.lblDeviceTypeLabel.Name = "lblDeviceTypeLabel"
        Me.lblDeviceTypeLabel.Size = New System.Drawing.Size(221, 16)
        Me.lblDeviceTypeLabel.Text = "Device Type:"
        '
        'butSyncSources
        '
        Me.butSyncSources.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butSyncSources.Location = New System.Drawing.Point(3, 159)
        Me.butSyncSources.Name = "butSyncSources"
        Me.butSyncSources.Size = New System.Drawing.Size(221, 43)
        Me.butSyncSources.TabIndex = 56
        Me.butSyncSources.Text = "Sync Sources..."
        '
        'cbContractorMode
        '
        Me.cbContractorMode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbContractorMode.Location = New System.Drawing.Point(3, 90)
        Me.cbContractorMode.Name = "cbContractorMode"
        Me.cbContractorMode.Size = New System.Drawing.Size(221, 20)
        Me.cbContractorMode.TabIndex = 48
        Me.cbContractorMode.Text = "Contractor Mode"
        '
        'lblDeviceNameLabel
        '
        Me.lblDeviceNameLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDeviceNameLabel.Location = New System.Drawing.Point(3, 0)
        Me.lblDeviceNameLabel.Name = "lblDeviceNameLabel"
        Me.lblDeviceNameLabel.Size = New System.Drawing.Size(221, 16)
        Me.lblDeviceNameLabel.Text = "Device Name:"
        '
        'txtDeviceName
        '
        Me.txtDeviceName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDeviceName.Location = New System.Drawing.Point(3, 19)
        Me.txtDeviceName.Name = "txtDeviceName"
        Me.txtDeviceName.Size = New System.Drawing.Size(221, 21)
        Me.txtDeviceName.TabIndex = 41
        '
        'lblGpsSampleIntervalLabel
        '
        Me.lblGpsSampleIntervalLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGpsSampleIntervalLabel.Location = New System.Drawing.Point(3, 384)
        Me.lblGpsSampleIntervalLabel.Name = "lblGpsSampleIntervalLabel"
        Me.lblGpsSampleIntervalLabel.Size = New System.Drawing.Size(221, 16)
        Me.lblGpsSampleIntervalLabel.Text = "GPS Sample Interval (seconds):"
        '
        'nudGpsSampleInterval
        '
        Me.nudGpsSampleInterval.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudGpsSampleInterval.Location = New System.Drawing.Point(3, 403)
        Me.nudGpsSampleInterval.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.nudGpsSampleInterval.Name = "nudGpsSampleInterval"
        Me.nudGpsSampleInterval.Size = New System.Drawing.Size(221, 22)
        Me.nudGpsSampleInterval.TabIndex = 34
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 294)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.butOk)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmSettings"
        Me.Text = "Settings"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblSyncAddressLabel As System.Windows.Forms.Label
    Friend WithEvents txtSyncAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblSyncPassword1Label As System.Windows.Forms.Label
    Friend WithEvents txtSyncPassword1 As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents butOk As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents txtSyncPassword2 As System.Windows.Forms.TextBox
    Friend WithEvents lblSyncPassword2Label As System.Windows.Forms.Label
    Friend WithEvents txtSettingsPassword2 As System.Windows.Forms.TextBox
    Friend WithEvents lblSettingsPassword2Label As System.Windows.Forms.Label
    Friend WithEvents txtSettingsPassword1 As System.Windows.Forms.TextBox
    Friend WithEvents lblSettingsPassword1Label As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblGpsSampleIntervalLabel As System.Windows.Forms.Label
    Friend WithEvents nudGpsSampleInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents ipInput As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents lblDeviceNameLabel As System.Windows.Forms.Label
    Friend WithEvents txtDeviceName As System.Windows.Forms.TextBox
    Friend WithEvents cbContractorMode As System.Windows.Forms.CheckBox
    Friend WithEvents butSyncSources As System.Windows.Forms.Button
    Friend WithEvents cbDeviceType As System.Windows.Forms.ComboBox
    Friend WithEvents lblDeviceTypeLabel As System.Windows.Forms.Label
    Friend WithEvents lblGpsDestinationLabel As System.Windows.Forms.Label
    Friend WithEvents butGpsProvision As System.Windows.Forms.Button
    Friend WithEvents cbGpsDestination As System.Windows.Forms.ComboBox
    Friend WithEvents lblGpsUploadIntervalLabel As System.Windows.Forms.Label
    Friend WithEvents nudGpsUploadInterval As System.Windows.Forms.NumericUpDown
End Class
