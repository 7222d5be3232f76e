' Stand-in for a wholesaler's MSV3 web services (SOAP 1.2 over HTTPS with HTTP Basic login), as the
' MSV3 clients of 005_Msv3Services call them: the version list at the root, verbindungTesten,
' verfuegbarkeitAnfragen(+Bulk), bestellen, bestellstatusAbfragen, vertragsdatenAbfragen,
' lieferavisAbfrageNeu, lieferavisBestaetigen and dokumentAbfragen. It answers from what it is sent
' and from a small stock it holds; orders it takes become delivery notices. Faults go out as HTTP 500.
Imports System.Globalization
Imports System.Xml.Linq

Public Class Msv3Service
    Private ReadOnly m_user As String
    Private ReadOnly m_password As String
    Private ReadOnly m_lock As New Object

    ''' <summary>PZN -> (name, quantity in stock).</summary>
    Private ReadOnly m_stock As New Dictionary(Of Long, Tuple(Of String, Integer)) From {
        {1234567, Tuple.Create("Testpraeparat A 20 St", 100)},
        {2345678, Tuple.Create("Testpraeparat B 50 ml", 3)},
        {3456789, Tuple.Create("Testpraeparat C 10 St", 0)}}

    ''' <summary>Order answers by Auftrag Id (the Auftraege element as sent back), with the order's support id.</summary>
    Private ReadOnly m_orders As New Dictionary(Of String, Tuple(Of Integer, XElement))
    ''' <summary>Delivery notices not yet confirmed.</summary>
    Private ReadOnly m_avise As New List(Of XElement)
    Private m_avisNr As Integer = 1000

    Private Shared ReadOnly Soap12 As XNamespace = "http://www.w3.org/2003/05/soap-envelope"

    Public Sub New(user As String, password As String)
        m_user = user
        m_password = password
        ' One notice the wholesaler holds from before.
        m_avise.Add(MakeAvis("NORMAL", "", {Tuple.Create(1234567L, 2, "")}))
    End Sub

    Public Function Handle(req As HttpsRequest) As HttpsResponse
        Console.WriteLine("{0} {1} {2}", req.Method, req.Path, req.User)
        Dim path = req.Path.TrimEnd("/"c)
        If req.Method = "GET" Then
            ' Version list at the root of the MSV3 address (no login).
            If path.ToLower().EndsWith("/msv3") OrElse path.ToLower().EndsWith("/msv3test") Then
                Return New HttpsResponse With {.Body = New XElement("msv3", New XElement("v", "1.0"), New XElement("v", "2.0")).ToString()}
            End If
            Return New HttpsResponse With {.Status = 404, .Body = "<error/>"}
        End If
        If req.User Is Nothing Then Return HttpsServer.Unauthorized("MSV3")
        Dim env = XDocument.Parse(req.Body).Root
        Dim op = env.Element(Soap12 + "Body").Elements().First()
        Dim ns As XNamespace = op.Name.Namespace
        If req.User <> m_user OrElse req.Password <> m_password Then
            Return Fault("AuthorizationFault", ns, "401", "Anmeldung fehlgeschlagen", "Benutzer oder Passwort falsch: " & req.User)
        End If
        ' Besides the login, this empty clientSoftwareKennung is the only check made on a
        ' request's content; the other fields are taken as sent.
        If String.IsNullOrEmpty(Value(op, "clientSoftwareKennung")) Then
            Return Fault("ValidationFault", ns, "C001", "clientSoftwareKennung fehlt", "clientSoftwareKennung leer")
        End If
        Dim result As Object
        SyncLock m_lock
            Select Case op.Name.LocalName
                Case "verbindungTesten"
                    result = Nothing
                Case "verfuegbarkeitAnfragen"
                    result = Verfuegbarkeit(op.Elements().First(Function(e) e.Name.LocalName = "verfuegbarkeitsanfrage"), ns)
                Case "verfuegbarkeitAnfragenBulk"
                    result = Bulk(op.Elements().First(Function(e) e.Name.LocalName = "verfuegbarkeitsanfrageBulk"), ns)
                Case "bestellen"
                    result = Bestellen(op.Elements().First(Function(e) e.Name.LocalName = "bestellung"), ns)
                Case "bestellstatusAbfragen", "bestellantwortAbfragen"
                    result = Bestellstatus(Value(op, "bestellId"), ns)
                Case "vertragsdatenAbfragen"
                    result = Vertragsdaten(ns, Value(op, "manuelleAbfrage"))
                Case "lieferavisAbfrageNeu"
                    result = m_avise.Select(Function(a) New XElement(ns + "return", a.Attributes(), a.Elements().Select(Function(e) Requalify(e, ns)))).ToList()
                Case "lieferavisBestaetigen"
                    Dim codes = op.Elements().Where(Function(e) e.Name.LocalName = "lieferavisBestaetigenType").Select(Function(e) e.Value).ToList()
                    Dim unknown = codes.Where(Function(c) Not m_avise.Any(Function(a) IsAvis(a, c))).ToList()
                    If unknown.Count > 0 Then
                        Return Fault("ValidationFault", ns, "L001", "Lieferavis unbekannt", "Unbekannter Lieferschein: " & String.Join(",", unknown))
                    End If
                    m_avise.RemoveAll(Function(a) codes.Any(Function(c) IsAvis(a, c)))
                    result = Nothing
                Case "dokumentAbfragen"
                    Dim id = CStr(op.Elements().First(Function(e) e.Name.LocalName = "dokumentAbfragenType").Attribute("DokumentId"))
                    ' The document is a short UTF-8 text naming the id, sent Base64-encoded, in
                    ' place of the wholesaler's real delivery note document.
                    Dim data = Text.Encoding.UTF8.GetBytes("Lieferschein zu Dokument " & id)
                    result = New XElement(ns + "return", New XAttribute("DokumentId", id), New XElement(ns + "Data", Convert.ToBase64String(data)))
                Case Else
                    Return Fault("ServerFaultInfo", ns, "S001", "Unbekannte Operation", op.Name.LocalName)
            End Select
        End SyncLock
        If TypeOf result Is HttpsResponse Then Return result
        Dim answer As New XElement(ns + (op.Name.LocalName & "Response"))
        If result IsNot Nothing Then answer.Add(result)
        Return Envelope(answer, 200)
    End Function

    ''' <summary>A notice is named by its delivery note number or its barcode reference.</summary>
    Private Shared Function IsAvis(avis As XElement, code As String) As Boolean
        Return CStr(avis.Attribute("Lieferscheinnummer")) = code OrElse CStr(avis.Attribute("BarcodeReferenz")) = code
    End Function

    Private Shared Function Value(parent As XElement, localName As String) As String
        Dim e = parent.Elements().FirstOrDefault(Function(x) x.Name.LocalName = localName)
        Return If(e Is Nothing, Nothing, e.Value)
    End Function

    Private Shared Function Kids(parent As XElement, localName As String) As IEnumerable(Of XElement)
        Return parent.Elements().Where(Function(x) x.Name.LocalName = localName)
    End Function

    Private Shared Function Requalify(e As XElement, ns As XNamespace) As XElement
        Return New XElement(ns + e.Name.LocalName, e.Attributes(), e.Nodes().Select(Function(n) If(TypeOf n Is XElement, Requalify(DirectCast(n, XElement), ns), n)))
    End Function

    Private Shared Function Envelope(content As XElement, status As Integer) As HttpsResponse
        Dim env As New XElement(Soap12 + "Envelope", New XAttribute(XNamespace.Xmlns + "s", Soap12.NamespaceName), New XElement(Soap12 + "Body", content))
        Return New HttpsResponse With {.Status = status, .ContentType = "application/soap+xml; charset=utf-8", .Body = env.ToString(SaveOptions.DisableFormatting)}
    End Function

    Private Shared Function Fault(detailName As String, ns As XNamespace, code As String, userText As String, techText As String) As HttpsResponse
        Dim detail As New XElement(ns + detailName,
            New XElement(ns + "ErrorCode", code), New XElement(ns + "EndanwenderFehlertext", userText), New XElement(ns + "TechnischerFehlertext", techText))
        ' Every fault carries the code s:Sender and goes out with HTTP 500, even for an unknown
        ' operation; the SOAP 1.2 HTTP binding sends Sender faults with 400 and keeps 500 for
        ' Receiver faults.
        Dim f As New XElement(Soap12 + "Fault",
            New XElement(Soap12 + "Code", New XElement(Soap12 + "Value", "s:Sender")),
            New XElement(Soap12 + "Reason", New XElement(Soap12 + "Text", New XAttribute(XNamespace.Xml + "lang", "de"), userText)),
            New XElement(Soap12 + "Detail", detail))
        Return Envelope(f, 500)
    End Function

    ''' <summary>Splits a wish into what the stock covers and what is missing.</summary>
    Private Function Anteile(ns As XNamespace, pzn As Long, menge As Integer, take As Boolean, v2 As Boolean, typNormal As String, typFehlt As String) As List(Of XElement)
        Dim list As New List(Of XElement)
        ' Every share in stock gets the same fixed delivery time, tomorrow at 10:00, on tour T1,
        ' where a wholesaler's service gives its own times; for example, a wish for 5 of PZN
        ' 2345678 with 3 in stock gets a Normal share of 3 due tomorrow 10:00 and a missing share
        ' of 2 with no time.
        Dim lieferung = Date.Today.AddDays(1).AddHours(10).ToString("yyyy-MM-ddTHH:mm:ss", CultureInfo.InvariantCulture)
        If Not m_stock.ContainsKey(pzn) Then
            list.Add(Anteil(ns, menge, typFehlt, Nothing, "ArtikelNrUnbekannt", v2))
            Return list
        End If
        Dim avail = Math.Min(menge, m_stock(pzn).Item2)
        If avail > 0 Then list.Add(Anteil(ns, avail, typNormal, lieferung, "KeineAngabe", v2))
        If menge > avail Then list.Add(Anteil(ns, menge - avail, typFehlt, Nothing, "FehltZurzeit", v2))
        If take Then m_stock(pzn) = Tuple.Create(m_stock(pzn).Item1, m_stock(pzn).Item2 - avail)
        Return list
    End Function

    Private Shared Function Anteil(ns As XNamespace, menge As Integer, typ As String, lieferung As String, grund As String, v2 As Boolean) As XElement
        Dim a As New XElement(ns + "Anteile", New XElement(ns + "Menge", menge), New XElement(ns + "Typ", typ))
        If lieferung IsNot Nothing Then a.Add(New XElement(ns + "Lieferzeitpunkt", lieferung), New XElement(ns + "Tour", "T1"))
        a.Add(New XElement(ns + "Grund", grund))
        Return a
    End Function

    Private Function Verfuegbarkeit(anfrage As XElement, ns As XNamespace) As XElement
        Dim v2 = ns.NamespaceName.EndsWith("v2")
        Dim ret As New XElement(ns + "return", New XAttribute("Id", CStr(anfrage.Attribute("Id"))), New XAttribute("RTyp", "Spezifisch"))
        For Each art In Kids(anfrage, "Artikel")
            Dim pzn = CLng(Value(art, "Pzn"))
            Dim menge = CInt(Value(art, "Menge"))
            Dim a As New XElement(ns + "Artikel", New XElement(ns + "AnfrageMenge", menge), New XElement(ns + "AnfragePzn", pzn))
            For Each an In Anteile(ns, pzn, menge, False, v2, "Normal", "NichtLieferbar")
                If v2 Then an.Add(New XElement(ns + "Tourabweichung", "false"))
                a.Add(an)
            Next
            ret.Add(a)
        Next
        Return ret
    End Function

    Private Function Bulk(anfrage As XElement, ns As XNamespace) As XElement
        ' Answers the PZNs that are in stock.
        Dim ret As New XElement(ns + "return", New XAttribute("Id", CStr(anfrage.Attribute("Id"))))
        For Each p In Kids(anfrage, "Pzn")
            Dim pzn = CLng(p.Value)
            If m_stock.ContainsKey(pzn) AndAlso m_stock(pzn).Item2 > 0 Then ret.Add(New XElement(ns + "Pzn", pzn))
        Next
        Return ret
    End Function

    Private Function Bestellen(bestellung As XElement, ns As XNamespace) As Object
        Dim v2 = ns.NamespaceName.EndsWith("v2")
        Dim supportId = CInt(CStr(bestellung.Attribute("BestellSupportId")))
        ' Validation first, so that a refused order takes nothing from stock.
        For Each auftrag In Kids(bestellung, "Auftraege")
            For Each pos In Kids(auftrag, "Positionen")
                If CInt(Value(pos, "Menge")) <= 0 Then
                    Return Fault("ValidationFault", ns, "B001", "Ungueltige Menge", "Menge " & Value(pos, "Menge") & " fuer PZN " & Value(pos, "Pzn"))
                End If
            Next
        Next
        Dim ret As New XElement(ns + "return", New XAttribute("Id", CStr(bestellung.Attribute("Id"))), New XAttribute("BestellSupportId", supportId), New XAttribute("NachtBetrieb", "false"))
        For Each auftrag In Kids(bestellung, "Auftraege")
            Dim id = CStr(auftrag.Attribute("Id"))
            Dim a As New XElement(ns + "Auftraege")
            Dim avisLines As New List(Of Tuple(Of Long, Integer, String))
            For Each pos In Kids(auftrag, "Positionen")
                Dim pzn = CLng(Value(pos, "Pzn"))
                Dim menge = CInt(Value(pos, "Menge"))
                Dim vorgabe = If(Value(pos, "Liefervorgabe"), "Normal")
                Dim p As New XElement(ns + "Positionen", New XElement(ns + "BestellPzn", pzn), New XElement(ns + "BestellMenge", menge), New XElement(ns + "BestellLiefervorgabe", vorgabe))
                Dim geliefert = 0
                For Each an In Anteile(ns, pzn, menge, True, v2, "Normal", "NichtLieferbar")
                    If an.Element(ns + "Typ").Value = "Normal" Then geliefert += CInt(an.Element(ns + "Menge").Value)
                    an.Add(New XElement(ns + "TourId", "1"))
                    If v2 Then an.Add(New XElement(ns + "Tourabweichung", "false"))
                    p.Add(an)
                Next
                avisLines.Add(Tuple.Create(pzn, geliefert, id))
                a.Add(p)
            Next
            For Each att In {"Id", "Auftragsart", "Auftragskennung", "GebindeId", "AuftragsSupportID"}
                If auftrag.Attribute(att) IsNot Nothing Then a.Add(New XAttribute(att, CStr(auftrag.Attribute(att))))
            Next
            ret.Add(a)
            m_orders(id) = Tuple.Create(supportId, a)
            m_avise.Add(MakeAvis(CStr(auftrag.Attribute("Auftragsart")), CStr(auftrag.Attribute("Auftragskennung")), avisLines))
        Next
        Return ret
    End Function

    Private Function Bestellstatus(id As String, ns As XNamespace) As XElement
        Dim ret As New XElement(ns + "return", New XAttribute("Id", If(id, "")))
        If id IsNot Nothing AndAlso m_orders.ContainsKey(id) Then
            ret.Add(New XAttribute("Status", "BestellantwortVerfuegbar"))
            ret.Add(New XElement(ns + "BestellSupportId", m_orders(id).Item1))
            ret.Add(Requalify(m_orders(id).Item2, ns))
        Else
            ret.Add(New XAttribute("Status", "KennungUnbekannt"))
        End If
        Return ret
    End Function

    Private Function Vertragsdaten(ns As XNamespace, manuell As String) As XElement
        ' The contract data are fixed whatever the customer's real contract: order windows Monday
        ' to Friday until 18:00 with main order time 17:30, and fixed order kinds and agreements;
        ' only AutomatischerAbruf follows the request's manuelleAbfrage.
        Dim ret As New XElement(ns + "return", New XAttribute("AutomatischerAbruf", If(manuell = "true", "false", "true")), New XAttribute("KundenKennung", m_user))
        For Each tag In {"Mo", "Di", "Mi", "Do", "Fr"}
            ret.Add(New XElement(ns + "Bestellfenster", New XElement(ns + "Tag", tag), New XElement(ns + "Endezeit", "18:00:00"),
                New XElement(ns + "Hauptbestellzeit", New XElement(ns + "Tag", tag), New XElement(ns + "Zeitpunkt", "17:30:00"))))
        Next
        ret.Add(New XElement(ns + "AuftragsartNormal", New XAttribute("MaxAnzahlFreieAuftragskennungen", 5)))
        ret.Add(New XElement(ns + "AuftragsartStapel", New XAttribute("Vereinbart", "true"), New XAttribute("MaxAnzahlFreieAuftragskennungen", 2)))
        ret.Add(New XElement(ns + "AuftragsartSonder", New XAttribute("Vereinbart", "false"), New XAttribute("MaxAnzahlFreieAuftragskennungen", 0)))
        ret.Add(New XElement(ns + "AuftragsartVersand", New XAttribute("Vereinbart", "false"), New XAttribute("MaxAnzahlFreieAuftragskennungen", 0)))
        ret.Add(New XElement(ns + "Substitutionsvereinbarung", "true"))
        ret.Add(New XElement(ns + "VerfuegbarkeitEinzelnSpezifischeRueckmeldungVereinbart", "true"))
        ret.Add(New XElement(ns + "VerfuegbarkeitBulkVereinbart", "true"))
        ret.Add(New XElement(ns + "RuecknahmeangebotVereinbart", "false"))
        Return ret
    End Function

    ''' <summary>A delivery notice (without namespace; requalified when sent) for the lines (PZN, delivered, Auftrag id).</summary>
    Private Function MakeAvis(auftragsart As String, kennung As String, lines As IEnumerable(Of Tuple(Of Long, Integer, String))) As XElement
        m_avisNr += 1
        Dim heute = Date.Today.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
        Dim avis As New XElement("Lieferavis",
            New XAttribute("Lieferscheinnummer", "LS" & m_avisNr), New XAttribute("BarcodeReferenz", "BC" & m_avisNr),
            New XAttribute("Auftragsart", If(auftragsart, "NORMAL")), New XAttribute("Auftragskennung", If(kennung, "")),
            New XAttribute("Belegdatum", heute), New XAttribute("Lieferzeitpunkt", Date.Today.AddDays(1).ToString("yyyy-MM-ddT08:00:00", CultureInfo.InvariantCulture)),
            New XAttribute("Tour", "T1"), New XAttribute("FehlmengenEnthalten", If(lines.Any(Function(l) l.Item2 = 0), "true", "false")))
        For Each l In lines
            Dim name = If(m_stock.ContainsKey(l.Item1), m_stock(l.Item1).Item1, "unbekannt")
            Dim z As New XElement("Zeile", New XAttribute("PZN", l.Item1), New XAttribute("Artikelbezeichnung", name), New XAttribute("GebindeId", "G1"))
            If l.Item2 > 0 Then
                z.Add(New XElement("Anteil", New XAttribute("AuftragsID", l.Item3), New XAttribute("MengeGeliefert", l.Item2), New XAttribute("Packstuecknummer", "P1"), New XAttribute("Charge", "CH" & l.Item1)))
            Else
                z.Add(New XElement("Fehlmenge", New XAttribute("AuftragsID", l.Item3), New XAttribute("Menge", 1)))
            End If
            avis.Add(z)
        Next
        avis.Add(New XElement("DokumentId", "DOK" & m_avisNr))
        Return avis
    End Function
End Class
