Public Module FuncGlobConvert

    ''' <summary>
    ''' Mid-Piece-Funktionen
    ''' </summary>
    ''' <param name="sSourceString">String in der Komma getrennt Daten sind</param>
    ''' <param name="sDel">Delimiter, alte Funktion immer Komma</param>
    ''' <param name="n">die i-te Elemente wird geholt aus der Datenliste</param>
    Public Function MPiece(ByVal sSourceString As String, ByVal sDel As String, ByVal n As Integer) As String
        Dim nPos As Integer = 0  ' erste Vorkommen des Buschstabens
        Dim nPos2 As Integer     ' Zweite Vorkommen des Buschstabens
        If String.IsNullOrEmpty(sSourceString) Then
            Return Nothing
        End If
        For i = 1 To n - 1
            nPos = InStr(nPos + 1, sSourceString, sDel)
            If nPos = 0 Then
                Return Nothing
            End If
        Next
        nPos2 = InStr(nPos + 1, sSourceString, sDel)
        If nPos2 = 0 Then
            nPos2 = Len(sSourceString) + 1
        End If
        If n = 1 Then
            sDel = "1"
        End If
        Return Mid(sSourceString, nPos + Len(sDel), nPos2 - nPos - Len(sDel))
    End Function

    Public Function MP(ByVal sSourceString As String, _
                       ByVal delimiter As String, _
                       ByVal n As Integer, _
                       Optional ByVal cmpMethod As CompareMethod = CompareMethod.Binary) As String

        If String.IsNullOrEmpty(sSourceString) Then
            Return String.Empty
        End If

        Dim pos As Integer = 0  ' erste Vorkommen des Buschstabens
        Dim pos2 As Integer     ' Zweite Vorkommen des Buschstabens
        Dim lenSep As Integer = Len(delimiter)

        For i = 1 To n - 1
            pos = InStr(pos + 1, sSourceString, delimiter, cmpMethod)
            If pos = 0 Then
                Return String.Empty
            End If
        Next

        pos2 = InStr(pos + 1, sSourceString, delimiter, cmpMethod)

        If pos2 = 0 Then
            pos2 = Len(sSourceString) + 1
        End If

        If pos = 0 Then
            lenSep = 1
        End If
        Return Mid(sSourceString, pos + lenSep, pos2 - pos - lenSep)

    End Function

    Public Function MPCnt(ByVal myStr As String, ByVal Del As String, _
                          Optional ByVal cmpMethod As CompareMethod = CompareMethod.Binary) As Integer
        Dim Z As Integer = 0
        Dim ZU As Integer = 0
        Do
            Z = Z + 1
            ZU = InStr(ZU + 1, myStr, Del, cmpMethod)
        Loop Until ZU = 0
        MPCnt = Z
    End Function

    '''''''''''''''''''''''''oldVal is null or DBNull replace by NewVal 
    Public Function nz(ByVal oldVal As Object, ByVal NewVal As Object) As Object
        On Error GoTo nzDone
        If oldVal Is Nothing Then nz = NewVal : Exit Function
        If oldVal Is DBNull.Value Then nz = NewVal : Exit Function
        If IsDBNull(oldVal) Then nz = NewVal : Exit Function
nzDone:
        nz = oldVal
    End Function

    '''''''''''''''''''''''''oldVal is null,"" or DBNull replace by NewVal 
    ''20080714 neu, das nz funktioniert nur für null oder DBNull, nicht für ""
    Public Function nnz(ByVal oldVal As Object, ByVal newVal As Object) As Object
        If Convert.ToString(nz(oldVal, "")) = "" Then
            nnz = newVal
        Else
            nnz = oldVal
        End If
    End Function

    '''''''''''''''''''''''''''0 value replace by Null
    Public Function Replace0WithNull(ByVal value As Object) As Object
        If value = 0 Then
            Replace0WithNull = Nothing
        Else
            Replace0WithNull = value
        End If
    End Function

    'Parameter: HTML-Text
    'takes one html ... page and returns only unformatted text without tags
    Public Function NoHTML(ByVal sText As String) As String
        Dim nText As String = ""
        'drop HTML at every ">"
        For i As Long = 1 To MPCnt(sText, ">") '<font style> Text </font>
            'remove tags
            nText = nText + MP(MP(sText, ">", i), "<", 1)
        Next
        Return nText
    End Function

    Public Function NoTag(ByVal sText As String, _
                          ByVal sStartTag As String, _
                          ByVal sEndTag As String, _
                          Optional ByVal bEscapeRegEx As Boolean = False) As String

        If bEscapeRegEx Then
            sStartTag = System.Text.RegularExpressions.Regex.Escape(sStartTag)
            sEndTag = System.Text.RegularExpressions.Regex.Escape(sEndTag)
        End If

        Dim sPattern As String = "(" + sStartTag + ")|(" + sEndTag + ")"

        Return System.Text.RegularExpressions.Regex.Replace(sText, sPattern, "", System.Text.RegularExpressions.RegexOptions.IgnoreCase)

    End Function
    ''' <summary>
    ''' gets the TagValue of XMLstr
    ''' </summary>
    ''' <param name="pXMLstr">XML</param>
    ''' <param name="sTagName">what Tag</param>
    ''' <param name="nCnt">how many Tag-Objects</param>
    ''' <remarks>this FN can only handle Tag-Objects, use it carefully for other XML Objects</remarks>
    Public Function XmlStrTag(ByVal pXMLstr As String, ByVal sTagName As String, Optional ByVal nCnt As Integer = 1) As String
        Return MP(MP(pXMLstr, "<" & sTagName & ">", nCnt + 1, CompareMethod.Text), "</" & sTagName & ">", 1, CompareMethod.Text)
    End Function

End Module
