''' <summary>
''' The start, its branches and its failure path.
''' </summary>
Public Class StartTests
    Inherits FormTest
    ''' <summary>
    ''' These read the window's system menu as it stands (bRevert 0) and count its items, for the
    ''' check below that the form's menu has five.
    ''' </summary>
    Private Declare Function GetSystemMenu Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal bRevert As Integer) As IntPtr
    Private Declare Function GetMenuItemCount Lib "user32.dll" (ByVal hMenu As IntPtr) As Integer

    <Fact> Public Sub Start_WritesDefaultsOpensBoardAndHidesInTray()
        Start()
        Assert.Equal(DefaultSettings, File.ReadAllLines(SettingsFile))
        ' TicklesBy takes away its own tickle, so 1 means the menu click tickled exactly once,
        ' which needs the board open.
        Assert.Equal(1, TicklesBy(Sub() Form.mnuForceTickle.PerformClick()))
        Assert.Equal(5, GetMenuItemCount(GetSystemMenu(Form.Handle, 0)))
        ' Opacity 0 with the form shown is how it sits hidden in the tray, and the 4000 ms
        ' interval is the default Tics=4 in seconds.
        Assert.Equal(0.0, Form.Opacity)
        Assert.True(Form.Timer1.Enabled)
        Assert.Equal(4000, Form.Timer1.Interval)
    End Sub

    <Fact> Public Sub Start_ForcesComPortAndOpensTheBoardTypeOfTheSettings()
        Dim Boxes As List(Of String) = MessageBoxesOf(Sub() Start(SettingsWith("COMPort=3", "WDogType=2")))
        Assert.Empty(Boxes)
        Assert.Equal(1, TicklesBy(Sub() Form.mnuForceTickle.PerformClick()))
    End Sub

    <Fact> Public Sub Start_WithAnotherBoardTypeShowsOpenErrorAndCloses()
        Dim Boxes As List(Of String) = MessageBoxesOf(Sub() Start(SettingsWith("WDogType=3")))
        ' MessageBoxesOf closes the error box, so the start can go on to close the form and leave
        ' the handle at 0.
        Assert.Equal({"Fatal Open Error!"}, Boxes)
        Assert.True(Form.IsDisposed)
        Assert.Equal(0, PCI_WD_DLL_Int.wdHandle)
    End Sub

    <Fact> Public Sub Start_WithARefusedComPortShowsComErrorAndClosesWithoutOpeningTheBoard()
        Dim Temp1, Temp2, Tick As Integer
        ' The variable is cleared in Finally, even when Start throws, so no later test starts with
        ' the port refused.
        Environment.SetEnvironmentVariable("WDOG_STUB_COM", "5")
        Dim Boxes As List(Of String) = MessageBoxesOf(Sub()
                                                          Try
                                                              Start(SettingsWith("COMPort=3"))
                                                          Finally
                                                              Environment.SetEnvironmentVariable("WDOG_STUB_COM", Nothing)
                                                          End Try
                                                      End Sub)
        Assert.Equal({"Fatal COM Port Open Error!"}, Boxes)
        Assert.True(Form.IsDisposed)
        ' A status other than 0 from the tickle call is taken to show that the board was never
        ' opened.
        Assert.NotEqual(0, PCI_WD_DLL_Int.WD_GetTempTickle(PCI_WD_DLL_Int.wdHandle, Temp1, Temp2, Tick))
    End Sub
End Class
