Option Explicit On
Imports System.IO
Imports Microsoft.Win32
Imports System.Threading
Imports System.Reflection
Public Class fclsWelroNex
    Const MF_BYPOSITION = &H400
    Const MF_REMOVE = &H1000
    Private Declare Function DrawMenuBar Lib "user32.dll" _
      (ByVal hwnd As IntPtr) As IntPtr
    'Declare for DrawMenuBar() is required when system menu changing situations exist.
    Private Declare Function GetSystemMenu Lib "user32.dll" _
      (ByVal hwnd As IntPtr, ByVal bRevert As Integer) As IntPtr
    Private Declare Function GetMenuItemCount Lib "user32.dll" _
      (ByVal hMenu As IntPtr) As Integer
    Private Declare Function RemoveMenu Lib "user32.dll" _
      (ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
    ''' <summary>
    ''' Nonzero while TickleWDog runs. Any call that arrives then returns without tickling, so every
    ''' path through TickleWDog must set it back to 0.
    ''' </summary>
    Dim Sema As New Integer 'Used to gate entry to Tickle Timer
    Dim Interval As New Integer
    Dim exeProgName As String = ""

    ''' <summary>
    ''' Windows Forms needs the single-threaded apartment.
    ''' </summary>
    <STAThread()> Public Shared Sub Main()
        Application.Run(My.Forms.fclsWelroNex)
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub fclsWelroNex_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' A zero handle means the watchdog was never opened, so there is nothing to close.
        If PCI_WD_DLL_Int.wdHandle <> 0 Then
            PCI_WD_DLL_Int.WD_Close(PCI_WD_DLL_Int.wdHandle)
        End If
    End Sub

    Private Sub fclsWelroNex_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Wdn As New Integer
        Dim Wdcom As New Integer
        Wdn = 0
        Wdcom = 0
        DisableCloseButton()
        Sema = 0
        lblProgramRunningMsg.Text = ""
        OpenCreateFile() 'Create File(Or Open if already created)
        txtboxProgramName.Text = FileGetExeName()
        ' The TrackBar accepts only 2 to 50, so the stored Tics value must fall in that range. For
        ' example, 10 becomes 10000 ms below.
        trkbarTickleTime.Value = FileGetTimerTics()
        Interval = trkbarTickleTime.Value
        Timer1.Interval = Interval * 1000 'Convert to MS
        'Change the Interval Lable
        lblTickleInterval.Text = "Tickle Interval = " & Interval & " Seconds"
        Wdn = FileGetWdogTypeNum() 'Insure we are using the CORRECT WDog API
        Wdcom = FileGetWdogComNum() 'Insure we are using the CORRECT WDog (ISA) COM Port
        ' A COM port of zero means none is forced. When one is given, it is set before the
        ' watchdog is opened.
        If Wdcom <> 0 Then
            PCI_WD_DLL_Int.wdStatus = PCI_WD_DLL_Int.WD_ForceCom(Wdcom)
            If PCI_WD_DLL_Int.wdStatus <> 0 Then 'Then PROBLEM!
                MessageBox.Show("WelroNex program failed on COM Port#" & Wdcom, "Fatal COM Port Open Error!", MessageBoxButtons.OK)
                Me.Close()
                Exit Sub
            End If
        End If

        ' The Catch covers the DLL failing to load. A nonzero status from a call that did run is
        ' checked below.
        Try                     'OPEN THE WATCHDOG or EXIT WITH MSG BOX
            ' A type number of zero uses the default WD_Open; any other value selects the API
            ' through WD_OpenEx.
            If Wdn <> 0 Then
                PCI_WD_DLL_Int.wdStatus = PCI_WD_DLL_Int.WD_OpenEx(PCI_WD_DLL_Int.wdHandle, Wdn)
            Else
                PCI_WD_DLL_Int.wdStatus = PCI_WD_DLL_Int.WD_Open(PCI_WD_DLL_Int.wdHandle)
            End If
        Catch
            MessageBox.Show("WelroNex program failed. WDog_Univrsl.dll not found!", "Fatal Open Error!", MessageBoxButtons.OK)
            Me.Close()
            Exit Sub
        End Try
        If PCI_WD_DLL_Int.wdStatus <> 0 Then 'Then PROBLEM!
            MessageBox.Show("WelroNex program failed on wdOpen or wdOpenEx", "Fatal Open Error!", MessageBoxButtons.OK)
            Me.Close()
            Exit Sub
        End If

        'NOW SET UP THE SYSTEM TRAY ICON 
        Me.WindowState = FormWindowState.Minimized
        Me.Opacity = 0.0#
        Timer1.Enabled = True

    End Sub

    Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        Me.Opacity = 1.0
        Activate()
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If
        'Disable the configuration setting buttons until password check
        txtboxPassword.Text = ""
        trkbarTickleTime.Enabled = False
        lblTickleInterval.Enabled = False
        txtboxProgramName.Enabled = False
        btnPgmCheck.Enabled = False
        btnSaveUpdates.Enabled = False
        btnClose.Enabled = False
        btnShutDown.Enabled = False
        btnAccept.Enabled = True
        ' Starts the inactivity countdown, 21000 ms, that hides the window again.
        Timer2.Enabled = True
    End Sub
    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        Dim wdsts As Integer
        Dim pwStg As String
        Dim pwBa(24) As Byte
        'Turnoff Password Timer2
        Timer2.Enabled = False
        pwStg = FileGetOpenPassWord()
        ' With no saved password, the default comes from a 25-byte buffer. Reading stops at the
        ' first zero byte or after byte 24.
        If pwStg = "" Then  'No User set password, try getting the DEFAULT
            wdsts = PCI_WD_DLL_PassWord.WDH_GetTicklePassword(pwBa)
            pwStg = "" 'convert from byte array to string
            For i = 0 To 24
                If pwBa(i) = 0 Then Exit For
                pwStg = pwStg & Chr(pwBa(i))
            Next
        End If
        ' A wrong password hides the window again, and the settings controls stay disabled.
        If txtboxPassword.Text = pwStg Then '  Turn On other screen buttons
            Timer2.Enabled = True
            trkbarTickleTime.Enabled = True
            lblTickleInterval.Enabled = True
            txtboxProgramName.Enabled = True
            btnPgmCheck.Enabled = True
            btnSaveUpdates.Enabled = True
            btnClose.Enabled = True
            btnShutDown.Enabled = True
            btnAccept.Enabled = False
        Else
            Beep()
            Me.WindowState = FormWindowState.Minimized
            Me.Opacity = 0.0#
        End If

    End Sub

    ''' <summary>
    ''' Turning Timer2 off and on restarts its full countdown, so each keystroke keeps the window
    ''' open.
    ''' </summary>
    Private Sub txtboxPassword_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtboxPassword.KeyPress
        Timer2.Enabled = False
        Timer2.Enabled = True
    End Sub

    Private Sub trkbarTickleTime_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trkbarTickleTime.Scroll
        Timer2.Enabled = False
        Interval = trkbarTickleTime.Value
        lblTickleInterval.Text = "Tickle Interval = " & Interval & " Seconds"
        Timer2.Enabled = True
    End Sub

    Private Sub btnPgmCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPgmCheck.Click
        Timer2.Enabled = False
        'Check to see if program name in textbox is running 
        Dim rtnStr As String
        rtnStr = "Program: " & txtboxProgramName.Text
        Dim ps As Process()
        ' GetProcessesByName expects the name without ".exe", which is why the message adds it.
        ps = Process.GetProcessesByName(txtboxProgramName.Text)
        If ps.Length > 0 Then
            rtnStr = rtnStr & ".exe is Running."
        Else
            rtnStr = rtnStr & ".exe is NOT Running!"
        End If
        lblProgramRunningMsg.Text = rtnStr
        Timer2.Enabled = True
    End Sub

    Private Sub txtboxProgramName_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtboxProgramName.KeyPress
        Timer2.Enabled = False
        Timer2.Enabled = True
    End Sub

    Private Sub btnSaveUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveUpdates.Click
        FilePutInteger("Tics", Interval)
        If txtboxProgramName.Text = "" Then
            ' An empty name is stored as the literal text NULL, not an empty string.
            FilePutString("ExeFileName", "NULL")
        Else
            FilePutString("ExeFileName", txtboxProgramName.Text)
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If Me.WindowState = FormWindowState.Normal Then
            Me.WindowState = FormWindowState.Minimized
        End If
        Me.Opacity = 0.0#
    End Sub

    Private Sub btnShutDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShutDown.Click
        Me.Close()
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        If Me.WindowState = FormWindowState.Normal Then
            Me.WindowState = FormWindowState.Minimized
        End If
        Me.Opacity = 0.0#
        Timer2.Enabled = False
    End Sub

    Private Sub mnuForceTickle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuForceTickle.Click
        TickleWDog(True)
    End Sub

    ''' <summary>
    ''' Interval can change through the slider without saving, so the timer is reloaded after every
    ''' tick and a new value takes effect from the next period.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        'See if the specified program is running, and if NOT DO NOT tickle
        'If Ft is False than Do Not Force a Tickle of the Watchdog
        TickleWDog(False)
        'If user changed it on us!
        Timer1.Interval = Interval * 1000
    End Sub

    Private Sub TickleWDog(ByVal ft As Boolean)
        Dim t1 As New Integer
        Dim t2 As New Integer
        Dim t3 As New Integer
        Dim ok As New Integer

        'Needed to prevent reentry in subsequent CALLS in the subroutine
        If Sema <> 0 Then Exit Sub
        'SET LOCK
        Sema = 1
        If txtboxProgramName.Text <> "" Then
            Dim ps As Process()
            ps = Process.GetProcessesByName(txtboxProgramName.Text)
            If ps.Length > 0 Then
                ok = 1
            Else
                ok = 0
            End If
        Else
            'No program to watch therefore ok
            ok = 1
        End If
        ' ok is an Integer and ft a Boolean, so True becomes -1 and the Or is nonzero when either
        ' is set. A forced tickle skips the running-program check.
        If (ok Or ft) Then
            ' This call is what tickles the board. The tray icon shows the last result: the error
            ' icon for a nonzero status, otherwise the normal one.
            PCI_WD_DLL_Int.wdStatus = PCI_WD_DLL_Int.WD_GetTempTickle(PCI_WD_DLL_Int.wdHandle, t1, t2, t3)
            If PCI_WD_DLL_Int.wdStatus <> 0 Then
                ntfyiconEUWDog.Icon = GetEmbeddedIcon("WelroNex.MSGBOX03.ICO")
            Else
                ntfyiconEUWDog.Icon = GetEmbeddedIcon("WelroNex.Black-Tip.ico")
            End If
        End If
        'DONE
        Sema = 0
    End Sub

    Public Function GetEmbeddedIcon(ByVal strName As String) As System.Drawing.Icon
        ' Resource names carry the WelroNex. namespace prefix. An unknown name gives a Nothing
        ' stream, and the Icon constructor then fails.
        Return New System.Drawing.Icon(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(strName))
    End Function


    Private Sub DisableCloseButton()

        'Get a handle to the system menu
        Dim hSysMenu As IntPtr = GetSystemMenu(Me.Handle, 0)
        Dim nMenuItemCount As Integer = GetMenuItemCount(hSysMenu)

        ' Removes the last two system menu items by position, which on the standard menu are Close
        ' and the separator above it. The count check keeps both positions valid.
        If nMenuItemCount > 2 Then
            'To disable the System Close icon and the English menu item Close
            'call RemoveMenu
            Call RemoveMenu(hSysMenu, nMenuItemCount - 1, MF_BYPOSITION Or MF_REMOVE)
            ' The last item is removed first so that position nCount - 2 still points at the item
            ' meant; the reverse order would shift it.
            Call RemoveMenu(hSysMenu, nMenuItemCount - 2, MF_BYPOSITION Or MF_REMOVE)
            'Causes application menu bar to be displayed
            Call DrawMenuBar(Me.Handle)
        End If
    End Sub

    Private Sub EnableCloseButton()
        'Get a handle to the system menu
        'In the second paramater of GetSystemMenu() there is a revert 
        'option, to display the original system menu set the parameter to 
        'True (non-zero) or False (zero) to obtain a modifiable handle 
        'that will in turn reset the system menu to normal
        Dim hSysMenu As IntPtr = GetSystemMenu(Me.Handle, -1)
        'Causes application menu bar to be displayed
        Call DrawMenuBar(Me.Handle)
    End Sub

End Class
