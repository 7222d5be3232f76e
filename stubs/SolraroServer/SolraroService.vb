' Stand-in for Solraro's web services as the wholesale plugin (007, SolraroHandler) calls them:
' the SOAP 1.1 (rpc/encoded) stock query and order services with ping and getVersion, login by a
' WS-Security UsernameToken, and the delivery-note files fetched by HTTPS GET with HTTP Basic login.
' It answers from what it is sent and from a small stock it holds; each order becomes a delivery note.
Imports System.Globalization
Imports System.Xml.Linq

Public Class SolraroService
    Private ReadOnly m_user As String
    Private ReadOnly m_password As String
    Private ReadOnly m_lock As New Object

    ''' <summary>PZN -> quantity in stock (one branch, "Niederlassung 1").</summary>
    Private ReadOnly m_stock As New Dictionary(Of Long, Integer) From {{1234567, 100}, {2345678, 3}, {3456789, 0}}
    ''' <summary>Delivery notes by customer number: id -> lines (PZN, quantity).</summary>
    Private ReadOnly m_notes As New Dictionary(Of String, List(Of Tuple(Of Long, Integer)))
    Private m_noteNr As Integer = 500

    Private Shared ReadOnly Soap11 As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Shared ReadOnly Xsi As XNamespace = "http://www.w3.org/2001/XMLSchema-instance"

    Public Sub New(user As String, password As String)
        m_user = user
        m_password = password
        m_noteNr += 1
        m_notes(m_noteNr.ToString()) = New List(Of Tuple(Of Long, Integer)) From {Tuple.Create(1234567L, 2)}
    End Sub

    Public Function Handle(req As HttpsRequest) As HttpsResponse
        Console.WriteLine("{0} {1} {2}", req.Method, req.Path, req.User)
        If req.Method = "GET" Then Return DeliveryNotes(req)
        Dim env = XDocument.Parse(req.Body).Root
        Dim token = env.Descendants().FirstOrDefault(Function(e) e.Name.LocalName = "UsernameToken")
        Dim user = If(token Is Nothing, Nothing, token.Elements().FirstOrDefault(Function(e) e.Name.LocalName = "Username")?.Value)
        Dim pwd = If(token Is Nothing, Nothing, token.Elements().FirstOrDefault(Function(e) e.Name.LocalName = "Password")?.Value)
        If user <> m_user OrElse pwd <> m_password Then Return Fault("Client", "Authentifizierung fehlgeschlagen")
        Dim op = env.Element(Soap11 + "Body").Elements().First()
        Dim ns As XNamespace = op.Name.Namespace
        Dim ret As XElement
        SyncLock m_lock
            Select Case op.Name.LocalName
                Case "ping"
                    ret = Nothing
                Case "getVersion"
                    ret = New XElement("return", "1.0")
                Case "bestandsabfrageApotheke"
                    ret = Answer(op, "abfrageDatum", False)
                Case "bestellungApotheke"
                    ret = Answer(op, "bestellDatum", True)
                Case Else
                    Return Fault("Client", "Unbekannte Operation " & op.Name.LocalName)
            End Select
        End SyncLock
        Dim body As New XElement(ns + (op.Name.LocalName & "Response"))
        If ret IsNot Nothing Then body.Add(ret)
        Return Envelope(body, 200)
    End Function

    ''' <summary>Reads the article lines of the call (parameters in order, then the array items).</summary>
    Private Function Answer(op As XElement, dateName As String, take As Boolean) As XElement
        Dim params = op.Elements().ToList()
        Dim artikelParam = Deref(op, params.Last())
        ' rpc/encoded: the array may hold its items or point at multiRef elements by href.
        Dim items = artikelParam.Elements().Select(Function(i) Deref(op, i)).ToList()
        Dim ret As New XElement("return")
        If take Then
            ret.Add(New XElement("kdBestellNr", params(1).Value))
            ret.Add(New XElement("btmNummer", params(2).Value))
        Else
            ret.Add(New XElement("btmNummer", params(0).Value))
        End If
        ret.Add(New XElement(dateName, Date.Now.ToString("yyyy-MM-ddTHH:mm:ss", CultureInfo.InvariantCulture)))
        Dim arr As New XElement("artikel")
        Dim lines As New List(Of Tuple(Of Long, Integer))
        For Each item In items
            Dim pzn = CLng(Child(item, "pzn"))
            Dim wunsch = CInt(Child(item, "wunschMenge"))
            Dim stock = If(m_stock.ContainsKey(pzn), m_stock(pzn), -1)
            Dim avail = Math.Max(0, Math.Min(wunsch, stock))
            Dim a As New XElement("item", New XElement("pzn", pzn), New XElement("wunschMenge", wunsch))
            If stock >= 0 Then
                a.Add(New XElement("niederlassungsArtikelInfos", New XElement("item",
                    New XElement("verfuegbareMenge", avail), New XElement("tour", "T1"), New XElement("nlId", 1),
                    New XElement("nlName", "Niederlassung 1"), New XElement("istStammNl", "true"))))
            End If
            If stock < 0 Then
                a.Add(New XElement("defektGrundId", 2), New XElement("defektText", "Artikel unbekannt"))
            ElseIf avail < wunsch Then
                a.Add(New XElement("defektGrundId", 1), New XElement("defektText", "Fehlt zurzeit"))
            End If
            arr.Add(a)
            If take AndAlso avail > 0 Then
                m_stock(pzn) -= avail
                lines.Add(Tuple.Create(pzn, avail))
            End If
        Next
        ret.Add(arr)
        If take AndAlso lines.Count > 0 Then
            m_noteNr += 1
            m_notes(m_noteNr.ToString()) = lines
        End If
        Return ret
    End Function

    Private Shared Function Deref(op As XElement, item As XElement) As XElement
        Dim href = CStr(item.Attribute("href"))
        If href Is Nothing Then Return item
        Return op.Document.Descendants().First(Function(e) CStr(e.Attribute("id")) = href.TrimStart("#"c))
    End Function

    Private Shared Function Child(e As XElement, localName As String) As String
        Return e.Elements().First(Function(x) x.Name.LocalName = localName).Value
    End Function

    ''' <summary>GET .../kunde/{customer}/lieferavis/ (list) and .../lieferavis/{id}.xml (one note).</summary>
    Private Function DeliveryNotes(req As HttpsRequest) As HttpsResponse
        If req.User <> m_user OrElse req.Password <> m_password Then Return HttpsServer.Unauthorized("Solraro")
        Dim parts = req.Path.Trim("/"c).Split("/"c)
        Dim ix = Array.FindIndex(parts, Function(p) p.ToLower() = "kunde")
        If ix < 0 OrElse parts.Length < ix + 3 OrElse parts(ix + 2).ToLower() <> "lieferavis" Then Return New HttpsResponse With {.Status = 404, .Body = "<error>unbekannter Pfad</error>"}
        Dim kunde = parts(ix + 1)
        SyncLock m_lock
            If parts.Length = ix + 3 Then
                Return New HttpsResponse With {.Body = New XElement("lieferavisListe", New XAttribute("kunde", kunde),
                    m_notes.Keys.Select(Function(k) New XElement("lieferavis", New XAttribute("id", k)))).ToString()}
            End If
            Dim id = parts(ix + 3).Replace(".xml", "")
            If Not m_notes.ContainsKey(id) Then Return New HttpsResponse With {.Status = 404, .Body = "<error>Lieferschein unbekannt</error>"}
            Return New HttpsResponse With {.Body = New XElement("lieferavis", New XAttribute("id", id), New XAttribute("kunde", kunde),
                m_notes(id).Select(Function(l) New XElement("position", New XAttribute("pzn", l.Item1.ToString("D8")), New XAttribute("menge", l.Item2)))).ToString()}
        End SyncLock
    End Function

    Private Shared Function Envelope(content As XElement, status As Integer) As HttpsResponse
        Dim env As New XElement(Soap11 + "Envelope", New XAttribute(XNamespace.Xmlns + "soapenv", Soap11.NamespaceName),
            New XAttribute(XNamespace.Xmlns + "xsi", Xsi.NamespaceName), New XElement(Soap11 + "Body", content))
        Return New HttpsResponse With {.Status = status, .ContentType = "text/xml; charset=utf-8", .Body = env.ToString(SaveOptions.DisableFormatting)}
    End Function

    Private Shared Function Fault(code As String, text As String) As HttpsResponse
        Return Envelope(New XElement(Soap11 + "Fault", New XElement("faultcode", "soapenv:" & code), New XElement("faultstring", text)), 500)
    End Function
End Class
