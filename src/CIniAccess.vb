''' <summary>
''' Reads and writes "key=value" lines under "[section]" headers of an ini file, as the profile-string
''' API does: names are compared case-insensitively, and a missing file, section or key reads as "".
''' </summary>
Public Class CIniAccess
    Public Function INIRead(ByVal iniFile As String, ByVal section As String, ByVal key As String) As String
        If Not System.IO.File.Exists(iniFile) Then
            Return ""
        End If
        Dim lines() As String = System.IO.File.ReadAllLines(iniFile, System.Text.Encoding.Default)
        Dim keyLine As Integer = FindKey(lines, FindSection(lines, section), key)
        If keyLine < 0 Then
            Return ""
        End If
        Return lines(keyLine).Substring(lines(keyLine).IndexOf("=") + 1).Trim()
    End Function

    Public Sub INIWrite(ByVal iniFile As String, ByVal section As String, ByVal key As String, ByVal value As String)
        Dim lines As New List(Of String)
        If System.IO.File.Exists(iniFile) Then
            lines.AddRange(System.IO.File.ReadAllLines(iniFile, System.Text.Encoding.Default))
        End If
        Dim sectionLine As Integer = FindSection(lines, section)
        If sectionLine < 0 Then
            lines.Add("[" & section & "]")
            sectionLine = lines.Count - 1
        End If
        Dim keyLine As Integer = FindKey(lines, sectionLine, key)
        If keyLine >= 0 Then
            lines(keyLine) = key & "=" & value
        Else
            ' A new key goes after the last line of its section.
            Dim i As Integer = sectionLine + 1
            Do While i < lines.Count AndAlso Not lines(i).Trim().StartsWith("[")
                i += 1
            Loop
            lines.Insert(i, key & "=" & value)
        End If
        System.IO.File.WriteAllLines(iniFile, lines, System.Text.Encoding.Default)
    End Sub

    ''' <summary>
    ''' The line index of "[section]", or -1.
    ''' </summary>
    Private Function FindSection(ByVal lines As IList(Of String), ByVal section As String) As Integer
        For i As Integer = 0 To lines.Count - 1
            If String.Equals(lines(i).Trim(), "[" & section & "]", StringComparison.OrdinalIgnoreCase) Then
                Return i
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' The line index of "key=" within the section that starts at sectionLine, or -1.
    ''' </summary>
    Private Function FindKey(ByVal lines As IList(Of String), ByVal sectionLine As Integer, ByVal key As String) As Integer
        If sectionLine < 0 Then
            Return -1
        End If
        For i As Integer = sectionLine + 1 To lines.Count - 1
            If lines(i).Trim().StartsWith("[") Then
                Exit For
            End If
            Dim sep As Integer = lines(i).IndexOf("=")
            If sep > 0 AndAlso String.Equals(lines(i).Substring(0, sep).Trim(), key, StringComparison.OrdinalIgnoreCase) Then
                Return i
            End If
        Next
        Return -1
    End Function
End Class
