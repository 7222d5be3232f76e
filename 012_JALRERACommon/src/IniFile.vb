''' <summary>
''' Reads an INI file ([Section] and Key=Value lines, ';' comments); names ignore case.
''' </summary>
Public Class IniFile
    Private ReadOnly m_sections As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly m_fileName As String

    Public Sub New(fileName As String)
        m_fileName = fileName
        Dim section As Dictionary(Of String, String) = Nothing
        For Each rawLine In IO.File.ReadAllLines(fileName, Text.Encoding.Default)
            Dim line = rawLine.Trim()
            If line = "" OrElse line.StartsWith(";") Then Continue For
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                Dim name = line.Substring(1, line.Length - 2).Trim()
                If Not m_sections.TryGetValue(name, section) Then
                    section = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                    m_sections(name) = section
                End If
            ElseIf section IsNot Nothing AndAlso line.Contains("=") Then
                Dim p = line.IndexOf("="c)
                Dim key = line.Substring(0, p).Trim()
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
        If Integer.TryParse(GetString(section, key, ""), n) Then Return n
        Return defaultValue
    End Function

    ''' <summary>
    ''' Sets the key and writes the whole file at once (as the Windows profile API does).
    ''' </summary>
    Public Sub WriteString(section As String, key As String, value As String)
        Dim entries As Dictionary(Of String, String) = Nothing
        If Not m_sections.TryGetValue(section, entries) Then
            entries = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            m_sections(section) = entries
        End If
        entries(key) = value
        Dim sb As New Text.StringBuilder()
        For Each s In m_sections
            sb.AppendLine("[" & s.Key & "]")
            For Each e In s.Value
                sb.AppendLine(e.Key & "=" & e.Value)
            Next
        Next
        IO.File.WriteAllText(m_fileName, sb.ToString(), Text.Encoding.Default)
    End Sub
End Class
