' Stand-in for the Pivo.Ini library, which no registry serves: reads and writes key=value lines
' under [section] headers in one ini file, with only the members that TrafficWatch calls.
Imports System.IO

Public Class IniUtility
    Private ReadOnly path As String

    Public Sub New(ByVal path As String)
        Me.path = path
    End Sub

    ' The value stored as key=value under [section]; "" when the file, the section or the key is missing.
    Public Function ReadIniString(ByVal section As String, ByVal key As String) As String
        Dim lines As List(Of String) = ReadLines()
        Dim insertAt As Integer
        Dim index As Integer = FindKey(lines, section, key, insertAt)
        If index < 0 Then Return ""
        Return lines(index).Substring(lines(index).IndexOf("="c) + 1).Trim()
    End Function

    ' The value as an Integer; 0 when it is missing or not a number.
    Public Function ReadIniInteger(ByVal section As String, ByVal key As String) As Integer
        Dim value As Integer
        Integer.TryParse(ReadIniString(section, key), value)
        Return value
    End Function

    ' Replaces the key's line, or adds the key (and the section) when missing; other lines stay as they were.
    Public Sub WriteIni(ByVal section As String, ByVal key As String, ByVal value As Object)
        Dim lines As List(Of String) = ReadLines()
        Dim entry As String = key & "=" & CStr(value)
        Dim insertAt As Integer
        Dim index As Integer = FindKey(lines, section, key, insertAt)
        If index >= 0 Then
            lines(index) = entry
        ElseIf insertAt >= 0 Then
            lines.Insert(insertAt, entry)
        Else
            lines.Add("[" & section & "]")
            lines.Add(entry)
        End If
        File.WriteAllLines(path, lines)
    End Sub

    Private Function ReadLines() As List(Of String)
        If Not File.Exists(path) Then Return New List(Of String)
        Return New List(Of String)(File.ReadAllLines(path))
    End Function

    ' The line of key in section, or -1; insertAt is the line after the section's last entry,
    ' or -1 when the section is missing. Names compare without case, as Windows' ini files do.
    Private Function FindKey(ByVal lines As List(Of String), ByVal section As String, ByVal key As String, ByRef insertAt As Integer) As Integer
        Dim inSection As Boolean = False
        insertAt = -1
        For index As Integer = 0 To lines.Count - 1
            Dim line As String = lines(index).Trim()
            If line.StartsWith("[") Then
                inSection = String.Equals(line.Trim("["c, "]"c), section, StringComparison.OrdinalIgnoreCase)
                If inSection Then insertAt = index + 1
            ElseIf inSection AndAlso line <> "" Then
                insertAt = index + 1
                Dim equals As Integer = line.IndexOf("="c)
                If equals > 0 AndAlso String.Equals(line.Substring(0, equals).Trim(), key, StringComparison.OrdinalIgnoreCase) Then Return index
            End If
        Next
        Return -1
    End Function
End Class
