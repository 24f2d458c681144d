'-------------------------------------------------------------------------------
' Ini file access: key=value lines under [section] headers
'-------------------------------------------------------------------------------
Public Module Api

    'Writes key=value under [section], adding the file, the section or the key as needed
    Public Sub WriteIniString(ByVal section As String, ByVal key As String, ByVal value As String, ByVal file As String)
        Dim lines As New List(Of String)
        If IO.File.Exists(file) Then lines.AddRange(IO.File.ReadAllLines(file))
        Dim last As Integer
        Dim at As Integer = FindKey(lines, section, key, last)
        If at >= 0 Then
            lines(at) = key & "=" & value
        ElseIf last >= 0 Then
            lines.Insert(last + 1, key & "=" & value)
        Else
            lines.Add("[" & section & "]")
            lines.Add(key & "=" & value)
        End If
        IO.File.WriteAllLines(file, lines.ToArray())
    End Sub

    'The value of key under [section], or "" where there is none
    Friend Function GetIniString(ByVal section As String, ByVal key As String, ByVal file As String) As String
        Dim lines As New List(Of String)(IO.File.ReadAllLines(file))
        Dim at As Integer = FindKey(lines, section, key, 0)
        If at < 0 Then Return ""
        Return lines(at).Substring(lines(at).IndexOf("="c) + 1).Trim()
    End Function

    'The line of key under [section], or -1; last is the section's last line that isn't blank (-1 without the section)
    Private Function FindKey(ByVal lines As List(Of String), ByVal section As String, ByVal key As String, ByRef last As Integer) As Integer
        Dim inSection As Boolean = False
        last = -1
        For i As Integer = 0 To lines.Count - 1
            Dim line As String = lines(i).Trim()
            If line.StartsWith("[") Then
                inSection = String.Equals(line, "[" & section & "]", StringComparison.OrdinalIgnoreCase)
                If inSection Then last = i
            ElseIf inSection AndAlso line <> "" Then
                last = i
                Dim eq As Integer = line.IndexOf("="c)
                If eq > 0 AndAlso String.Equals(line.Substring(0, eq).Trim(), key, StringComparison.OrdinalIgnoreCase) Then Return i
            End If
        Next
        Return -1
    End Function

End Module
