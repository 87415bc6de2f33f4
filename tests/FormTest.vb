<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test in a folder of its own, which holds its settings file, the way the program is
''' started from the folder of garlator_wd_tickle.ini. The form, the board stand-in and the
''' settings file are shared state, so tests run one at a time, and each closes what it started.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable
    Public Const SettingsFile As String = "garlator_wd_tickle.ini"
    Public Const BoardPassword As String = "WDogStub"
    Public Shared ReadOnly DefaultSettings() As String = {"[PARAMS]", "Version=1.0", "Tics=4", "COMPort=0", "WDogType=0", "ExeFileName=NULL", "OpenPassWord=NULL"}
    Protected Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Protected Form As fclsWelroNex
    Private Watched As Process

    Protected Sub New()
        Directory.CreateDirectory(Folder)
        Environment.CurrentDirectory = Folder
    End Sub

    ''' <summary>
    ''' The default settings file with the given "Key=Value" lines put in place of their keys.
    ''' </summary>
    Protected Shared Function SettingsWith(ParamArray Changes() As String) As String()
        Return DefaultSettings.Select(Function(Line) If(Changes.FirstOrDefault(Function(C) C.Split("="c)(0) = Line.Split("="c)(0)), Line)).ToArray()
    End Function

    Protected Sub Start(ParamArray Settings() As String)
        If Settings.Length > 0 Then File.WriteAllLines(SettingsFile, Settings)
        Form = New fclsWelroNex()
        Form.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Opens the window from the tray and accepts the board's default password.
    ''' </summary>
    Protected Sub Unlock()
        Form.mnuOpen.PerformClick()
        Form.txtboxPassword.Text = BoardPassword
        Form.btnAccept.PerformClick()
    End Sub

    ''' <summary>
    ''' Moves the tickle interval slider to Seconds, as a user's scroll does.
    ''' </summary>
    Protected Sub MoveSlider(ByVal Seconds As Integer)
        Form.trkbarTickleTime.Value = Seconds
        Raise(Form.trkbarTickleTime, "OnScroll", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Calls a control's protected On... method, as a user's scroll, keystroke or an elapsed
    ''' timer does.
    ''' </summary>
    Protected Shared Sub Raise(ByVal Target As Object, ByVal Method As String, ByVal e As EventArgs)
        Target.GetType().GetMethod(Method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Target, {e})
    End Sub

    ''' <summary>
    ''' The tickles that Action gives the open board, read from the stand-in's count by one
    ''' tickle of its own before and after.
    ''' </summary>
    Protected Shared Function TicklesBy(ByVal Action As Action) As Integer
        Dim Temp1, Temp2, Before, After As Integer
        PCI_WD_DLL_Int.WD_GetTempTickle(PCI_WD_DLL_Int.wdHandle, Temp1, Temp2, Before)
        Action()
        PCI_WD_DLL_Int.WD_GetTempTickle(PCI_WD_DLL_Int.wdHandle, Temp1, Temp2, After)
        Return After - Before - 1
    End Function

    Protected Shared Sub Pump(ByVal Milliseconds As Integer)
        Dim Clock As Stopwatch = Stopwatch.StartNew()
        While Clock.ElapsedMilliseconds < Milliseconds
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>
    ''' Runs Action, closing each message box that it shows as a user would, and gives their
    ''' captions.
    ''' </summary>
    Protected Shared Function MessageBoxesOf(ByVal Action As Action) As List(Of String)
        Dim Captions As New List(Of String)
        Dim Closer As New Timer With {.Interval = 100}
        AddHandler Closer.Tick, Sub()
                                    For Each Box As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                        If Not TypeOf Box Is fclsWelroNex Then
                                            Captions.Add(Box.Text)
                                            Box.Close()
                                        End If
                                    Next
                                End Sub
        Closer.Start()
        Try
            Action()
        Finally
            Closer.Dispose()
        End Try
        Return Captions
    End Function

    ''' <summary>
    ''' Starts a program named "wnxwatched" (a copy of sleep) to be watched.
    ''' </summary>
    Protected Sub StartWatched()
        File.Copy("/bin/sleep", Path.Combine(Folder, "wnxwatched"))
        Watched = Process.Start(Path.Combine(Folder, "wnxwatched"), "300")
        Threading.Thread.Sleep(200)
    End Sub

    Protected Sub StopWatched()
        Watched.Kill()
        Watched.WaitForExit()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Watched IsNot Nothing AndAlso Not Watched.HasExited Then StopWatched()
        If Form IsNot Nothing AndAlso Not Form.IsDisposed Then Form.Close()
        Application.DoEvents()
    End Sub
End Class
