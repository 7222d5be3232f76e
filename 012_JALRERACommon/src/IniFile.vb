''' <summary>
''' Reads an INI file ([Section] and Key=Value lines, ';' comments); names ignore case.
''' </summary>
Public Class IniFile
    ''' <summary>
    ''' Maps section name to its (key → value) map, both ignoring case, so [Main] and [MAIN] are one
    ''' section.
    ''' </summary>
    Private ReadOnly m_sections As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly m_fileName As String

    Public Sub New(fileName As String)
        m_fileName = fileName
        Dim section As Dictionary(Of String, String) = Nothing
        ' The same Encoding.Default is used by WriteString, so reading and writing agree.
        For Each rawLine In IO.File.ReadAllLines(fileName, Text.Encoding.Default)
            Dim line = rawLine.Trim()
            ' Blank lines and ';' comments are skipped. Lines before the first section header, and
            ' lines without '=', are ignored as well.
            If line = "" OrElse line.StartsWith(";") Then Continue For
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                Dim name = line.Substring(1, line.Length - 2).Trim()
                ' A repeated section header reopens the existing map, so its keys merge with those
                ' of the earlier block.
                If Not m_sections.TryGetValue(name, section) Then
                    section = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                    m_sections(name) = section
                End If
            ElseIf section IsNot Nothing AndAlso line.Contains("=") Then
                Dim p = line.IndexOf("="c)
                Dim key = line.Substring(0, p).Trim()
                ' The first occurrence of a key wins, and later duplicates are ignored. Only the
                ' first '=' splits the line, so "a=b=c" gives key "a" and value "b=c".
                If Not section.ContainsKey(key) Then section(key) = line.Substring(p + 1).Trim()
            End If
        Next
    End Sub

    Public Function GetString(section As String, key As String, defaultValue As String) As String
        Dim entries As Dictionary(Of String, String) = Nothing
        Dim value As String = Nothing
        If m_sections.TryGetValue(section, entries) AndAlso entries.TryGetValue(key, value) Then Return value
        Return defaultValue
    End Function

    Public Function GetInteger(section As String, key As String, defaultValue As Integer) As Integer
        Dim n As Integer
        ' A missing key, or a value that is not an integer such as "12abc", gives defaultValue.
        If Integer.TryParse(GetString(section, key, ""), n) Then Return n
        Return defaultValue
    End Function

    ''' <summary>
    ''' Sets the key and writes the whole file at once (as the Windows profile API does), other lines unchanged.
    ''' </summary>
    Public Sub WriteString(section As String, key As String, value As String)
        ' The in-memory map is updated first, so GetString sees the new value even if writing the
        ' file fails.
        Dim entries As Dictionary(Of String, String) = Nothing
        If Not m_sections.TryGetValue(section, entries) Then
            entries = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            m_sections(section) = entries
        End If
        entries(key) = value
        ' The file is re-read instead of rebuilt from the map, so comments, order and untouched
        ' lines survive. The line break found (CRLF if present, else LF) is reused when writing.
        Dim content = IO.File.ReadAllText(m_fileName, Text.Encoding.Default)
        Dim nl = If(content.Contains(vbCrLf), vbCrLf, vbLf)
        Dim lines = content.Split({nl}, StringSplitOptions.None).ToList()
        ' at is the insertion point: the line after the section's header or after its last
        ' key=value line. found is the line of the matching key.
        Dim inSection = False, at = -1, found = -1
        For i = 0 To lines.Count - 1
            Dim line = lines(i).Trim()
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                ' A second header after the matching section ends the search, so only the first
                ' block of a repeated section is edited.
                If inSection Then Exit For
                inSection = String.Equals(line.Substring(1, line.Length - 2).Trim(), section, StringComparison.OrdinalIgnoreCase)
                If inSection Then at = i + 1
            ElseIf inSection AndAlso line.Contains("=") AndAlso Not line.StartsWith(";") Then
                at = i + 1
                If String.Equals(line.Substring(0, line.IndexOf("="c)).Trim(), key, StringComparison.OrdinalIgnoreCase) Then found = i : Exit For
            End If
        Next
        ' There are three cases: replace the key's line, insert after the section's last entry, or
        ' append a new section. For example, Port=81 in a file with "[Net]" and "Host=a" goes in
        ' right after "Host=a".
        If found >= 0 Then
            lines(found) = key & "=" & value
        ElseIf at >= 0 Then
            lines.Insert(at, key & "=" & value)
        Else
            ' A trailing empty element from the final line break is dropped and re-added by the ""
            ' after the new lines, so the file still ends with exactly one break.
            If lines.Last() = "" Then lines.RemoveAt(lines.Count - 1)
            lines.AddRange({"[" & section & "]", key & "=" & value, ""})
        End If
        IO.File.WriteAllBytes(m_fileName, Text.Encoding.Default.GetBytes(String.Join(nl, lines)))
    End Sub
End Class
