Imports System.Text

''' <summary>
''' Plain text of an RTF text, as 018's text service (of_getplaintext) calls it: control words and
''' groups such as the font and colour tables are dropped, \par and \line become line breaks, \tab a
''' tab, \'hh and \uN the characters they stand for. Text that is no RTF comes back as it is.
''' </summary>
Public Class RichTextStripper
    ''' <summary>
    ''' When a control word in this list is read, the rest of its group is skipped.
    ''' </summary>
    Private Shared ReadOnly IgnoredDestinations As String() = {"fonttbl", "colortbl", "stylesheet", "info", "pict", "header", "footer", "listtable", "listoverridetable", "rsidtbl", "generator", "xmlnstbl", "themedata", "colorschememapping", "latentstyles", "datastore", "object"}

    Public Shared Function StripRichTextFormat(text As String) As String
        ' Nothing, and any text not starting with "{\rtf" (leading white space allowed), are
        ' returned unchanged.
        If text Is Nothing OrElse Not text.TrimStart().StartsWith("{\rtf") Then Return text
        Dim sb As New StringBuilder()
        ' Each '{' saves the current ignore state and each '}' restores it, so skipping a font
        ' table ends with its group.
        Dim groups As New Stack(Of Boolean)
        Dim ignore As Boolean = False
        Dim skipChars As Integer = 0
        Dim uc As Integer = 1
        Dim i As Integer = 0
        While i < text.Length
            Dim c As Char = text(i)
            If c = "{"c Then
                groups.Push(ignore)
                i += 1
            ElseIf c = "}"c Then
                ' An unmatched '}' resets to not ignoring instead of failing on an empty stack.
                ignore = If(groups.Count > 0, groups.Pop(), False)
                i += 1
            ElseIf c = "\"c Then
                i += 1
                If i >= text.Length Then Exit While
                Dim n As Char = text(i)
                If n = "\"c OrElse n = "{"c OrElse n = "}"c Then
                    If Not ignore Then sb.Append(n)
                    i += 1
                ElseIf n = "*"c Then
                    ignore = True
                    i += 1
                ElseIf n = "'"c Then
                    ' The two hex digits are read as one byte and decoded with code page 1252. The
                    ' index moves past them even when the text is being ignored.
                    If i + 2 < text.Length AndAlso Not ignore Then
                        sb.Append(Encoding.GetEncoding(1252).GetString({CByte(Convert.ToInt32(text.Substring(i + 1, 2), 16))}))
                    End If
                    i += 3
                ElseIf Char.IsLetter(n) Then
                    Dim start = i
                    While i < text.Length AndAlso Char.IsLetter(text(i))
                        i += 1
                    End While
                    Dim word = text.Substring(start, i - start)
                    Dim numStart = i
                    If i < text.Length AndAlso (text(i) = "-"c OrElse Char.IsDigit(text(i))) Then
                        i += 1
                        While i < text.Length AndAlso Char.IsDigit(text(i))
                            i += 1
                        End While
                    End If
                    Dim num = text.Substring(numStart, i - numStart)
                    ' A single space after a control word only delimits it and is not text.
                    If i < text.Length AndAlso text(i) = " "c Then i += 1
                    If Array.IndexOf(IgnoredDestinations, word) >= 0 Then ignore = True
                    If ignore Then Continue While
                    Select Case word
                        Case "par", "line"
                            sb.Append(vbLf)
                        Case "tab"
                            sb.Append(vbTab)
                        Case "uc"
                            uc = If(num.Length > 0, Integer.Parse(num), 1)
                        Case "u"
                            Dim u = If(num.Length > 0, Integer.Parse(num), 0)
                            sb.Append(ChrW(If(u < 0, u + 65536, u)))
                            skipChars = uc
                    End Select
                Else
                    ' Other control symbols, such as \~ or \-, are dropped together with their one
                    ' character.
                    i += 1
                End If
            ElseIf c = vbCr OrElse c = vbLf Then
                i += 1
            Else
                If skipChars > 0 Then
                    skipChars -= 1
                ElseIf Not ignore Then
                    sb.Append(c)
                End If
                i += 1
            End If
        End While
        ' Trailing line feeds, such as those from a final \par, are removed.
        Return sb.ToString().TrimEnd(ControlChars.Lf)
    End Function
End Class
