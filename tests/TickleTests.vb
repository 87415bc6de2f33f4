''' <summary>
''' The periodic and the forced tickle, and the tray icon that shows its result.
''' </summary>
Public Class TickleTests
    Inherits FormTest

    <Fact> Public Sub Timer_TicklesTheBoardEveryTicsSeconds()
        Start(SettingsWith("Tics=2"))
        Form.ntfyiconEUWDog.Icon = Nothing
        Assert.InRange(TicklesBy(Sub() Pump(2600)), 1, 2)
        Assert.Equal(16, Form.ntfyiconEUWDog.Icon.Width)
    End Sub

    <Fact> Public Sub Timer_TicklesOnlyWhileTheWatchedProgramRuns()
        Start(SettingsWith("ExeFileName=wnxwatched"))
        Assert.Equal(0, TicklesBy(Sub() Raise(Form.Timer1, "OnTick", EventArgs.Empty)))
        StartWatched()
        Assert.Equal(1, TicklesBy(Sub() Raise(Form.Timer1, "OnTick", EventArgs.Empty)))
    End Sub

    <Fact> Public Sub ForceTickle_TicklesWhenTheWatchedProgramIsNotRunning()
        Start(SettingsWith("ExeFileName=wnxwatched"))
        Assert.Equal(1, TicklesBy(Sub() Form.mnuForceTickle.PerformClick()))
    End Sub

    <Fact> Public Sub Tickle_FailedStatusShowsTheErrorIconUntilATickleSucceeds()
        Start()
        Dim OpenHandle As Integer = PCI_WD_DLL_Int.wdHandle
        ' A handle the board doesn't know makes the tickle fail, as a lost board does.
        PCI_WD_DLL_Int.wdHandle = OpenHandle + 1
        Form.mnuForceTickle.PerformClick()
        Assert.Equal(32, Form.ntfyiconEUWDog.Icon.Width)
        PCI_WD_DLL_Int.wdHandle = OpenHandle
        Form.mnuForceTickle.PerformClick()
        Assert.Equal(16, Form.ntfyiconEUWDog.Icon.Width)
    End Sub
End Class
