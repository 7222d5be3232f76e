' Stand-in for the ZENTENOR host program mwi.exe as the data channel starts it for a document
' (ZentenorPdfCreator.RunZENTENOR): mwi.exe /plan:BY_CFGFILE /cfgfile:<file> [/pbdebug] [/DbSection:<s>].
' It reads the request in the .cfg (Type DruckeAbgangsbeleg, IDs Lieferstelle, Abgangsbelegnummer,
' Dateiname), writes a one-page PDF naming the Abgangsbeleg to Dateiname and then removes the .cfg,
' which tells the data channel that the document is finished.
Module Program
    Function Main(args As String()) As Integer
        Dim cfgFile = args.Where(Function(a) a.StartsWith("/cfgfile:", StringComparison.OrdinalIgnoreCase)).Select(Function(a) a.Substring(9)).FirstOrDefault()
        If cfgFile Is Nothing OrElse Not File.Exists(cfgFile) Then
            Console.Error.WriteLine("mwi: no /cfgfile:<file> to print")
            Return 1
        End If
        Dim doc As New Xml.XmlDocument()
        doc.Load(cfgFile)
        Dim id = Function(key As String) If(doc.SelectSingleNode("/Request/ID[Key='" & key & "']/Value")?.InnerText, "")
        File.WriteAllBytes(id("Dateiname"), Pdf({"Abgangsbeleg " & id("Abgangsbelegnummer"), "Lieferstelle " & id("Lieferstelle"), DateTime.Now.ToString("dd.MM.yyyy HH:mm")}))
        File.Delete(cfgFile)
        Return 0
    End Function

    ''' <summary>A PDF of one A4 page with the lines in Helvetica.</summary>
    Function Pdf(lines As String()) As Byte()
        Dim text As New StringBuilder("BT /F1 14 Tf 56 780 Td 18 TL")
        For Each l In lines
            text.Append(" (" & l.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") '")
        Next
        text.Append(" ET")
        Dim objects = {"<< /Type /Catalog /Pages 2 0 R >>", "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
            "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Contents 4 0 R /Resources << /Font << /F1 5 0 R >> >> >>",
            "<< /Length " & text.Length & " >>" & vbLf & "stream" & vbLf & text.ToString() & vbLf & "endstream",
            "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>"}
        Dim pdfText As New StringBuilder("%PDF-1.4" & vbLf)
        Dim offsets As New List(Of Integer)
        For i = 0 To objects.Length - 1
            offsets.Add(pdfText.Length)
            pdfText.Append((i + 1) & " 0 obj" & vbLf & objects(i) & vbLf & "endobj" & vbLf)
        Next
        Dim xref = pdfText.Length
        pdfText.Append("xref" & vbLf & "0 " & (objects.Length + 1) & vbLf & "0000000000 65535 f " & vbLf)
        For Each o In offsets
            pdfText.Append(o.ToString("D10") & " 00000 n " & vbLf)
        Next
        pdfText.Append("trailer" & vbLf & "<< /Size " & (objects.Length + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
        Return Encoding.GetEncoding(1252).GetBytes(pdfText.ToString())
    End Function
End Module
