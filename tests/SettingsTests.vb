''' <summary>
''' The settings file rules of File_IO, through INI_Format on a real file.
''' </summary>
Public Class SettingsTests
    Inherits FormTest

    ''' <summary>
    ''' Out-of-range values are expected back as Tics 2, COMPort 0 and WDogType 0, and the
    ''' 20-character password as its first 16. The comment line, the blank line and the Tics key of
    ''' [OTHER] are kept.
    ''' </summary>
    <Fact> Public Sub OpenCreateFile_CorrectsOutOfRangeValuesKeepingOtherLines()
        File.WriteAllLines(SettingsFile, {"; watchdog", "[PARAMS]", "Version=1.0", "Tics=77", "COMPort=9", "WDogType=8", "ExeFileName=wnxwatched", "OpenPassWord=abcdefghijklmnopqrst", "", "[OTHER]", "Tics=5"})
        OpenCreateFile()
        Assert.Equal({"; watchdog", "[PARAMS]", "Version=1.0", "Tics=2", "COMPort=0", "WDogType=0", "ExeFileName=wnxwatched", "OpenPassWord=abcdefghijklmnop", "", "[OTHER]", "Tics=5"}, File.ReadAllLines(SettingsFile))
        Assert.Equal(2, FileGetTimerTics())
        Assert.Equal("wnxwatched", FileGetExeName())
        Assert.Equal("abcdefghijklmnop", FileGetOpenPassWord())
    End Sub

    <Fact> Public Sub OpenCreateFile_ReplacesMissingOrBadFileWithDefaults()
        ' Each case is expected to end as the defaults: no file, a wrong Version, no OpenPassWord
        ' line, and a Tics that is not a number.
        Dim BadFiles As String()() = {Nothing, SettingsWith("Version=2.0"), DefaultSettings.Take(6).ToArray(), SettingsWith("Tics=abc")}
        For Each BadFile As String() In BadFiles
            File.Delete(SettingsFile)
            If BadFile IsNot Nothing Then File.WriteAllLines(SettingsFile, BadFile)
            OpenCreateFile()
            Assert.Equal(DefaultSettings, File.ReadAllLines(SettingsFile))
        Next
        ' NULL in the file is expected to read back as an empty name and password.
        Assert.Equal("", FileGetExeName())
        Assert.Equal("", FileGetOpenPassWord())
    End Sub

    <Fact> Public Sub IniFormat_WritesAddKeysAndSectionsWhereMissing()
        Dim Ini As New INI_Format(SettingsFile)
        Ini.WriteInteger("PARAMS", "Tics", 7)
        Ini.WriteString("OTHER", "Name", "x")
        ' PARAMS is found here, so the key goes after Tics=7, the last non-blank line of that
        ' section, ahead of [OTHER] rather than at the end of the file.
        Ini.WriteString("PARAMS", "ExeFileName", "NULL")
        Assert.Equal({"[PARAMS]", "Tics=7", "ExeFileName=NULL", "[OTHER]", "Name=x"}, File.ReadAllLines(SettingsFile))
        Assert.Equal("missing", Ini.GetString("OTHER", "Tics", "missing"))
    End Sub
End Class
