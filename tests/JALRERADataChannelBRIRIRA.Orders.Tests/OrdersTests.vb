''' <summary>
''' The order request types of the BRIRIRA add-on through the data channel's web service, on the rows that each
''' test puts into the test database (client T16, requesting unit 4711) and the messages it puts into the MUSE
''' stand-in's folder. One class, so the tests run one after another.
''' </summary>
Public Class OrdersTests

    ''' <summary>
    ''' A shared constructor runs once, before the first test of the class. It sets up client 1601
    ''' ('T16'), whose musesrvid 1601 selects the MUSE partner row. It also sets up requesting unit
    ''' 1601 with Lieferadresse number 4711, and the s6602aft row ties that unit to house 16.
    ''' </summary>
    Shared Sub New()
        OrdersRun.Sql("DELETE FROM s6700mze WHERE mze = 1601; DELETE FROM s6600afs WHERE afs = 1601; DELETE FROM s6602aft WHERE afs = 1601")
        OrdersRun.Sql("INSERT INTO s6700mze (mze, mat, bez, musekey, musesrvid) VALUES (1601, 'T16', 'Klinikum T16', 'T16', 1601)")
        OrdersRun.Sql("INSERT INTO s6600afs (afs, mze, des, anfmaw, loe, sperre, datf, datt) VALUES (1601, 1601, 'Station 1', 4711, 0, 0, '2000-01-01', '2999-12-31')")
        OrdersRun.Sql("INSERT INTO s6602aft (afs, hau, ctr, datf, datt) VALUES (1601, 16, 1, '2000-01-01', '2999-12-31')")
    End Sub

    ''' <summary>
    ''' Each Position becomes "AuftragsStatus:Menge_Grundeinheit", in the order of the answer. The
    ''' result is what each test asserts against.
    ''' </summary>
    Private Shared Function Totals(answer As XElement) As String()
        Return answer...<Position>.Select(Function(p) p.@AuftragsStatus & ":" & p.<Menge_Grundeinheit>.Value).ToArray()
    End Function

    <Fact>
    Public Sub AuftragsstatusAnswersTheTotalsPerStateAndEingereihtWhileTheAnforderungIsQueued()
        ' Removing the package, positions, picking lines and queue row first lets the test run
        ' again on the same database.
        OrdersRun.Sql("DELETE FROM s8850spo WHERE paket = 1601001; DELETE FROM s8800pak WHERE paket = 1601001; DELETE FROM s2710kpo WHERE anf = '165001'; DELETE FROM s8600amq WHERE amq = 1601001")
        ' Package rows: two ordered positions of Anforderung 165001 with quantities 30 and 20
        ' (total 50). Picking lines: status 4 with mengebasis 20 and 30 (total 50) and status 2
        ' with mengebasis 10.
        OrdersRun.Sql("INSERT INTO s8800pak (paket, mze, srvid, fmtid, fmttyp, status) VALUES (1601001, 1601, 1601, 3, 50, 20)")
        OrdersRun.Sql("INSERT INTO s8850spo (paket, pos, status, anf, afs, art, menge) VALUES (1601001, 1, 20, '165001', 1601, 100, 30), (1601001, 2, 20, '165001', 1601, 101, 20)")
        OrdersRun.Sql("INSERT INTO s2710kpo (abg, pos, mze, afs, anf, anfpos, status, art, menge, uni, lagfak, mengebasis) VALUES " &
                      "('T16A1', 1, 1601, 1601, '165001', 3, 4, 102, 2, 'PK', 10, 20), ('T16A1', 2, 1601, 1601, '165001', 4, 4, 103, 3, 'PK', 10, 30), " &
                      "('T16A2', 1, 1601, 1601, '165001', 5, 2, 104, 1, 'PK', 10, 10)")
        Using run As New OrdersRun()
            Dim ids = {"Lieferstelle", "T16", "Lieferadresse", "4711", "Anfordernummer", "165001", "FaktorAeGe", "10", "AnforderID", "1699"}
            ' For partner MUSE the expected totals are the sums divided by FaktorAeGe 10: 50/10 =
            ' 5 erfasst, 50/10 = 5 geliefert, 10/10 = 1 inbearbeitung.
            Assert.Equal({"erfasst:5", "geliefert:5", "inbearbeitung:1"}, Totals(run.Post("muse", "Auftragsstatus", False, ids)))
            ' The same request for MUSEG3 (srvid 1602) expects the raw sums 50, 50 and 10, with no
            ' division by the factor.
            Assert.Equal({"erfasst:50", "geliefert:50", "inbearbeitung:10"}, Totals(run.Post("museg3", "Auftragsstatus", False, ids)))
            ' A queued Anforderung that the queue's passes don't take any more (processingcount 16).
            OrdersRun.Sql("INSERT INTO s8600amq (amq, msg, typ, status, processingcount) VALUES (1601001, ?, 'Anforderung', -1, 16)",
                          "<Request><Type>Anforderung</Type><ID><Key>AnforderID</Key><Value>1699</Value></ID></Request>")
            ' The queued message carries AnforderID 1699, the same value as the request. Once it
            ' is in the queue, the expected answer is one Position "eingereiht" with an empty
            ' quantity instead of the totals.
            Assert.Equal({"eingereiht:"}, Totals(run.Post("muse", "Auftragsstatus", False, ids)))
        End Using
    End Sub

    ''' <summary>
    ''' Extra configuration category with KeepDayCount 1. It is passed to OrdersRun by the tests
    ''' that look for archived messages in s8600arc.
    ''' </summary>
    Private Shared ReadOnly Archive As XElement =
        <Category Name="BRIRIRA-Service"><Entries><Entry Name="Zentenor3MessageArchive-KeepDayCount"><Value>1</Value></Entry></Entries></Category>

    <Fact>
    Public Sub AnAnforderungIsQueuedFetchedFromThePartnerSavedAndAcknowledged()
        ' Queue and archive rows are matched by their message text containing the AnforderID value
        ' 16001, so leftovers from earlier runs do not inflate the counts.
        OrdersRun.Sql("DELETE FROM s8850spo WHERE paket IN (SELECT paket FROM s8800pak WHERE extid = 16001); DELETE FROM s8852doc WHERE anf = '165002'; DELETE FROM s8800pak WHERE extid = 16001; " &
                      "DELETE FROM s8600amq WHERE msg LIKE '%<Value>16001</Value>%'; DELETE FROM s8600arc WHERE msg LIKE '%<Value>16001</Value>%'")
        Using run As New OrdersRun(Archive)
            ' The server's folder gets the Anforderung under the name Anforderung_16001.xml, the
            ' same ID the request carries. Position 1 names an internal article. Position 2 is
            ' free text with an attachment.
            File.WriteAllText(Path.Combine(run.MuseFolder, "Anforderung_16001.xml"),
                <Response><Return>1</Return><Data><Anforderung>
                    <Nummer_Lieferadresse>4711</Nummer_Lieferadresse><Belegnummer>165002</Belegnummer><Unterzeichnungsdatum>2026-12-14</Unterzeichnungsdatum><Anforderungsart>N</Anforderungsart>
                    <Positionen><Nummer>1</Nummer><interne_Artikelnummer>100</interne_Artikelnummer><Menge>30</Menge></Positionen>
                    <Positionen><Nummer>2</Nummer><Freitext>Ibuprofen 400</Freitext><Menge>20</Menge>
                        <Anhang><ID_Dateianhang>77</ID_Dateianhang><Dateityp>1</Dateityp><Dateiname>rezept.pdf</Dateiname></Anhang></Positionen>
                </Anforderung></Data></Response>.ToString())
            Dim ids = {"Lieferstelle", "T16", "Kommunikationspartner", "MUSE", "AnforderID", "16001"}
            ' With Notify TRUE, Return 1 only confirms the request. Fetching and saving happen
            ' later in the queue, which is why the following checks poll with WaitFor.
            Assert.Equal("1", run.Post("muse", "Anforderung", True, ids).<Return>.Value)
            ' Both positions must be saved under the package with extid 16001. Requesting unit
            ' 1601 comes from Nummer_Lieferadresse 4711, and house 16 comes from that unit's
            ' s6602aft row.
            Assert.Equal("2", CStr(OrdersRun.WaitFor("SELECT count(*) FROM s8850spo s JOIN s8800pak p ON p.paket = s.paket WHERE p.extid = 16001 AND p.mze = 1601 AND s.afs = 1601 AND s.hau = 16 AND s.anf = '165002'")))
            ' A plain Sql is enough here because the WaitFor above has already seen the saved
            ' positions.
            Assert.Equal("rezept.pdf", OrdersRun.Sql("SELECT documentname FROM s8852doc WHERE anf = '165002' AND pos = 2"))
            ' The acknowledgement is expected in the archive as message type AnforderungEmpfangen.
            Assert.Equal("1", CStr(OrdersRun.WaitFor("SELECT count(*) FROM s8600arc WHERE typ = 'AnforderungEmpfangen' AND msg LIKE '%<Value>16001</Value>%'")))
            ' The server puts messages it receives into the received folder. Single fails unless
            ' exactly one acknowledgement arrived.
            Dim ticket = XElement.Load(Directory.GetFiles(Path.Combine(run.MuseFolder, "received"), "AnforderungEmpfangen_*").Single())
            ' The first ID of the acknowledgement is expected to be the Lieferstelle, T16.
            Assert.Equal("T16", ticket.<ID>.First().<Value>.Value)
        End Using
    End Sub

    <Fact>
    Public Sub AFailedAnforderungKeepsItsErrorStatusAndIsRetriedOnlyAfterItsPassesWaitingTime()
        ' Only the two queue rows this test inserts are removed.
        OrdersRun.Sql("DELETE FROM s8600amq WHERE amq IN (1601002, 1601003)")
        Using run As New OrdersRun()
            ' Failed once (processingcount 1): pass 1 takes it again once it was queued 60 s ago, not before.
            For Each row In {"1601002,16002,120", "1601003,16003,0"}
                ' Each entry is "amq,AnforderID,age in seconds". Its age is the crd timestamp set
                ' back by CAST("<n> seconds" AS interval): row 1601002 by 120 s, row 1601003 by 0
                ' s.
                Dim v = row.Split(","c)
                OrdersRun.Sql("INSERT INTO s8600amq (amq, msg, typ, status, processingcount, processingstart, crd) VALUES (?, ?, 'Anforderung', -1, 1, now(), now() - CAST(? AS interval))",
                              CInt(v(0)), "<Request><Type>Anforderung</Type><Notify>TRUE</Notify><ID><Key>Lieferstelle</Key><Value>T16</Value></ID><ID><Key>Kommunikationspartner</Key><Value>MUSE</Value></ID><ID><Key>AnforderID</Key><Value>" & v(1) & "</Value></ID></Request>", v(2) & " seconds")
            Next
            ' No message 16002 at the partner: the retry fails again and the row stays with its error status.
            Assert.Equal("2", CStr(OrdersRun.WaitFor("SELECT processingcount FROM s8600amq WHERE amq = 1601002 AND status = -1 AND processingcount > 1")))
            ' This is read right after the retry of 1601002 was seen. The row queued 0 s ago is
            ' expected to be untouched at processingcount 1 and status -1.
            Assert.Equal("1", CStr(OrdersRun.Sql("SELECT processingcount FROM s8600amq WHERE amq = 1601003 AND status = -1")))
        End Using
    End Sub

    <Fact>
    Public Sub BudgetdatenAreAnsweredAndTheirTicketMarksThePackageAsSent()
        ' Budget package 1601101 (fmttyp 70) starts at status 15. The acknowledgement later moves
        ' it to 20.
        OrdersRun.Sql("DELETE FROM s8700pak WHERE paket = 1601101; DELETE FROM s8770akb WHERE paket = 1601101")
        OrdersRun.Sql("INSERT INTO s8700pak (paket, mze, srvid, fmtid, fmttyp, status) VALUES (1601101, 1601, 1601, 3, 70, 15)")
        ' Two budget rows for cost kind 400 in year 2026: month 1 with 1000/800 and month 2 with
        ' 1000/1200.
        OrdersRun.Sql("INSERT INTO s8770akb VALUES (1601101, 1601, 16, 1601, 400, 2026, 1, 1000, 800), (1601101, 1601, 16, 1601, 400, 2026, 2, 1000, 1200)")
        Using run As New OrdersRun(Archive)
            ' Without Notify the answer comes back directly. One Budget element is expected:
            ' Lieferadresse 4711 of unit 1601, cost kind 400, and one Wert per month as
            ' "month:Soll:Ist".
            Dim budget = run.Post("muse", "Budgetdaten", False, "Lieferstelle", "T16", "Paketnummer", "1601101")
            Assert.Equal({"4711 400 1:1000:800 2:1000:1200"}, budget...<Budget>.Select(Function(b) b.<Nummer_Lieferadresse>.Value & " " & b.<Schluessel_Kostenart>.Value & " " &
                String.Join(" ", b.<Wert>.Select(Function(w) w.<MONAT>.Value & ":" & w.<Soll>.Value & ":" & w.<Ist>.Value))).ToArray())
            ' The acknowledgement goes through the queue, so the package status is polled until it
            ' reads 20.
            run.Post("muse", "BudgetdatenEmpfangen", True, "Lieferstelle", "T16", "Kommunikationspartner", "MUSE", "Paketnummer", "1601101")
            Assert.Equal("1", CStr(OrdersRun.WaitFor("SELECT count(*) FROM s8700pak WHERE paket = 1601101 AND status = 20")))
        End Using
    End Sub

    <Fact>
    Public Sub ForwardedRequestsAndNotificationsReachThePartner()
        Using run As New OrdersRun()
            ' The server answers OffenePositionen from a file named after the Station value, here
            ' ST1.
            File.WriteAllText(Path.Combine(run.MuseFolder, "OffenePositionen_ST1.xml"), "<Response><Return>1</Return><Data><Position><Beleg>B1</Beleg></Position></Data></Response>")
            Assert.Equal("B1", run.Post("muse", "OffenePositionen", False, "Lieferstelle", "T16", "Kommunikationspartner", "MUSE", "Station", "ST1")...<Beleg>.Value)
            ' No file exists for ST2, so the partner's Return -1 is expected to come back
            ' unchanged in the answer.
            Assert.Equal("-1", run.Post("muse", "OffenePositionen", False, "Lieferstelle", "T16", "Kommunikationspartner", "MUSE", "Station", "ST2").<Return>.Value)
            ' With Notify the Budgetdaten request is forwarded to the partner, not answered from
            ' the database. It arrives in the server's received folder.
            run.Post("muse", "Budgetdaten", True, "Lieferstelle", "T16", "Kommunikationspartner", "MUSE", "Paketnummer", "1601101")
            Dim received = Path.Combine(run.MuseFolder, "received")
            ' Polls for up to 30 s, the same limit as WaitFor. If nothing arrives, Single below
            ' fails.
            For i = 1 To 60
                If Directory.GetFiles(received, "Budgetdaten_*").Any() Then Exit For
                Threading.Thread.Sleep(500)
            Next
            ' The last ID of the forwarded message is Paketnummer, the last pair passed to Post.
            Assert.Equal("1601101", XElement.Load(Directory.GetFiles(received, "Budgetdaten_*").Single()).<ID>.Last().<Value>.Value)
        End Using
    End Sub

    <Fact>
    Public Sub GetMUSEDocumentFetchesTheDocumentFromThePartner()
        Using run As New OrdersRun()
            ' The file name is the DocumentID. The server serves it through the document/ address
            ' stored as url5.
            File.WriteAllText(Path.Combine(run.MuseFolder, "documents", "D77"), "%PDF-1.4 Befund")
            Dim doc = run.Post("muse", "GetMUSEDocument", False, "Kommunikationspartner", "MUSE", "DocumentID", "D77")
            Assert.Equal("OK", doc.<Status>.Value)
            ' The document content comes back Base64-encoded in Data and is compared after
            ' decoding as UTF-8.
            Assert.Equal("%PDF-1.4 Befund", Text.Encoding.UTF8.GetString(Convert.FromBase64String(doc.<Data>.Value)))
            ' D78 has no file at the server, and the answer's Status is expected to be Error.
            Assert.Equal("Error", run.Post("muse", "GetMUSEDocument", False, "Kommunikationspartner", "MUSE", "DocumentID", "D78").<Status>.Value)
        End Using
    End Sub

    <Fact>
    Public Sub KostenstelleninventurIsAnsweredAndTheSignedOneStopsAtTheMissingFormatAccess()
        OrdersRun.Sql("DELETE FROM s2100kik WHERE kiv LIKE 'T16K%'; DELETE FROM s8205kfz WHERE srvid = 1601; DELETE FROM s8600amq WHERE msg LIKE '%T16K2%'")
        ' A single s8205kfz row for format 67 of srvid 1601. The signed inventory below has no
        ' access row.
        OrdersRun.Sql("INSERT INTO s8205kfz VALUES (1601, 67, 3)")
        ' Two inventory lines of package version 1601201: 12.4 PK with lagfak 10 and 3 ST with
        ' lagfak 1. The answer is expected to show 12 and 3.
        OrdersRun.Sql("INSERT INTO s2100kik (kiv, pos, paketvers, datbel, mze, hau, afs, art, dsart, menge, uni, lagfak) VALUES " &
                      "('T16K1', 1, 1601201, '2026-12-10', 1601, 16, 1601, 100, 'Paracetamol', 12.4, 'PK', 10), ('T16K1', 2, 1601201, '2026-12-10', 1601, 16, 1601, 101, 'Ibuprofen', 3, 'ST', 1)")
        Using run As New OrdersRun()
            ' Single requires the package to produce exactly one Kostenstelleninventur, document
            ' T16K1.
            Dim inventory = run.Post("muse", "Kostenstelleninventur", False, "Lieferstelle", "T16", "Paketnummer", "1601201")...<Kostenstelleninventur>.Single()
            Assert.Equal("T16K1 4711 1:100:12 2:101:3", inventory.<Belegnummer>.Value & " " & inventory.<Nummer_Lieferadresse>.Value & " " &
                         String.Join(" ", inventory...<Position>.Select(Function(p) p.<Nummer>.Value & ":" & p.<interne_Artikelnummer>.Value & ":" & p.<Menge>.Value)))
            File.WriteAllText(Path.Combine(run.MuseFolder, "Kostenstelleninventur_T16K2.xml"),
                "<Response><Return>1</Return><Data><Kostenstelleninventur><Belegnummer>T16K2</Belegnummer><Belegdatum>2026-12-14</Belegdatum><Nummer_Lieferadresse>4711</Nummer_Lieferadresse><Positionen>" &
                "<Position><Nummer>1</Nummer><interne_Artikelnummer>100</interne_Artikelnummer><Menge>11</Menge></Position></Positionen></Kostenstelleninventur></Data></Response>")
            ' The signed inventory T16K2 is fetched from the server's file through the queue
            ' because of Notify.
            run.Post("muse", "KostenstelleninventurUnterzeichnet", True, "Lieferstelle", "T16", "Kommunikationspartner", "MUSE", "BelegNummer", "T16K2")
            ' No Kfz_Access row: the validation refuses, the queue row keeps its error status and nothing is saved.
            Assert.Equal("1", CStr(OrdersRun.WaitFor("SELECT count(*) FROM s8600amq WHERE typ = 'KostenstelleninventurUnterzeichnet' AND msg LIKE '%T16K2%' AND status = -1")))
            ' Checked after the queue row reached status -1, so no line of T16K2 may have been
            ' written.
            Assert.Equal("0", CStr(OrdersRun.Sql("SELECT count(*) FROM s2100kik WHERE kiv = 'T16K2'")))
        End Using
    End Sub

    <Fact>
    Public Sub DokudatenAndWarenabgangslieferscheineStopAtTheLicenceCheck()
        ' The archive rows for Warenabgangslieferscheine of T16 are removed too, so the count
        ' below starts from zero.
        OrdersRun.Sql("DELETE FROM s8205kfz WHERE srvid = 1601; DELETE FROM s8600amq WHERE msg LIKE '%T16D1%'; DELETE FROM s1000art WHERE art = 1601; DELETE FROM s1005arm WHERE art = 1601; " &
                      "DELETE FROM s8600arc WHERE typ = 'Warenabgangslieferscheine' AND msg LIKE '%<Value>T16</Value>%'")
        ' Access rows for formats 80 and 60, and article 1601 ('T16A') assigned to client 1601,
        ' the article the partner's files name.
        OrdersRun.Sql("INSERT INTO s8205kfz VALUES (1601, 80, 3), (1601, 60, 3); INSERT INTO s1000art (art, artnum) VALUES (1601, 'T16A'); INSERT INTO s1005arm (art, mze) VALUES (1601, 1601)")
        Using run As New OrdersRun(Archive)
            ' The partner's consumption notes are fetched, their validation refuses (no licence), so no acknowledgement goes back.
            File.WriteAllText(Path.Combine(run.MuseFolder, "Warenabgangslieferscheine_T16.xml"), "<Response><Return>1</Return><Data><Warenabgangslieferschein>" &
                              "<VerbrauchID>T16V1</VerbrauchID><interne_Artikelnummer>1601</interne_Artikelnummer><Menge>2</Menge></Warenabgangslieferschein></Data></Response>")
            run.Post("muse", "Warenabgangslieferscheine", True, "Lieferstelle", "T16", "Kommunikationspartner", "MUSE")
            ' The fetched message is expected in the archive once. It is the marker that the
            ' request was processed.
            Assert.Equal("1", CStr(OrdersRun.WaitFor("SELECT count(*) FROM s8600arc WHERE typ = 'Warenabgangslieferscheine' AND msg LIKE '%<Value>T16</Value>%'")))
            ' An empty result here confirms that no acknowledgement was sent after the refusal.
            Assert.Empty(Directory.GetFiles(Path.Combine(run.MuseFolder, "received"), "WarenabgangslieferscheineEmpfangen_*"))
            ' Without Notify the single Warenabgangslieferschein request is expected to return a
            ' ReturnMessage that names the GALDENO licence.
            Assert.Contains("GALDENO", run.Post("muse", "Warenabgangslieferschein", False, "Lieferstelle", "T16").<ReturnMessage>.Value)
            File.WriteAllText(Path.Combine(run.MuseFolder, "Dokudaten_T16D1.xml"), "<Response><Return>1</Return><Data><Dokumentation><interne_Artikelnummer>1601</interne_Artikelnummer>" &
                              "<Menge>2</Menge><Lieferstelle>T16</Lieferstelle><DokumentationsID>T16D1</DokumentationsID></Dokumentation></Data></Response>")
            run.Post("muse", "Dokudaten", True, "Lieferstelle", "T16", "Kommunikationspartner", "MUSE", "DokumentationsID", "T16D1")
            Assert.Equal("1", CStr(OrdersRun.WaitFor("SELECT count(*) FROM s8600amq WHERE typ = 'Dokudaten' AND msg LIKE '%T16D1%' AND status = -1")))
            ' Checked after the queue row reached status -1, so no documentation row with external
            ' ID T16D1 may exist.
            Assert.Equal("0", CStr(OrdersRun.Sql("SELECT count(*) FROM s8870dok WHERE dokuidext = 'T16D1'")))
        End Using
    End Sub

    <Fact>
    Public Sub AbgangspositionAnswersThePickingAndTheIssueLines()
        ' Removes the picking slip T16A3, the issue slip T16B1 and the rows of T16A4 from both
        ' line tables.
        OrdersRun.Sql("DELETE FROM s2710kpo WHERE abg IN ('T16A3', 'T16A4'); DELETE FROM s2700kko WHERE abg = 'T16A3'; DELETE FROM s2810apo WHERE abg IN ('T16B1', 'T16A4'); DELETE FROM s2800ako WHERE abg = 'T16B1'")
        OrdersRun.Sql("INSERT INTO s2700kko (abg, mze, afs, dattermin, status) VALUES ('T16A3', 1601, 1601, '2026-12-16', 2); INSERT INTO s2800ako VALUES ('T16B1', 1601, 16, 1601, '2026-12-17', 4)")
        ' T16A3 lines: 2 × lagfak 10 = 20 and 3 × lagfak 1 = 3, both under status 2 of its header.
        ' The issue line of T16B1: 4 × lagfak 5 = 20 under status 4. T16A4 has one line in each
        ' table, positions 2 and 1.
        OrdersRun.Sql("INSERT INTO s2710kpo (abg, pos, anf, anfpos, art, menge, lagfak, mengenach) VALUES ('T16A3', 1, '165003', 1, 100, 2, 10, 0), ('T16A3', 2, '165003', 2, 101, 3, 1, 1), ('T16A4', 2, '165005', 2, 103, 1, 1, 0)")
        OrdersRun.Sql("INSERT INTO s2810apo (abg, pos, anf, anfpos, art, menge, mengenach, lagfak) VALUES ('T16B1', 1, '165004', 1, 102, 4, 0, 5), ('T16A4', 1, '165005', 1, 104, 1, 0, 1)")
        Using run As New OrdersRun()
            ' Each line becomes "position:Anfordernummer:Menge:Status".
            Dim lines = Function(answer As XElement) answer...<Abgangsposition>.Select(Function(a) a.<Abgangsbelegposition>.Value & ":" & a.<Anfordernummer>.Value & ":" & a.<Menge>.Value & ":" & a.<Status>.Value).ToArray()
            Assert.Equal({"1:165003:20:2", "2:165003:3:2"}, lines(run.Post("muse", "Abgangsposition", False, "Abgangsbelegnummer", "T16A3")))
            ' The extra Abgangsbelegposition key limits the answer to that one position of the
            ' slip.
            Assert.Equal({"1:165004:20:4"}, lines(run.Post("muse", "Abgangsposition", False, "Abgangsbelegnummer", "T16B1", "Abgangsbelegposition", "1")))
            ' T16A4's lines come from both tables and are expected in position order 1, 2.
            Assert.Equal({"1", "2"}, run.Post("muse", "Abgangsposition", False, "Abgangsbelegnummer", "T16A4")...<Abgangsbelegposition>.Select(Function(p) p.Value))
        End Using
    End Sub

    <Fact>
    Public Sub AnUmbuchungIsFetchedFromThePartnerSavedAndAcknowledged()
        ' Requesting unit 1602, house 16 and the unit-client links are recreated as well, because
        ' the Umbuchung moves stock between two units of the same house.
        OrdersRun.Sql("DELETE FROM s8205kfz WHERE srvid = 1601; DELETE FROM s6610hau WHERE hau = 16; DELETE FROM s6601afm WHERE mze = 1601; DELETE FROM s6600afs WHERE afs = 1602; " &
                      "DELETE FROM s6602aft WHERE afs = 1602; DELETE FROM s1000art WHERE art = 1601; DELETE FROM s1005arm WHERE art = 1601; DELETE FROM s8860apo WHERE extid = 'T16Q1'")
        ' Unit 1602 gets Lieferadresse 4712 next to 1601's 4711. House 16 gets the abbreviation
        ' H16 that the Umbuchung names.
        OrdersRun.Sql("INSERT INTO s8205kfz VALUES (1601, 61, 3); INSERT INTO s6610hau (hau, abbr, des) VALUES (16, 'H16', 'Haus 16'); INSERT INTO s6601afm (afs, mze, sperre) VALUES (1601, 1601, 0), (1602, 1601, 0); " &
                      "INSERT INTO s6600afs (afs, mze, des, anfmaw, loe, sperre, datf, datt) VALUES (1602, 1601, 'Station 2', 4712, 0, 0, '2000-01-01', '2999-12-31'); " &
                      "INSERT INTO s6602aft VALUES (1602, 16, 1, '2000-01-01', '2999-12-31'); INSERT INTO s1000art (art, artnum) VALUES (1601, 'T16A'); INSERT INTO s1005arm (art, mze) VALUES (1601, 1601)")
        Using run As New OrdersRun(Archive)
            File.WriteAllText(Path.Combine(run.MuseFolder, "Umbuchung_T16U1.xml"),
                <Response><Return>1</Return><Data><Umbuchung><interne_Artikelnummer>1601</interne_Artikelnummer><Chargennummer></Chargennummer><Menge>5</Menge><Hausnummer>H16</Hausnummer>
                    <Nummer_Lieferadresse_Quelle>4711</Nummer_Lieferadresse_Quelle><Nummer_Lieferadresse_Ziel>4712</Nummer_Lieferadresse_Ziel>
                    <DokumentationsID_Quelle>T16Q1</DokumentationsID_Quelle><Unterzeichnungszeitpunkt_Ziel>2026-12-14T11:00:00</Unterzeichnungszeitpunkt_Ziel>
                </Umbuchung></Data></Response>.ToString())
            run.Post("muse", "Umbuchung", True, "Lieferstelle", "T16", "Kommunikationspartner", "MUSE", "Umbuchung", "T16U1")
            ' Expected: article 1601, quantity 5 as stored with four decimals, afs 1602 from
            ' target address 4712, and afsz 1601 from source address 4711. The row is found by the
            ' source DokumentationsID.
            Assert.Equal("1601 5.0000 1602 1601", CStr(OrdersRun.WaitFor("SELECT art || ' ' || menge || ' ' || afs || ' ' || afsz FROM s8860apo WHERE extid = 'T16Q1' AND mze = 1601")))
            Dim received = Path.Combine(run.MuseFolder, "received")
            ' Polls for up to 30 s for the acknowledgement, as in the forwarding test.
            For i = 1 To 60
                If Directory.GetFiles(received, "UmbuchungEmpfangen_*").Any() Then Exit For
                Threading.Thread.Sleep(500)
            Next
            ' The acknowledgement must carry exactly one ID with key Umbuchung, whose value is the
            ' booking ID from the request.
            Assert.Equal("T16U1", XElement.Load(Directory.GetFiles(received, "UmbuchungEmpfangen_*").Single()).<ID>.Single(Function(i) i.<Key>.Value = "Umbuchung").<Value>.Value)
        End Using
    End Sub

    <Fact>
    Public Sub LiefermeldungIsAnsweredPerBatchAndItsTicketMarksThePackageAsSent()
        ' Delivery package 1601102 (fmttyp 50) starts at status 15, with its lines and batch rows.
        OrdersRun.Sql("DELETE FROM s8700pak WHERE paket = 1601102; DELETE FROM s8755alm WHERE paket = 1601102; DELETE FROM s8756alc WHERE paket = 1601102")
        OrdersRun.Sql("INSERT INTO s8700pak (paket, mze, srvid, fmtid, fmttyp, status) VALUES (1601102, 1601, 1601, 3, 50, 15)")
        OrdersRun.Sql("INSERT INTO s8755alm (paket, abg, pos, afs, art, menge, mengenach, nlkz, lagfak, anf, anfpos) VALUES " &
                      "(1601102, 'T16B2', 1, 1601, 100, 3, 1, 1, 10, '165005', 1), (1601102, 'T16B2', 2, 1601, 101, 2, 0, 0, 1, '165005', 2)")
        OrdersRun.Sql("INSERT INTO s8756alc VALUES (1601102, 'T16B2', 1, 1, 2, 'CH1', NULL, '2027-06-30'), (1601102, 'T16B2', 1, 2, 1, 'CH2', NULL, NULL)")
        Using run As New OrdersRun()
            Dim answer = run.Post("muse", "Liefermeldung", False, "Lieferstelle", "T16", "Paketnummer", "1601102")
            Assert.Equal({"1:100:20:CH1:0", "1:100:10:CH2:0", "2:101:2::1"}, answer...<Liefermeldung>.Select(Function(l) l.<LSPosNr_MAWI>.Value & ":" & l.<interne_Artikelnummer>.Value & ":" &
                         l.<Menge>.Value & ":" & l.<Chargennummer>.Value & ":" & l.<Position_erledigt>.Value).ToArray())
            ' The acknowledgement goes through the queue, so the status change to 20 is polled.
            run.Post("muse", "LiefermeldungEmpfangen", True, "Lieferstelle", "T16", "Kommunikationspartner", "MUSE", "Paketnummer", "1601102")
            Assert.Equal("1", CStr(OrdersRun.WaitFor("SELECT count(*) FROM s8700pak WHERE paket = 1601102 AND status = 20")))
        End Using
    End Sub
End Class
