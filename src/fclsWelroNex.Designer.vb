Partial Class fclsWelroNex
    Inherits System.Windows.Forms.Form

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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fclsWelroNex))
        Me.ntfyiconEUWDog = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.cntxmnuMenu = New System.Windows.Forms.ContextMenu
        Me.mnuOpen = New System.Windows.Forms.MenuItem
        Me.mnuForceTickle = New System.Windows.Forms.MenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.txtboxPassword = New System.Windows.Forms.TextBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.txtboxUserNote = New System.Windows.Forms.TextBox
        Me.btnAccept = New System.Windows.Forms.Button
        Me.trkbarTickleTime = New System.Windows.Forms.TrackBar
        Me.lblTickleInterval = New System.Windows.Forms.Label
        Me.btnSaveUpdates = New System.Windows.Forms.Button
        Me.btnShutDown = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.lblMonitorPgm = New System.Windows.Forms.Label
        Me.txtboxProgramName = New System.Windows.Forms.TextBox
        Me.btnPgmCheck = New System.Windows.Forms.Button
        Me.lblProgramRunningMsg = New System.Windows.Forms.Label
        CType(Me.trkbarTickleTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ntfyiconEUWDog
        '
        Me.ntfyiconEUWDog.ContextMenu = Me.cntxmnuMenu
        Me.ntfyiconEUWDog.Icon = CType(resources.GetObject("ntfyiconEUWDog.Icon"), System.Drawing.Icon)
        Me.ntfyiconEUWDog.Text = "EUWDog Tickle"
        Me.ntfyiconEUWDog.Visible = True
        '
        'cntxmnuMenu
        '
        Me.cntxmnuMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOpen, Me.mnuForceTickle})
        '
        'mnuOpen
        '
        Me.mnuOpen.Index = 0
        Me.mnuOpen.Text = "Open"
        '
        'mnuForceTickle
        '
        Me.mnuForceTickle.Index = 1
        Me.mnuForceTickle.Text = "Force Tickle"
        '
        'Timer1
        '
        Me.Timer1.Interval = 2000
        '
        'Timer2
        '
        Me.Timer2.Interval = 21000
        '
        'txtboxPassword
        '
        Me.txtboxPassword.Location = New System.Drawing.Point(96, 88)
        Me.txtboxPassword.MaxLength = 16
        Me.txtboxPassword.Name = "txtboxPassword"
        Me.txtboxPassword.Size = New System.Drawing.Size(112, 20)
        Me.txtboxPassword.TabIndex = 0
        Me.txtboxPassword.UseSystemPasswordChar = True
        Me.txtboxPassword.WordWrap = False
        '
        'lblPassword
        '
        Me.lblPassword.Location = New System.Drawing.Point(24, 88)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(64, 20)
        Me.lblPassword.TabIndex = 1
        Me.lblPassword.Text = "Password: "
        Me.lblPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtboxUserNote
        '
        Me.txtboxUserNote.BackColor = System.Drawing.SystemColors.Info
        Me.txtboxUserNote.Location = New System.Drawing.Point(16, 8)
        Me.txtboxUserNote.Multiline = True
        Me.txtboxUserNote.Name = "txtboxUserNote"
        Me.txtboxUserNote.ReadOnly = True
        Me.txtboxUserNote.Size = New System.Drawing.Size(312, 60)
        Me.txtboxUserNote.TabIndex = 0
        Me.txtboxUserNote.TabStop = False
        Me.txtboxUserNote.Text = "Window will close automatically after 20 seconds of inactivity!" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "GARLATOR_WDogTickle Version 1.01" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(c) 2010, 2011 Example Company"
        '
        'btnAccept
        '
        Me.btnAccept.Location = New System.Drawing.Point(224, 88)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.Size = New System.Drawing.Size(56, 20)
        Me.btnAccept.TabIndex = 1
        Me.btnAccept.Text = "&Accept"
        '
        'trkbarTickleTime
        '
        Me.trkbarTickleTime.BackColor = System.Drawing.SystemColors.ControlLight
        Me.trkbarTickleTime.Enabled = False
        Me.trkbarTickleTime.LargeChange = 4
        Me.trkbarTickleTime.Location = New System.Drawing.Point(49, 128)
        Me.trkbarTickleTime.Maximum = 50
        Me.trkbarTickleTime.Minimum = 2
        Me.trkbarTickleTime.Name = "trkbarTickleTime"
        Me.trkbarTickleTime.Size = New System.Drawing.Size(248, 45)
        Me.trkbarTickleTime.TabIndex = 2
        Me.trkbarTickleTime.TickFrequency = 2
        Me.trkbarTickleTime.Value = 2
        '
        'lblTickleInterval
        '
        Me.lblTickleInterval.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblTickleInterval.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTickleInterval.Enabled = False
        Me.lblTickleInterval.Location = New System.Drawing.Point(49, 176)
        Me.lblTickleInterval.Name = "lblTickleInterval"
        Me.lblTickleInterval.Size = New System.Drawing.Size(248, 16)
        Me.lblTickleInterval.TabIndex = 3
        Me.lblTickleInterval.Text = "Tickle Interval = 2 Seconds"
        Me.lblTickleInterval.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSaveUpdates
        '
        Me.btnSaveUpdates.Enabled = False
        Me.btnSaveUpdates.Location = New System.Drawing.Point(13, 280)
        Me.btnSaveUpdates.Name = "btnSaveUpdates"
        Me.btnSaveUpdates.Size = New System.Drawing.Size(91, 36)
        Me.btnSaveUpdates.TabIndex = 5
        Me.btnSaveUpdates.Text = "&Save Updates"
        '
        'btnShutDown
        '
        Me.btnShutDown.Enabled = False
        Me.btnShutDown.Location = New System.Drawing.Point(232, 280)
        Me.btnShutDown.Name = "btnShutDown"
        Me.btnShutDown.Size = New System.Drawing.Size(104, 36)
        Me.btnShutDown.TabIndex = 7
        Me.btnShutDown.Text = "Shutdown && E&xit Tickle Ap"
        '
        'btnClose
        '
        Me.btnClose.Enabled = False
        Me.btnClose.Location = New System.Drawing.Point(120, 280)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 36)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "&Close Window"
        '
        'lblMonitorPgm
        '
        Me.lblMonitorPgm.Location = New System.Drawing.Point(16, 216)
        Me.lblMonitorPgm.Name = "lblMonitorPgm"
        Me.lblMonitorPgm.Size = New System.Drawing.Size(88, 20)
        Me.lblMonitorPgm.TabIndex = 1
        Me.lblMonitorPgm.Text = "Program Name: "
        Me.lblMonitorPgm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtboxProgramName
        '
        Me.txtboxProgramName.Location = New System.Drawing.Point(120, 216)
        Me.txtboxProgramName.MaxLength = 50
        Me.txtboxProgramName.Name = "txtboxProgramName"
        Me.txtboxProgramName.Size = New System.Drawing.Size(136, 20)
        Me.txtboxProgramName.TabIndex = 3
        Me.txtboxProgramName.WordWrap = False
        '
        'btnPgmCheck
        '
        Me.btnPgmCheck.Location = New System.Drawing.Point(272, 216)
        Me.btnPgmCheck.Name = "btnPgmCheck"
        Me.btnPgmCheck.Size = New System.Drawing.Size(56, 20)
        Me.btnPgmCheck.TabIndex = 4
        Me.btnPgmCheck.Text = "&Check"
        '
        'lblProgramRunningMsg
        '
        Me.lblProgramRunningMsg.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblProgramRunningMsg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblProgramRunningMsg.Enabled = False
        Me.lblProgramRunningMsg.Location = New System.Drawing.Point(16, 240)
        Me.lblProgramRunningMsg.Name = "lblProgramRunningMsg"
        Me.lblProgramRunningMsg.Size = New System.Drawing.Size(312, 16)
        Me.lblProgramRunningMsg.TabIndex = 3
        Me.lblProgramRunningMsg.Text = "Program: ""abcdefghijklmnop.exe"" is not running."
        Me.lblProgramRunningMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fclsWelroNex
        '
        Me.AcceptButton = Me.btnAccept
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(346, 328)
        Me.Controls.Add(Me.btnShutDown)
        Me.Controls.Add(Me.btnSaveUpdates)
        Me.Controls.Add(Me.lblTickleInterval)
        Me.Controls.Add(Me.trkbarTickleTime)
        Me.Controls.Add(Me.btnAccept)
        Me.Controls.Add(Me.txtboxUserNote)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.txtboxPassword)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblMonitorPgm)
        Me.Controls.Add(Me.txtboxProgramName)
        Me.Controls.Add(Me.btnPgmCheck)
        Me.Controls.Add(Me.lblProgramRunningMsg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fclsWelroNex"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "GARLATOR WDog Tickle"
        CType(Me.trkbarTickleTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ntfyiconEUWDog As System.Windows.Forms.NotifyIcon
    Friend WithEvents cntxmnuMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuForceTickle As System.Windows.Forms.MenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents txtboxPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtboxUserNote As System.Windows.Forms.TextBox
    Friend WithEvents btnAccept As System.Windows.Forms.Button
    Friend WithEvents lblTickleInterval As System.Windows.Forms.Label
    Friend WithEvents btnSaveUpdates As System.Windows.Forms.Button
    Friend WithEvents btnShutDown As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblMonitorPgm As System.Windows.Forms.Label
    Friend WithEvents txtboxProgramName As System.Windows.Forms.TextBox
    Friend WithEvents btnPgmCheck As System.Windows.Forms.Button
    Friend WithEvents lblProgramRunningMsg As System.Windows.Forms.Label
    Friend WithEvents trkbarTickleTime As System.Windows.Forms.TrackBar

End Class
