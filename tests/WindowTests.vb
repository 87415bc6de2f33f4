''' <summary>
''' The window opened from the tray, its password and its settings controls.
''' </summary>
Public Class WindowTests
    Inherits FormTest

    ''' <summary>
    ''' True only when all seven settings controls are disabled; Accept is checked on its own.
    ''' </summary>
    Private Function SettingsLocked() As Boolean
        Return Not (Form.trkbarTickleTime.Enabled Or Form.lblTickleInterval.Enabled Or Form.txtboxProgramName.Enabled Or Form.btnPgmCheck.Enabled Or Form.btnSaveUpdates.Enabled Or Form.btnClose.Enabled Or Form.btnShutDown.Enabled)
    End Function

    <Fact> Public Sub Open_ShowsTheWindowLockedAndHidesItAfterInactivity()
        Start()
        ' Text typed before the window opens is expected to be cleared by the open.
        Form.txtboxPassword.Text = "typed"
        Form.mnuOpen.PerformClick()
        Assert.Equal(1.0, Form.Opacity)
        Assert.Equal("", Form.txtboxPassword.Text)
        Assert.True(SettingsLocked() And Form.btnAccept.Enabled)
        Assert.True(Form.Timer2.Enabled)
        ' A 21-second inactivity timer starts with the window.
        Assert.Equal(21000, Form.Timer2.Interval)
        ' Stopping Timer2 first shows that the keystroke itself restarts it.
        Form.Timer2.Enabled = False
        Raise(Form.txtboxPassword, "OnKeyPress", New KeyPressEventArgs("a"c))
        Assert.True(Form.Timer2.Enabled)
        ' The elapsed timer hides the window and stops itself, so it does not fire again while the
        ' window is hidden.
        Raise(Form.Timer2, "OnTick", EventArgs.Empty)
        Assert.Equal(0.0, Form.Opacity)
        Assert.False(Form.Timer2.Enabled)
    End Sub

    <Fact> Public Sub Accept_RightSavedPasswordUnlocksTheSettings()
        Start(SettingsWith("OpenPassWord=secret"))
        Form.mnuOpen.PerformClick()
        Form.txtboxPassword.Text = "secret"
        Form.btnAccept.PerformClick()
        Assert.False(SettingsLocked() Or Form.btnAccept.Enabled)
        Assert.Equal(1.0, Form.Opacity)
    End Sub

    <Fact> Public Sub Accept_WrongOrEmptyPasswordHidesTheWindowLocked()
        Start(SettingsWith("OpenPassWord=secret"))
        ' Once a password is saved, both the board default and an empty entry are refused. The
        ' window is reopened on each pass because a refusal hides it.
        For Each Typed As String In {BoardPassword, ""}
            Form.mnuOpen.PerformClick()
            Form.txtboxPassword.Text = Typed
            Form.btnAccept.PerformClick()
            Assert.Equal(0.0, Form.Opacity)
            Assert.True(SettingsLocked())
        Next
    End Sub

    <Fact> Public Sub Accept_WithoutSavedPasswordTakesTheBoardDefault()
        Start()
        Unlock()
        Assert.False(SettingsLocked())
    End Sub

    <Fact> Public Sub Slider_ShowsTheIntervalThatTheTimerTakesNextPeriod()
        Start()
        Unlock()
        MoveSlider(7)
        Assert.Equal("Tickle Interval = 7 Seconds", Form.lblTickleInterval.Text)
        ' The slider changes the label at once, but Timer1 keeps 4000 ms until its next tick takes
        ' up 7 × 1000.
        Assert.Equal(4000, Form.Timer1.Interval)
        Raise(Form.Timer1, "OnTick", EventArgs.Empty)
        Assert.Equal(7000, Form.Timer1.Interval)
    End Sub

    <Fact> Public Sub CheckProgram_TellsWhetherItIsRunning()
        Start()
        Unlock()
        Form.txtboxProgramName.Text = "wnxwatched"
        StartWatched()
        Form.btnPgmCheck.PerformClick()
        ' The check shows the typed name with .exe added.
        Assert.Equal("Program: wnxwatched.exe is Running.", Form.lblProgramRunningMsg.Text)
        StopWatched()
        Form.btnPgmCheck.PerformClick()
        Assert.Equal("Program: wnxwatched.exe is NOT Running!", Form.lblProgramRunningMsg.Text)
    End Sub

    <Fact> Public Sub SaveUpdates_WritesTicsAndProgramNameThatTheNextStartUses()
        Start()
        Unlock()
        MoveSlider(9)
        Form.txtboxProgramName.Text = "wnxwatched"
        Form.btnSaveUpdates.PerformClick()
        Assert.Equal(SettingsWith("Tics=9", "ExeFileName=wnxwatched"), File.ReadAllLines(SettingsFile))
        ' Closing and starting again makes a new form read the saved file, so the 9 seconds and
        ' the program name come from the file.
        Form.Close()
        Start()
        Assert.Equal("wnxwatched", Form.txtboxProgramName.Text)
        Assert.Equal(9000, Form.Timer1.Interval)
        Unlock()
        Form.txtboxProgramName.Text = ""
        Form.btnSaveUpdates.PerformClick()
        ' An empty program name is expected to be saved back as NULL, the value in the defaults.
        Assert.Equal(SettingsWith("Tics=9"), File.ReadAllLines(SettingsFile))
    End Sub

    <Fact> Public Sub CloseWindow_HidesTheWindowAndTicklingGoesOn()
        Start()
        Unlock()
        Form.btnClose.PerformClick()
        Assert.Equal(0.0, Form.Opacity)
        ' Close only hides the window; Timer1 stays on, and its next tick still tickles once.
        Assert.True(Form.Timer1.Enabled)
        Assert.Equal(1, TicklesBy(Sub() Raise(Form.Timer1, "OnTick", EventArgs.Empty)))
    End Sub

    <Fact> Public Sub ShutDown_ClosesTheProgramAndTheBoard()
        Start()
        Unlock()
        Form.btnShutDown.PerformClick()
        ' DoEvents lets the close finish before the form is checked.
        Application.DoEvents()
        Assert.True(Form.IsDisposed)
        Dim Temp1, Temp2, Count As Integer
        ' WD_INVALID_HANDLE from the tickle call shows that the board handle was closed along with
        ' the program.
        Assert.Equal(PCI_WD_DLL_Int.WDogFlags.WD_INVALID_HANDLE, PCI_WD_DLL_Int.WD_GetTempTickle(PCI_WD_DLL_Int.wdHandle, Temp1, Temp2, Count))
    End Sub
End Class
