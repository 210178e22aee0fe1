<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSignIn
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
        Me.butSync = New System.Windows.Forms.Button
        Me.butLogIn = New System.Windows.Forms.Button
        Me.mnuMain = New System.Windows.Forms.MainMenu
        Me.mnuMenu = New System.Windows.Forms.MenuItem
        Me.mnuSettings = New System.Windows.Forms.MenuItem
        Me.mnuSep2 = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.lblTitle = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblDeviceName = New System.Windows.Forms.Label
        Me.cmbEmployee = New System.Windows.Forms.ComboBox
        Me.lblEmployeeLabel = New System.Windows.Forms.Label
        Me.lblPasswordLabel = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.ipInput = New Microsoft.WindowsCE.Forms.InputPanel(Me.components)
        Me.timSplash = New System.Windows.Forms.Timer
        Me.lblGpsStatus = New System.Windows.Forms.Label
        Me.timGpsStatus = New System.Windows.Forms.Timer
        Me.SuspendLayout()
        '
        'butSync
        '
        Me.butSync.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butSync.Location = New System.Drawing.Point(3, 246)
        Me.butSync.Name = "butSync"
        Me.butSync.Size = New System.Drawing.Size(114, 45)
        Me.butSync.TabIndex = 2
        Me.butSync.Text = "Sync"
        '
        'butLogIn
        '
        Me.butLogIn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butLogIn.Location = New System.Drawing.Point(123, 246)
        Me.butLogIn.Name = "butLogIn"
        Me.butLogIn.Size = New System.Drawing.Size(114, 45)
        Me.butLogIn.TabIndex = 3
        Me.butLogIn.Text = "Log In"
        '
        'mnuMain
        '
        Me.mnuMain.MenuItems.Add(Me.mnuMenu)
        '
        'mnuMenu
        '
        Me.mnuMenu.MenuItems.Add(Me.mnuSettings)
        Me.mnuMenu.MenuItems.Add(Me.mnuSep2)
        Me.mnuMenu.MenuItems.Add(Me.mnuAbout)
        Me.mnuMenu.Text = "Menu"
        '
        'mnuSettings
        '
        Me.mnuSettings.Text = "Settings..."
        '
        'mnuSep2
        '
        Me.mnuSep2.Text = "-"
        '
        'mnuAbout
        '
        Me.mnuAbout.Text = "About"
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.Location = New System.Drawing.Point(3, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(234, 31)
        Me.lblTitle.Text = "Log In"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        'lblDeviceName
        '
        Me.lblDeviceName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDeviceName.Location = New System.Drawing.Point(3, 40)
        Me.lblDeviceName.Name = "lblDeviceName"
        Me.lblDeviceName.Size = New System.Drawing.Size(234, 18)
        Me.lblDeviceName.Text = "Device:"
        '
        'cmbEmployee
        '
        Me.cmbEmployee.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbEmployee.Location = New System.Drawing.Point(3, 124)
        Me.cmbEmployee.Name = "cmbEmployee"
        Me.cmbEmployee.Size = New System.Drawing.Size(234, 22)
        Me.cmbEmployee.TabIndex = 6
        '
        'lblEmployeeLabel
        '
        Me.lblEmployeeLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEmployeeLabel.Location = New System.Drawing.Point(3, 103)
        Me.lblEmployeeLabel.Name = "lblEmployeeLabel"
        Me.lblEmployeeLabel.Size = New System.Drawing.Size(234, 18)
        Me.lblEmployeeLabel.Text = "Employee:"
        '
        'lblPasswordLabel
        '
        Me.lblPasswordLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPasswordLabel.Location = New System.Drawing.Point(3, 149)
        Me.lblPasswordLabel.Name = "lblPasswordLabel"
        Me.lblPasswordLabel.Size = New System.Drawing.Size(234, 18)
        Me.lblPasswordLabel.Text = "Password:"
        '
        'txtPassword
        '
        Me.txtPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPassword.Location = New System.Drawing.Point(3, 170)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(234, 21)
        Me.txtPassword.TabIndex = 13
        '
        'timSplash
        '
        Me.timSplash.Enabled = True
        Me.timSplash.Interval = 1
        '
        'lblGpsStatus
        '
        Me.lblGpsStatus.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGpsStatus.Location = New System.Drawing.Point(3, 194)
        Me.lblGpsStatus.Name = "lblGpsStatus"
        Me.lblGpsStatus.Size = New System.Drawing.Size(234, 49)
        Me.lblGpsStatus.Text = "Unlocked, Idle"
        Me.lblGpsStatus.Visible = False
        '
        'timGpsStatus
        '
        Me.timGpsStatus.Interval = 500
        '
        'frmSignIn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(240, 294)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblGpsStatus)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.lblPasswordLabel)
        Me.Controls.Add(Me.cmbEmployee)
        Me.Controls.Add(Me.lblEmployeeLabel)
        Me.Controls.Add(Me.lblDeviceName)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.butLogIn)
        Me.Controls.Add(Me.butSync)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Menu = Me.mnuMain
        Me.MinimizeBox = False
        Me.Name = "frmSignIn"
        Me.Text = "Sign In"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents butSync As System.Windows.Forms.Button
    Friend WithEvents butLogIn As System.Windows.Forms.Button
    Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
    Friend WithEvents mnuMenu As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSettings As System.Windows.Forms.MenuItem
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblDeviceName As System.Windows.Forms.Label
    Friend WithEvents cmbEmployee As System.Windows.Forms.ComboBox
    Friend WithEvents lblEmployeeLabel As System.Windows.Forms.Label
    Friend WithEvents lblPasswordLabel As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents ipInput As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents timSplash As System.Windows.Forms.Timer
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents lblGpsStatus As System.Windows.Forms.Label
    Friend WithEvents timGpsStatus As System.Windows.Forms.Timer
    Friend WithEvents mnuSep2 As System.Windows.Forms.MenuItem
End Class
