Imports JALRERA.DataChannel.BRIRIRA.NET
Imports Sybase.PowerBuilder

' Mono can crash when test classes load their assemblies side by side, so the classes run one after the other.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The MUSE handlers of 018 behind the dispatcher's licence check, on the test database (DSN Z17T, see .ci/run):
''' the service comes up as 004 starts it, each handler runs on rows the test inserts with fresh keys.
''' </summary>
Public Class MuseHandlerTests
  ''' <summary>
  ''' The DSN can be set through the JALRERA17T_DSN environment variable and falls back to Z17T.
  ''' Both the ODBC helper below and the service's ConnectString parameter use this same string, so
  ''' the test rows and the handlers work on one database.
  ''' </summary>
  Private Shared ReadOnly ConnectString As String = "DSN=" & If(Environment.GetEnvironmentVariable("JALRERA17T_DSN"), "Z17T") & ";UID=jalrera;PWD=jalrera"
  ''' <summary>
  ''' Every test in this class and in OciTests runs inside SyncLock on this object, so the shared
  ''' service and the test rows are never used by two tests at once.
  ''' </summary>
  Friend Shared ReadOnly Lock As New Object()

  ''' <summary>
  ''' Runs one statement on a fresh connection and returns ExecuteScalar's result: the first column
  ''' of the first row, or Nothing when no row comes back. The values bind in order to the ?
  ''' placeholders. ODBC parameters are positional, so the generated names p0, p1, … serve only to
  ''' keep the names distinct.
  ''' </summary>
  Friend Shared Function Sql(text As String, ParamArray values() As Object) As Object
    Using connection As New OdbcConnection(ConnectString), command As New OdbcCommand(text, connection)
      For Each v In values
        command.Parameters.AddWithValue("p" & command.Parameters.Count, v)
      Next
      connection.Open()
      Return command.ExecuteScalar()
    End Using
  End Function

  ''' <summary>A package number of the test's own, above those the service draws (from 1 on).</summary>
  Private Shared Function NewPaket() As Integer
    ' GREATEST takes the largest of its arguments. In PostgreSQL it skips NULLs, so empty tables
    ' give 100000. With a highest paket of 100004 in s8800pak and 99 in s8840zok, the result is
    ' 100005.
    Return CInt(Sql("SELECT GREATEST(100000, (SELECT MAX(paket) FROM s8800pak) + 1, (SELECT MAX(paket) FROM s8840zok) + 1)"))
  End Function

  ''' <summary>
  ''' Cached across all tests in the process. Service fills it on its first call.
  ''' </summary>
  Private Shared ServiceObject As n_net_sqdataserviceamor3

  ''' <summary>The service, started once for the tests (its application object is one per process).</summary>
  Friend Shared Function Service() As n_net_sqdataserviceamor3
    ' Later calls return the cached object without seeding again or calling of_init again.
    If ServiceObject IsNot Nothing Then Return ServiceObject
    ' Seed rows with the fixed key 1701 that the handler tests refer to, such as client M1701,
    ' house 1701 and fordkto D-1701.
    For Each row In {"s6700mze (mze, mat, bez) VALUES (1701, 'M1701', 'Klinikum 1701')", "s6610hau (hau, abbr, des) VALUES (1701, 'H1701', 'Haus 1701')",
                     "s6600afs (afs, mze, hau, des, anfmaw) VALUES (1701, 1701, 1701, 'Station 1701', 17)", "s1200lie (lie, des) VALUES (1701, 'Lieferant 1701')", "s6601afm (afs, mze, fordkto) VALUES (1701, 1701, 'D-1701')",
                     "s6611ham (hau, mze, afspsr, museakt, gkzls) VALUES (1701, 1701, 1701, 2, 1701)"}
      ' ON CONFLICT DO NOTHING lets these inserts run again on a database that already holds the
      ' rows, for example from an earlier run.
      Sql("INSERT INTO " & row & " ON CONFLICT DO NOTHING")
    Next
    ServiceObject = New n_net_sqdataserviceamor3()
    ' Transfer type and connect parameters are set before of_init, which the test expects to
    ' return 1.
    ServiceObject.of_setdbtransfer("ODBC")
    ServiceObject.of_setdbparm("ConnectString='" & ConnectString & "'")
    Assert.Equal(1, ServiceObject.of_init())
    Return ServiceObject
  End Function

  ''' <summary>
  ''' ids is read as key/value pairs. Request("X", "FALSE", "Paketnummer", "7") gives one ID element
  ''' with Key Paketnummer and Value 7. An odd count makes ids(i + 1) go out of range on the last
  ''' key.
  ''' </summary>
  Private Shared Function Request(type As String, notify As String, ParamArray ids() As String) As String
    Dim x = "<Request><Type>" & type & "</Type><Notify>" & notify & "</Notify>"
    For i = 0 To ids.Length - 1 Step 2
      x &= "<ID><Key>" & ids(i) & "</Key><Value>" & ids(i + 1) & "</Value></ID>"
    Next
    Return x & "</Request>"
  End Function

  ''' <summary>Runs the dispatcher's handler of a mode as of_execute does after the licence check.</summary>
  Private Shared Function Handle(mode As PBLong, xml As String, ByRef out As PBArray, ByRef err As String) As Integer
    ' A new handler and error object for each call, so no messages from earlier calls carry over.
    Dim muse As New c__n_net_muse()
    Dim e As New c__n_net_errormuse()
    ' out is replaced with a new empty array, so an answer from an earlier call never remains in
    ' it. Handlers that answer nothing leave its size at 0.
    out = New PBUnboundedStringArray()
    Dim rc As Integer = muse.of_handle(mode, e, 1, xml, out)
    Dim s As PBString = ""
    ' The error object's messages are exported as XML into err, which the tests search for the
    ' offending key or value.
    e.of_exportxml(s)
    err = s
    Return rc
  End Function

  <Fact>
  Public Sub WareneingangAnswersTheReceiptOfAPackageAndNothingForAnUnknownOne()
    SyncLock Lock
      Service()
        ' A fresh package number keeps these rows apart from those of earlier runs and from the
        ' service's own numbers.
        Dim paket = NewPaket()
        Sql("INSERT INTO s8840zok (paket, sno, mze, zuoedi, lie, datbel, status) VALUES (?, 1, 1, 'LS-4711', 7, now(), 15)", paket)
        Sql("INSERT INTO s8845zop (paket, sno, pos, posedi, art, menge, uni, lagfak, chades, bes, posbes) VALUES (?, 1, 1, 1, 100, 5, 'ST', 1, 'CH-1', 'B-1', 1)", paket)
        Dim out As PBArray = Nothing, err As String = Nothing
        ' PowerBuilder arrays are 1-based, so out(1) holds the first answer.
        Assert.Equal(1, Handle(c__n_net_muse.constmode_exportwareneingang, Request("Wareneingang", "FALSE", "Paketnummer", CStr(paket)), out, err))
        Dim answer = CStr(CType(out(1), PBString))
        Assert.Contains("<Beleg>LS-4711</Beleg>", answer)
        Assert.Contains("<Charge>CH-1</Charge>", answer)
        ' paket + 1 has no rows here, because the number is new and the lock keeps other tests
        ' out. The handler still returns 1, but the answer has no Header.
        Assert.Equal(1, Handle(c__n_net_muse.constmode_exportwareneingang, Request("Wareneingang", "FALSE", "Paketnummer", CStr(paket + 1)), out, err))
        Assert.DoesNotContain("<Header>", CStr(CType(out(1), PBString)))
    End SyncLock
  End Sub

  <Fact>
  Public Sub WareneingangCheckedMarksThePackageBooked()
    SyncLock Lock
      Service()
        Dim paket = NewPaket()
        Sql("INSERT INTO s8800pak (paket, status) VALUES (?, 15)", paket)
        Sql("INSERT INTO s8840zok (paket, sno, status) VALUES (?, 1, 15)", paket)
        Dim out As PBArray = Nothing, err As String = Nothing
        ' With verbuchen TRUE the package is booked: the status of 15 set above must become 20 in
        ' both s8800pak and s8840zok.
        Assert.Equal(1, Handle(c__n_net_muse.constmode_importwareneingang, Request("WareneingangChecked", "TRUE", "Paketnummer", CStr(paket), "verbuchen", "TRUE"), out, err))
        Assert.Equal(20, CInt(Sql("SELECT status FROM s8800pak WHERE paket = ?", paket)))
        Assert.Equal(20, CInt(Sql("SELECT status FROM s8840zok WHERE paket = ?", paket)))
        ' Without the verbuchen key the handler returns -1, and the error names the missing key.
        Assert.Equal(-1, Handle(c__n_net_muse.constmode_importwareneingang, Request("WareneingangChecked", "TRUE", "Paketnummer", CStr(paket)), out, err))
        Assert.Contains("verbuchen", err)
        ' an empty Value element is read as no value (not booking), not as a fault
        Assert.Equal(1, Handle(c__n_net_muse.constmode_importwareneingang, Request("WareneingangChecked", "TRUE", "Paketnummer", CStr(paket), "verbuchen", ""), out, err))
    End SyncLock
  End Sub
  <Fact>
  Public Sub OffeneBestellungenAnswersTheOpenOrdersOfAClientAndRefusesAnUnknownClient()
    SyncLock Lock
      Service()
      ' Order number from the row count, so 41 existing rows give B17-42.
      Dim bes = "B17-" & CInt(Sql("SELECT COUNT(*) + 1 FROM s2420bek"))
      Sql("INSERT INTO s1000art (art, artnum, artcod, artbez) VALUES (17001, 'A-17001', 'NaCl 0,9%', 'Kochsalz') ON CONFLICT DO NOTHING")
      Sql("INSERT INTO s6602aft (afs, hau, datf, datt) VALUES (1701, 1701, '2000-01-01', '2100-01-01') ON CONFLICT DO NOTHING")
      Sql("INSERT INTO s1005arm (art, mze) VALUES (17001, 1701) ON CONFLICT DO NOTHING")
      Sql("INSERT INTO s2420bek (bes, mze, rahmen, direkt, datbel, cruser) VALUES (?, 1701, 0, 0, now(), 'anna')", bes)
      Sql("INSERT INTO s2425bep (bes, pos, mze, art, dsart, mengeges, uni, lagfak) VALUES (?, 1, 1701, 17001, 'Kochsalz 10 ml', 10, 'ST', 1)", bes)
      Sql("INSERT INTO s2430blc (bes, pos, sno, afs, hau, menge) VALUES (?, 1, 1, 1701, 1701, 10)", bes)
      Sql("INSERT INTO s2435beo (bes, pos, mze, menge, mengenr) VALUES (?, 1, 1701, 4, 0)", bes)
      Dim out As PBArray = Nothing, err As String = Nothing
      Assert.Equal(1, Handle(c__n_net_muse.constmode_exportoffenebestellung, Request("OffeneBestellungen", "FALSE", "Lieferstelle", "M1701", "Bestellnummer", bes), out, err))
      Dim answer = CStr(CType(out(1), PBString))
      Assert.Contains("<Bestellnummer>" & bes & "</Bestellnummer>", answer)
      ' The expected quantity is 4 from s2435beo, not the 10 of s2425bep.mengeges. It is written
      ' with four decimals.
      Assert.Contains("<Menge>4.0000</Menge>", answer)
      Assert.Contains("<Anlagebenutzer>anna</Anlagebenutzer>", answer)
      ' a delivery address filter keeps the lines of its station (anfmaw 17)
      Assert.Equal(1, Handle(c__n_net_muse.constmode_exportoffenebestellung, Request("OffeneBestellungen", "FALSE", "Lieferstelle", "M1701", "Bestellnummer", bes, "Lieferadresse", "17"), out, err))
      Assert.Contains("<Bestellnummer>" & bes & "</Bestellnummer>", CStr(CType(out(1), PBString)))
      ' An unknown client makes the handler fail with -1 and name the client in err.
      Assert.Equal(-1, Handle(c__n_net_muse.constmode_exportoffenebestellung, Request("OffeneBestellungen", "FALSE", "Lieferstelle", "NOCLIENT"), out, err))
      Assert.Contains("NOCLIENT", err)
    End SyncLock
  End Sub

  <Fact>
  Public Sub EDIWareneingangAsksForTheReceiptAndImportsTheAnswer()
    SyncLock Lock
      Service()
      Dim ls = "LS-EDI-" & CInt(Sql("SELECT COUNT(*) + 1 FROM s8840zok"))
      Sql("INSERT INTO s1000art (art, artnum, artcod) VALUES (17001, 'A-17001', 'NaCl 0,9%') ON CONFLICT DO NOTHING")
      Dim out As PBArray = Nothing, err As String = Nothing
      ' For a known client the notify handler answers a request whose Notify is false.
      Assert.Equal(1, Handle(c__n_net_muse.constmode_notifyediwareneingang, Request("EDIWareneingang", "TRUE", "Lieferstelle", "M1701"), out, err))
      Assert.Contains("<Notify>false</Notify>", CStr(CType(out(1), PBString)))
      ' An unknown or empty client still returns 1, but with an empty answer array.
      Assert.Equal(1, Handle(c__n_net_muse.constmode_notifyediwareneingang, Request("EDIWareneingang", "TRUE", "Lieferstelle", "NOCLIENT"), out, err))
      Assert.Equal(0, out.GetSize())
      Assert.Equal(1, Handle(c__n_net_muse.constmode_notifyediwareneingang, Request("EDIWareneingang", "TRUE", "Lieferstelle", ""), out, err))
      Assert.Equal(0, out.GetSize())
      ' {0} is the client, filled with M1701 for the import and NOCLIENT for the refusal. The
      ' LieferscheinID is the unique ls, so the imported header can be found again by zuoedi.
      Dim answer = "<Response><Type>EDIWareneingang</Type><Return>1</Return><Data><Beleg><Lieferstelle>{0}</Lieferstelle><LieferantSchluessel>1701</LieferantSchluessel>" &
                   "<LieferscheinID>" & ls & "</LieferscheinID><Belegdatum>2026-12-01</Belegdatum><Position><Nr>1</Nr><interne_Artikelnummer>17001</interne_Artikelnummer>" &
                   "<Menge>3</Menge><Schluessel_Einheit>ST</Schluessel_Einheit><Faktor_GE>1</Faktor_GE><HausNummer>1701</HausNummer><Lieferadresse>17</Lieferadresse>" &
                   "<Charge><Chargenbez>CH-9</Chargenbez><Verfalldatum>2027-06-30</Verfalldatum><Menge>3</Menge></Charge></Position></Beleg></Data></Response>"
      Assert.Equal(1, Handle(c__n_net_muse.constmode_importediwareneingang, String.Format(answer, "M1701"), out, err))
      ' The import creates the s8840zok header. Its package number links to the position with the
      ' lot CH-9 and to s8800pak, which is expected at status 20.
      Dim paket = CInt(Sql("SELECT paket FROM s8840zok WHERE zuoedi = ?", ls))
      Assert.Equal("CH-9", CStr(Sql("SELECT chades FROM s8845zop WHERE paket = ?", paket)))
      Assert.Equal(20, CInt(Sql("SELECT status FROM s8800pak WHERE paket = ?", paket)))
      ' The same document with an unknown client is refused with -1 before the test ends.
      Assert.Equal(-1, Handle(c__n_net_muse.constmode_importediwareneingang, String.Format(answer, "NOCLIENT"), out, err))
      Assert.Contains("NOCLIENT", err)
    End SyncLock
  End Sub

  <Fact>
  Public Sub MitarbeiterAnswersThePersonOfAHouseAndRefusesAnUnknownOne()
    SyncLock Lock
      Service()
      ' Personnel number from the row count, such as P8 when seven rows exist. It is written to
      ' both x8201psr and s8201psr.
      Dim psr = "P" & CInt(Sql("SELECT COUNT(*) + 1 FROM x8201psr"))
      Sql("INSERT INTO x8201psr (psr, name, chr, sal) VALUES (?, 'Muster', 'Erika', 'Frau')", psr)
      Sql("INSERT INTO s8201psr (psr, hau, psrext, mailadr) VALUES (?, 1701, 'EXT-1', 'erika@example.org')", psr)
      Dim out As PBArray = Nothing, err As String = Nothing
      Assert.Equal(1, Handle(c__n_net_muse.constmode_exportmitarbeiter, Request("Mitarbeiter", "FALSE", "Mandant_intern", "1701", "HausNummer_intern", "1701", "Personalnummer_intern", psr), out, err))
      Dim answer = CStr(CType(out(1), PBString))
      Assert.Contains("Muster", answer)
      ' D-1701 is the fordkto of the s6601afm row that Service seeds for client 1701.
      Assert.Contains("D-1701", answer)
      ' The unknown number with an X appended makes the handler return -1 and name the number in
      ' err.
      Assert.Equal(-1, Handle(c__n_net_muse.constmode_exportmitarbeiter, Request("Mitarbeiter", "FALSE", "Mandant_intern", "1701", "HausNummer_intern", "1701", "Personalnummer_intern", psr & "X"), out, err))
      Assert.Contains(psr & "X", err)
    End SyncLock
  End Sub
End Class
