' Loads and validates the application's settings, which are kept in one section of an INI file,
' and rebuilds that file when it is unusable. OpenCreateFile reads each key with a sentinel
' default so that a missing key can be told apart from a stored value. It writes out-of-range
' numbers back as defaults and shortens long passwords. If the file is absent, has another version
' or lacks a key, it calls WriteNewFile to replace the whole file. The FileGet functions query
' iniFile on every call and cache the answer in the module fields, so OpenCreateFile should run
' first.
Imports System.IO
Module File_IO
    '-------------------INI File Section---------------------------------------
    Public Const FileType As String = "1.0"
    Public Const DefaultTimeTics As Integer = 2
    Public Const DefaultExeFileName As String = "" 'Default application name

    Public Const iniFileMainSection As String = "PARAMS" 'Main parameters section
    Private iniFileName As String = ".\garlator_wd_tickle.ini"
    Dim iniFile As New INI_Format(iniFileName)
    ''' <summary>
    ''' Used as the "missing key" default; a stored value equal to it is also treated as missing.
    ''' </summary>
    Public Const RandomDefaultVal As Integer = -1455561342
    Public Const BadDefaultStr As String = "Badx_Def99-Str"
    Dim inifileVersionString As String = ""
    Dim inifileTics As Integer = 0
    Dim inifileComPort As Integer = 0
    Dim inifileWDogType As Integer = 0
    Dim inifileExeFileName As String = ""
    Dim inifileOpenPassWord As String = ""

    Public Sub OpenCreateFile()
        Dim bOK As Boolean = True
        Try
            If Not File.Exists(iniFileName) Then
                bOK = False
                ' A missing file skips every read and goes straight to the rewrite below.
                GoTo EndTry
            End If
            inifileVersionString = iniFile.GetString(iniFileMainSection, "Version", "")
            If inifileVersionString <> FileType Then
                bOK = False
            End If
            inifileTics = iniFile.GetInteger(iniFileMainSection, "Tics", RandomDefaultVal)
            If (inifileTics = RandomDefaultVal) Then
                bOK = False
            ElseIf (inifileTics < 2 Or inifileTics > 50) Then
                iniFile.WriteInteger(iniFileMainSection, "Tics", DefaultTimeTics)  '' replace Default
            End If

            inifileComPort = iniFile.GetInteger(iniFileMainSection, "COMPort", RandomDefaultVal)
            If (inifileComPort = RandomDefaultVal) Then
                bOK = False
            Else
                Dim iMaxCount As Integer = PCI_WD_DLL_PassWord.WDH_GetMaxComPortCount
                ' Valid ports run from 0 up to and including the maximum count; anything else is
                ' reset to 0 in the file.
                If (inifileComPort < 0) Or (inifileComPort > iMaxCount) Then
                    iniFile.WriteInteger(iniFileMainSection, "COMPort", 0)  '' replace Default
                End If
            End If

            inifileWDogType = iniFile.GetInteger(iniFileMainSection, "WDogType", RandomDefaultVal)
            If (inifileWDogType = RandomDefaultVal) Then
                bOK = False
            Else
                ' Types are zero-based: if WDH_GetMaxWDogTypeNum returns 3, only 0, 1 and 2 are
                ' kept.
                Dim iMaxCount As Integer = PCI_WD_DLL_PassWord.WDH_GetMaxWDogTypeNum - 1
                If (inifileWDogType < 0) Or (inifileWDogType > iMaxCount) Then
                    iniFile.WriteInteger(iniFileMainSection, "WDogType", 0)  '' replace Default
                End If
            End If

            inifileExeFileName = iniFile.GetString(iniFileMainSection, "ExeFileName", BadDefaultStr)
            If inifileExeFileName = BadDefaultStr Then
                bOK = False
            ElseIf inifileExeFileName = "NULL" Then
                inifileExeFileName = ""
            End If

            inifileOpenPassWord = iniFile.GetString(iniFileMainSection, "OpenPassWord", BadDefaultStr)
            If inifileOpenPassWord = BadDefaultStr Then
                bOK = False
            ElseIf inifileOpenPassWord = "NULL" Then
                inifileOpenPassWord = ""
            Else
                ' A 20-character password is cut to its first 16 characters and saved back under
                ' the same key.
                If (Len(inifileOpenPassWord) > 16) Then
                    inifileOpenPassWord = Left(inifileOpenPassWord, 16)
                    FilePutString("OpenPassWord", inifileOpenPassWord)
                End If
            End If
        Catch
            ' Any exception while reading is handled like a bad file, which leads to the full
            ' rewrite.
            bOK = False
        End Try
EndTry:
        ' The rewrite replaces every key, so a version mismatch also resets values that were
        ' valid.
        If (bOK = False) Then
            WriteNewFile()
        End If
    End Sub

    Public Function FileGetExeName() As String
        'Return ExeFileName
        inifileExeFileName = iniFile.GetString(iniFileMainSection, "ExeFileName", "")
        If inifileExeFileName = "NULL" Then
            inifileExeFileName = ""
        End If
        Return inifileExeFileName
    End Function
    Public Function FileGetOpenPassWord() As String
        'Return OpenPassWord
        inifileOpenPassWord = iniFile.GetString(iniFileMainSection, "OpenPassWord", "")
        If inifileOpenPassWord = "NULL" Then
            inifileOpenPassWord = ""
        End If
        Return inifileOpenPassWord
    End Function
    Public Function FileGetTimerTics() As Integer
        'Return Tics
        inifileTics = iniFile.GetInteger(iniFileMainSection, "Tics", DefaultTimeTics)
        Return inifileTics
    End Function

    Public Function FileGetWdogTypeNum() As Integer
        'Return WDogTypeNum
        inifileWDogType = iniFile.GetInteger(iniFileMainSection, "WDogType", 0)
        Return inifileWDogType
    End Function
    Public Function FileGetWdogComNum() As Integer
        'Return COMPortNum
        inifileComPort = iniFile.GetInteger(iniFileMainSection, "COMPort", 0)
        Return inifileComPort
    End Function

    Public Sub FilePutInteger(ByVal KeyName As String, ByVal IntVal As Integer)
        iniFile.WriteInteger(iniFileMainSection, KeyName, IntVal)
    End Sub

    Public Sub FilePutString(ByVal KeyString As String, ByVal strName As String)
        iniFile.WriteString(iniFileMainSection, KeyString, strName)
    End Sub

    Public Function WriteNewFile() As Boolean
        ''  Version;Tics;COMPort;WDogType;ExeFileName;OpenPassWord
        Dim WFStream As FileStream = New FileStream(iniFileName, FileMode.Create, FileAccess.Write)
        Dim sReturn As Boolean
        Dim WriteStr As StreamWriter = New StreamWriter(WFStream)
        sReturn = False
        Try
            WriteStr.WriteLine("[" & iniFileMainSection & "]")
            WriteStr.WriteLine("Version=" & FileType)
            ' A fresh file starts at 4 tics, not at DefaultTimeTics.
            WriteStr.WriteLine("Tics=4")
            WriteStr.WriteLine("COMPort=0")
            WriteStr.WriteLine("WDogType=0")
            WriteStr.WriteLine("ExeFileName=NULL")
            WriteStr.WriteLine("OpenPassWord=NULL")
            sReturn = True
        Catch ex As Exception
            sReturn = False
        End Try
        ' Closing the writer flushes the lines and closes WFStream. This runs even after a write
        ' error, because the Catch handles it.
        WriteStr.Close()
        Return sReturn
    End Function

End Module
