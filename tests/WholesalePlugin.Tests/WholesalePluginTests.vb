' The jobs of the wholesale plugin (007) through its HTTP port, against the stand-ins
' stubs/Msv3Server (Srv 1: MSV3 v2.0, Srv 2: MSV3 v1.0) and stubs/SolraroServer.
Public Class WholesalePluginTests
    Implements IClassFixture(Of PluginHost)

    Private ReadOnly m_host As PluginHost

    Public Sub New(host As PluginHost)
        m_host = host
    End Sub

    ''' <summary>
    ''' Quantities are passed as strings, so tests can send them in the form a client would, such as
    ''' "5.0000".
    ''' </summary>
    Private Shared Function Pos(pzn As String, quantity As String) As XElement
        Return <Position><DrugCode><%= pzn %></DrugCode><Quantity><%= quantity %></Quantity></Position>
    End Function

    ''' <summary>
    ''' Adds a PGBGUID and Auftragsart Normal to each given line in place before appending it, so
    ''' all lines of one call share one PGBGUID; OrderID A-4711 and prefix K1 are the same for every
    ''' order.
    ''' </summary>
    Private Function Order(srv As Integer, pgbGuid As String, ParamArray lines As XElement()) As XElement
        Dim req = <Request><Type>Bestellung</Type><PartnerType>msv3</PartnerType><Srv><%= srv %></Srv>
                      <OrderID>A-4711</OrderID><OrderIDPrefix>K1</OrderIDPrefix></Request>
        For Each l In lines
            l.Add(<PGBGUID><%= pgbGuid %></PGBGUID>, <Auftragsart>Normal</Auftragsart>)
            req.Add(l)
        Next
        Return m_host.Send(req)
    End Function

    <Fact>
    Public Sub Ping_Msv3_TestsConnectionAndListsVersions()
        Dim r = m_host.Send(<Request><Type>Ping</Type><PartnerType>msv3</PartnerType><Srv>1</Srv></Request>)
        Assert.Equal("OK", r.<Result>.Value)
        Assert.Equal("OK", r.<VerbindungstestClient>.<Status>.Value)
        ' The versions are expected in this order, 1.0 before 2.0.
        Assert.Equal({"1.0", "2.0"}, r.<Versions>.<v>.Select(Function(v) v.Value).ToArray())
    End Sub

    <Fact>
    Public Sub Ping_UnknownSrv_ReportsMissingPartner()
        ' Srv 77 is not configured, and the supplier part of the answer is expected to say that no
        ' URL is set.
        Dim r = m_host.Send(<Request><Type>Ping</Type><PartnerType>msv3</PartnerType><Srv>77</Srv></Request>)
        Assert.Equal("Error", r.<Result>.Value)
        Assert.Contains("keine URL", r.<VerbindungstestLieferant>.<Message>.Value)
    End Sub

    <Fact>
    Public Sub Ping_Solraro_AnswersWithTheConnectionError()
        ' Mono's WCF can't open the Solraro channel (see README): the ping answers that error, not the close's.
        Dim r = m_host.Send(<Request><Type>Ping</Type><PartnerType>solraro</PartnerType></Request>)
        ' Only a non-blank ErrorDetail is required, not any particular text.
        Assert.Equal("Error", r.<Result>.Value)
        Assert.NotEmpty(r.<ErrorDetail>.Value.Trim())
    End Sub

    <Fact>
    Public Sub Bestandsabfrage_TwoArticlesAndAnUnknownOne()
        ' Three articles in one request; 09999999 is expected to be unknown to the stub.
        Dim r = m_host.Send(<Request><Type>Bestandsabfrage</Type><PartnerType>msv3</PartnerType><Srv>1</Srv>
                                <%= Pos("01234567", "5.0000") %><%= Pos("02345678", "4.0000") %><%= Pos("09999999", "1.0000") %>
                            </Request>)
        Dim positions = r.<Einzelabfrage>.<Position>.ToList()
        ' The answer keeps the articles in the order they were asked.
        Assert.Equal({"01234567", "02345678", "09999999"}, positions.Select(Function(p) p.<DrugCode>.Value).ToArray())
        ' "4.0000" is four, whatever the culture; the stand-in holds 3 of 02345678.
        Assert.Equal("4", positions(1).<Quantity>.Value)
        ' Four asked against three held splits into two parts, 3 Normal and 1 NichtLieferbar,
        ' which add up to the 4 asked.
        Assert.Equal({"3 Normal", "1 NichtLieferbar"}, positions(1).<Anteil>.Select(Function(a) a.<Quantity>.Value & " " & a.<Typ>.Value).ToArray())
        ' The unknown article carries the reason ArtikelNrUnbekannt in Defekt.
        Assert.Equal("ArtikelNrUnbekannt", positions(2).<Anteil>.<Defekt>.Value)
    End Sub

    <Fact>
    Public Sub Bestandsabfrage_SplitsSingleRequestsIntoBatchesOf50()
        Dim req = <Request><Type>Bestandsabfrage</Type><PartnerType>msv3</PartnerType><Srv>1</Srv></Request>
        ' 120 lines of the same article, more than two batches' worth.
        For i = 1 To 120
            req.Add(Pos("01234567", "1"))
        Next
        Dim r = m_host.Send(req)
        ' 120 lines come back as single requests of 50, 50 and the remaining 20, each with its own
        ' GUID.
        Assert.Equal({50, 50, 20}, r.<Einzelabfrage>.Select(Function(e) e.<Position>.Count()).ToArray())
        Assert.Equal(3, r.<Einzelabfrage>.<GUID>.Select(Function(g) g.Value).Distinct().Count())
    End Sub

    <Fact>
    Public Sub Bestandsabfrage_VersionComesFromTheUrl()
        ' Srv 1 has a v2.0 URL, Srv 2 a v1.0 URL: only the v2 answer carries Tourabweichung.
        Dim v2 = m_host.Send(<Request><Type>Bestandsabfrage</Type><PartnerType>msv3</PartnerType><Srv>1</Srv><%= Pos("01234567", "1") %></Request>)
        Dim v1 = m_host.Send(<Request><Type>Bestandsabfrage</Type><PartnerType>msv3</PartnerType><Srv>2</Srv><%= Pos("01234567", "1") %></Request>)
        ' The descendant axis finds Tourabweichung at any depth; the v1 answer is still expected
        ' to carry one quantity of 1.
        Assert.Single(v2...<Tourabweichung>)
        Assert.Empty(v1...<Tourabweichung>)
        Assert.Equal("1", v1...<Anteil>.<Quantity>.Value)
    End Sub

    <Fact>
    Public Sub Bestellung_TwoLines_IsPlacedOnceForItsPgbGuid()
        ' A fresh GUID keeps this order apart from the orders that other tests place on the shared
        ' host.
        Dim guid = System.Guid.NewGuid().ToString()
        Dim r = Order(1, guid, Pos("01234567", "2.0000"), Pos("02345678", "1.0000"))
        Assert.Equal("OK", r.<Status>.Value)
        Assert.Equal(guid, r.<Auftrag>.<GUID>.Value)
        ' The answer's OrderID is expected as 4711, although A-4711 was sent.
        Assert.Equal("4711", r.<Auftrag>.<OrderID>.Value)
        ' Quantities come back as whole numbers: "2.0000" as 2 and "1.0000" as 1.
        Assert.Equal({"01234567:2", "02345678:1"}, r.<Auftrag>.<Position>.Select(Function(p) p.<DrugCode>.Value & ":" & p.<Anteil>.<Quantity>.Value).ToArray())
        ' Sent again, the status query finds the answered order and it is not ordered twice.
        Dim again = Order(1, guid, Pos("01234567", "2.0000"), Pos("02345678", "1.0000"))
        ' The repeat answers with as many positions as the first order.
        Assert.Equal(r.<Auftrag>.<Position>.Count(), again.<Auftrag>.<Position>.Count())
        Dim avis = m_host.Send(<Request><Type>Lieferavis</Type><PartnerType>msv3</PartnerType><Srv>1</Srv></Request>)
        ' Exactly one delivery-notice part may refer to this GUID with PZN 1234567, which shows
        ' the article was ordered once and not twice.
        Assert.Equal(1, avis...<Anteil>.Where(Function(a) a.<AuftragsID>.Value = guid AndAlso a.Parent.<PZN>.Value = "1234567").Count())
    End Sub

    <Fact>
    Public Sub Bestellung_EmptyPgbGuid_IsPlacedUnderANewGuid()
        ' An empty PGBGUID still gives an OK order, and the answer carries the GUID the order was
        ' placed under.
        Dim r = Order(1, "", Pos("01234567", "1.0000"))
        Assert.Equal("OK", r.<Status>.Value)
        Assert.NotEmpty(r.<Auftrag>.<GUID>.Value)
    End Sub

    <Fact>
    Public Sub Bestellung_RefusedByTheWholesaler_GivesFaultInfo()
        ' Quantity 0 at Srv 2 is expected to be refused, with a technical error text in FaultInfo.
        Dim r = Order(2, System.Guid.NewGuid().ToString(), Pos("01234567", "0"))
        Assert.Equal("ErrorMSV3", r.<Status>.Value)
        Assert.NotEmpty(r.<Auftrag>.<FaultInfo>.<ErrorTxtTech>.Value)
    End Sub

    <Fact>
    Public Sub Vertragsdaten_RendersTheContract()
        Dim r = m_host.Send(<Request><Type>Vertragsdaten</Type><PartnerType>msv3</PartnerType><Srv>1</Srv></Request>)
        Assert.Equal("OK", r.<Status>.Value)
        ' The contract comes back as rendered text in Data, checked for the customer id and for
        ' one order-time line.
        Assert.Contains("Kundenkennung: apotheke1", r.<Data>.Value)
        Assert.Contains("MO - 18:00 (Hauptbestellzeit: MO - 17:30)", r.<Data>.Value)
    End Sub

    <Fact>
    Public Sub Lieferavis_ListsNoticesWithTheirDocument()
        ' An order is placed first, so the list holds at least one notice; Last takes the final
        ' one listed.
        Order(1, System.Guid.NewGuid().ToString(), Pos("01234567", "1"))
        Dim r = m_host.Send(<Request><Type>Lieferavis</Type><PartnerType>msv3</PartnerType><Srv>1</Srv></Request>)
        Assert.Equal("OK", r.<Status>.Value)
        Dim avis = r.<Data>.<Lieferavis>.Last()
        ' The attached document is Base64 of UTF-8 text and must read "Lieferschein zu Dokument"
        ' followed by the notice's DokumentId.
        Dim doc = Text.Encoding.UTF8.GetString(Convert.FromBase64String(avis.<Dokument>.<Data>.Value))
        Assert.Equal("Lieferschein zu Dokument " & avis.<DokumentId>.Value, doc)
    End Sub

    <Fact>
    Public Sub LieferavisBestaetigen_RemovesTheNotice_AndRefusesAnUnknownOne()
        Order(1, System.Guid.NewGuid().ToString(), Pos("01234567", "1"))
        ' Orders first, then takes the last delivery-note number listed as the one to confirm.
        Dim lsNr = m_host.Send(<Request><Type>Lieferavis</Type><PartnerType>msv3</PartnerType><Srv>1</Srv></Request>)...<Lieferscheinnummer>.Last().Value
        Dim ok = m_host.Send(<Request><Type>Lieferavis_bestaetigen</Type><PartnerType>msv3</PartnerType><Srv>1</Srv><Lieferavis_LSNr><%= lsNr %></Lieferavis_LSNr></Request>)
        Assert.Equal("OK", ok.<Status>.Value)
        Dim after = m_host.Send(<Request><Type>Lieferavis</Type><PartnerType>msv3</PartnerType><Srv>1</Srv></Request>)
        ' After the confirmation the number no longer appears in the list.
        Assert.DoesNotContain(lsNr, after...<Lieferscheinnummer>.Select(Function(l) l.Value))
        ' Confirming the same number a second time is expected to give Error, because it is no
        ' longer listed.
        Dim unknown = m_host.Send(<Request><Type>Lieferavis_bestaetigen</Type><PartnerType>msv3</PartnerType><Srv>1</Srv><Lieferavis_LSNr><%= lsNr %></Lieferavis_LSNr></Request>)
        Assert.Equal("Error", unknown.<Status>.Value)
    End Sub

    <Fact>
    Public Sub LieferscheinListeUndDetail_FromSolraro()
        Dim list = m_host.Send(<Request><Type>LieferscheinListe</Type><PartnerType>solraro</PartnerType><Header><Kundennummer>4711</Kundennummer></Header></Request>)
        ' The Solraro answers are checked by attributes: kunde echoes the Kundennummer, and the
        ' detail's id must match the first notice's id.
        Assert.Equal("4711", list.@kunde)
        Dim id = list.<lieferavis>.First().@id
        Dim detail = m_host.Send(<Request><Type>LieferscheinDetail</Type><PartnerType>solraro</PartnerType><Header><Kundennummer>4711</Kundennummer><ID><%= id %></ID></Header></Request>)
        Assert.Equal(id, detail.@id)
        Assert.NotEmpty(detail.<position>)
    End Sub

    <Fact>
    Public Sub SetConfiguration_ThenGetConfiguration_ShowsTheNewPartner()
        ' Adds an MSV3 partner as Srv 3 with its own URL and login.
        Dim setReq = <Request><Type>SetConfiguration</Type><PartnerList>
                             <Partner><Name>MSV3</Name><Srv>3</Srv><MSV3Url>https://localhost:21001/msv3/v2.0</MSV3Url><Username>apotheke3</Username><Password>test3</Password></Partner>
                         </PartnerList></Request>
        Assert.Equal("OK", m_host.Send(setReq).<Result>.Value)
        Dim r = m_host.Send(<Request><Type>GetConfiguration</Type><PartnerList><Partner><Name>MSV3</Name><Srv>3</Srv></Partner><Partner><Name>SOLRARO</Name></Partner></PartnerList></Request>)
        ' Value takes the first matching element, which here is the Srv 3 partner's Username and
        ' the first Setup Type.
        Assert.Equal("apotheke3", r.<PartnerList>.<Partner>.<Username>.Value)
        Assert.Equal("Bestandsabfrage", r.<PartnerList>.<Partner>.<Details>.<Setup>.<Type>.First().Value)
        ' A Solraro password and URL with & and < come back as they were set (then the shipped ones are restored).
        Dim solraro = Function(pwd As String, url As String) <Request><Type>SetConfiguration</Type><PartnerList><Partner><Name>SOLRARO</Name><Header><SystemID>1234567</SystemID></Header>
                                                                   <Details><Setup><Type>Bestandsabfrage</Type><Username>1234567</Username><Pwd><%= pwd %></Pwd><Service><%= url %></Service></Setup></Details></Partner></PartnerList></Request>
        ' The password holds & and <, and the URL has a query with &, so both must survive being
        ' stored and read back as XML.
        m_host.Send(solraro("a&b<c", "https://localhost:21002/webservice/baa/v1/WebServiceBestandsabfrageApotheke?x=1&y=2"))
        Dim setup = m_host.Send(<Request><Type>GetConfiguration</Type><PartnerList><Partner><Name>SOLRARO</Name></Partner></PartnerList></Request>)...<Setup>.First()
        ' The shipped Solraro values are restored before the asserts, so a failing assert does not
        ' leave the odd values behind for other tests.
        m_host.Send(solraro("test2", "https://localhost:21002/webservice/baa/v1/WebServiceBestandsabfrageApotheke"))
        Assert.Equal("a&b<c", setup.<Pwd>.Value)
        Assert.EndsWith("?x=1&y=2", setup.<Service>.Value)
    End Sub

    <Fact>
    Public Sub UnknownRequestType_IsRefused()
        ' Inventur is not a known job type, so the answer's Result is Error.
        Dim r = m_host.Send(<Request><Type>Inventur</Type><PartnerType>msv3</PartnerType><Srv>1</Srv></Request>)
        Assert.Equal("Error", r.<Result>.Value)
    End Sub
End Class
