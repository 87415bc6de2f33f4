''' <summary>
''' Reads and writes the keys of an INI settings file in plain text. Every call goes to the file
''' itself, so a value written is seen by the next read, and every other line of the file stays.
''' </summary>
Public Class INI_Format
    Private iniFileName As String

    Public Sub New(ByVal FileName As String)
        iniFileName = FileName
    End Sub

    ''' <summary>
    ''' The value of the key in its section, or DefaultVal unchanged where the file, the section
    ''' or the key is missing.
    ''' </summary>
    Public Function GetString(ByVal Section As String, ByVal KeyName As String, ByVal DefaultVal As String) As String
        Dim Lines As List(Of String) = ReadLines()
        Dim iKey As Integer = FindKey(Lines, Section, KeyName, 0)
        If iKey < 0 Then Return DefaultVal
        Return Lines(iKey).Substring(Lines(iKey).IndexOf("="c) + 1).Trim()
    End Function

    ''' <summary>
    ''' As GetString, and DefaultVal also where the value is not a whole number.
    ''' </summary>
    Public Function GetInteger(ByVal Section As String, ByVal KeyName As String, ByVal DefaultVal As Integer) As Integer
        Dim Value As Integer
        If Integer.TryParse(GetString(Section, KeyName, ""), Value) Then Return Value
        Return DefaultVal
    End Function

    ''' <summary>
    ''' Replaces the key's line in place, or adds the key at the end of its section, or adds the
    ''' section at the end of the file. A missing file is created.
    ''' </summary>
    Public Sub WriteString(ByVal Section As String, ByVal KeyName As String, ByVal Value As String)
        Dim Lines As List(Of String) = ReadLines()
        Dim iSectionEnd As Integer
        Dim iKey As Integer = FindKey(Lines, Section, KeyName, iSectionEnd)
        If iKey >= 0 Then
            Lines(iKey) = KeyName & "=" & Value
        ElseIf iSectionEnd >= 0 Then
            Lines.Insert(iSectionEnd, KeyName & "=" & Value)
        Else
            Lines.Add("[" & Section & "]")
            Lines.Add(KeyName & "=" & Value)
        End If
        File.WriteAllLines(iniFileName, Lines)
    End Sub

    Public Sub WriteInteger(ByVal Section As String, ByVal KeyName As String, ByVal Value As Integer)
        WriteString(Section, KeyName, Value.ToString())
    End Sub

    Private Function ReadLines() As List(Of String)
        If Not File.Exists(iniFileName) Then Return New List(Of String)
        Return New List(Of String)(File.ReadAllLines(iniFileName))
    End Function

    ''' <summary>
    ''' The index of the key's line in the section, or -1. SectionEnd is set to the index after
    ''' the section's last non-blank line, or -1 where the section is missing. Names are compared
    ''' without case, as Windows does.
    ''' </summary>
    Private Function FindKey(ByVal Lines As List(Of String), ByVal Section As String, ByVal KeyName As String, ByRef SectionEnd As Integer) As Integer
        Dim bInSection As Boolean = False
        SectionEnd = -1
        For i As Integer = 0 To Lines.Count - 1
            Dim Line As String = Lines(i).Trim()
            If Line.StartsWith("[") And Line.EndsWith("]") Then
                bInSection = String.Equals(Line.Substring(1, Line.Length - 2).Trim(), Section, StringComparison.OrdinalIgnoreCase)
                If bInSection Then SectionEnd = i + 1
            ElseIf bInSection And Line <> "" Then
                SectionEnd = i + 1
                Dim iEqual As Integer = Line.IndexOf("="c)
                If iEqual > 0 AndAlso String.Equals(Line.Substring(0, iEqual).Trim(), KeyName, StringComparison.OrdinalIgnoreCase) Then
                    Return i
                End If
            End If
        Next
        Return -1
    End Function
End Class
