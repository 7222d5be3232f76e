''' <summary>
''' Exercises the export and import handlers of the message service against a shared database
''' through ServiceFixture. The constructor seeds one service, its profile 1902 with a unit mapping,
''' a supplier and a requesting unit. Each test then adds its own document rows, runs a handler
''' inside an application session, and checks either the IDoc XML the export wrote or the rows the
''' import left, read back with SQL. Rows are always deleted before they are inserted, so every seed
''' can run again on a database that still holds an earlier run's data. Run wraps the session setup
''' that most tests share; the first two tests build the same objects inline. The Service collection
''' attribute makes xUnit run these tests one after another with the other tests of that collection.
''' </summary>
<Collection("Service")>
Public Class MelleraTests

    Private ReadOnly f As ServiceFixture

    Public Sub New(fixture As ServiceFixture)
        f = fixture
        ' Seeds profile 1902 of client 19 under service 1902 with format 105, the keys that Run
        ' and the tests pass to of_getprf. The s8041uni row pairs unit 1 with 'ST', so exports
        ' write ST and imports of ST come back as unit 1. Supplier 1901 carries number LIE19 and
        ' requesting unit 1901 carries anfmaw 4711, which are the values the IDoc assertions
        ' expect.
        ServiceFixture.Execute("DELETE FROM s8200srv WHERE srvid = 1902", "INSERT INTO s8200srv (srvid, des) VALUES (1902, 'MELLERA')",
                               "DELETE FROM s8040prf WHERE prf = 1902", "INSERT INTO s8040prf (prf, mze, srvid, fmtid, des, sta, dtint1, dtint2, dtint3, dtint4, dtch1, dtch2, dtch3, dtch4) VALUES (1902, 19, 1902, 105, 'RHENUS', 1, 91, 92, 93, 94, 'SAPZ19', 'Z19', 'SAPRHE', 'RHE')",
                               "DELETE FROM s8041uni WHERE prf = 1902", "INSERT INTO s8041uni VALUES (1902, '1', 'ST')",
                               "DELETE FROM s1200lie WHERE lie = 1901", "INSERT INTO s1200lie (lie, lienr, mat, des) VALUES (1901, 'LIE19', 'PHARMA', 'Pharma Handel')",
                               "DELETE FROM s1207lrm WHERE lie = 1901", "INSERT INTO s1207lrm (lie, mze, str, plz, ort, tel, fax) VALUES (1901, 19, 'Weg 1', '12345', 'Stadt', '0123', '0124')",
                               "DELETE FROM s6600afs WHERE afs = 1901", "INSERT INTO s6600afs (afs, mze, anfmaw, desxl) VALUES (1901, 19, 4711, 'Station 19')")
    End Sub

    ''' <summary>Runs the export (xml a Request) or import (an IDoc) handler on profile 1902; returns the error text (Nothing on success without errors) and the output and protocol.</summary>
    Private Function Run(handler As String, xml As XElement, Optional ByRef out As PBArray = Nothing, Optional ByRef prot As String = Nothing) As String
        ' Visual Basic does not allow ByRef parameters inside a lambda, so the results are
        ' gathered in these locals and copied to out and prot after the session returns.
        Dim msg As String = Nothing, o As PBArray = New PBUnboundedStringArray(), p As String = Nothing
        f.InSession(Sub(app)
                        Dim prf = CType(CType(app.gmgr.dddw, c__n_mwi_dddwmgr).of_gets8040prf(), c__ds_mwi_s8040prf)
                        Dim h = app.gobj.of_create(Nothing, New PBString(handler))
                        Dim err = CType(app.gobj.of_create(Nothing, New PBString("n_net_errorrhenus")), c__n_net_errorrhenus)
                        Dim pr = CType(app.gobj.of_create(Nothing, New PBString("n_net_Protocol")), c__n_net_protocol)
                        ' The profile row is looked up with profile 1902 and format 105, matching
                        ' the constructor's seed.
                        Dim row = prf.of_getprf(New PBLong(1902), New PBLong(105), New PBLong(-1)), rc As Integer
                        ' The root element's name picks the direction. A Request goes to the
                        ' export entry point, which fills o. Any other root, an IDoc, goes to the
                        ' import, which has no output array.
                        If xml.Name = "Request" Then rc = CType(h, c__n_net_rhenusexport).of_export_6_345252223(err, pr, prf, row, New PBString(xml.ToString()), o) Else rc = CType(h, c__n_net_rhenusimport).of_import(err, pr, prf, row, New PBString(xml.ToString()))
                        ' The error XML is exported when the handler fails or when it returns 1
                        ' but still logged errors; the inventory test relies on the second case.
                        ' Otherwise msg stays Nothing, so Nothing means success with no errors.
                        If rc <> 1 OrElse err.of_getcount().Value > 0 Then err.of_exportxml(msg)
                        ' The protocol is exported on every run, so callers can read its status
                        ' even when the error text is Nothing.
                        pr.of_exportxml(p)
                    End Sub)
        out = o : prot = p
        Return msg
    End Function

    ''' <summary>Export: a created order goes out as its articles' material IDoc and the ORDERS05 IDoc of its positions.</summary>
    <Fact>
    Public Sub CreatedOrderIsExportedWithItsArticles()
        ' Seeds order B19-1 for supplier 1901 with one position: 10 pieces of article 19001 with
        ' supplier article L-77.
        ServiceFixture.Execute("DELETE FROM s2420bek WHERE bes = 'B19-1'", "INSERT INTO s2420bek (bes, mze, lie) VALUES ('B19-1', 19, 1901)",
                               "DELETE FROM s2425bep WHERE bes = 'B19-1'", "INSERT INTO s2425bep (bes, pos, mze, art, afs, lieartnum, lieartbez, ean, menge, verarb) VALUES ('B19-1', 1, 19, 19001, NULL, 'L-77', 'Ibu Lief', '4006381333931', 10, 0)")
        ' The notification names the order number and marks position 1 as new.
        Dim notify = <Request><Type>BestellungCreated</Type><ID><Key>BestellBelegnummer</Key><Value>B19-1</Value></ID>
                         <ID><Key Action="new">BestellPosition</Key><Value>1</Value></ID></Request>
        Dim rc As Integer, out As PBArray = New PBUnboundedStringArray()
        f.InSession(Sub(app)
                        Dim prf = CType(CType(app.gmgr.dddw, c__n_mwi_dddwmgr).of_gets8040prf(), c__ds_mwi_s8040prf)
                        Dim h = CType(app.gobj.of_create(Nothing, New PBString("n_net_rhenusexport_Bestellung")), c__n_net_rhenusexport_bestellung)
                        Dim err = CType(app.gobj.of_create(Nothing, New PBString("n_net_errorrhenus")), c__n_net_errorrhenus)
                        Dim prot = CType(app.gobj.of_create(Nothing, New PBString("n_net_Protocol")), c__n_net_protocol)
                        rc = h.of_export_6_345252223(err, prot, prf, prf.of_getprf(New PBLong(1902), New PBLong(105), New PBLong(-1)), New PBString(notify.ToString()), out)
                        ' In a single-line If, every statement after Then that is joined by colons
                        ' runs only when rc differs from 1. The error XML therefore becomes the
                        ' failure message.
                        If rc <> 1 Then Dim m As String = Nothing : err.of_exportxml(m) : Assert.True(False, m)
                    End Sub)
        ' The array is indexed from 1, so an upper bound of 2 means exactly two IDocs: the
        ' material IDoc in slot 1 and the order in slot 2.
        Assert.Equal(2, PBSystemFunctions.UpperBound(out))
        Dim order = XElement.Parse(CType(out(2), PBString).Value)
        Assert.Equal("B19-1", order...<E1EDK01>.<BELNR>.Value)
        Assert.Equal("LIE19", order...<E1EDKA1>.<PARTN>.Value)
        ' Expected for position 1: action 001, quantity 10, and unit 1 written as ST through the
        ' profile's unit row.
        Assert.Equal("1 001 10 ST", String.Join(" ", order...<E1EDP01>.<POSEX>.Value, order...<E1EDP01>.<ACTION>.Value, order...<E1EDP01>.<MENGE>.Value, order...<E1EDP01>.<MENEE>.Value))
        ' Article 19001 appears as the material number, zero-padded to ten digits.
        Assert.Equal("0000019001", XElement.Parse(CType(out(1), PBString).Value)...<MATNR>.Value)
    End Sub

    ''' <summary>Import: a goods movement IDoc (MBGMCR01, goods issue) becomes a package with its issue lines, the unit matched back and the requesting unit taken from the profile by the reason.</summary>
    <Fact>
    Public Sub GoodsIssueIsImported()
        Dim idoc = <MBGMCR01><IDOC BEGIN="1">
                       <EDI_DC40 SEGMENT="1"><DOCNUM>19000001</DOCNUM><DIRECT>2</DIRECT><IDOCTYP>MBGMCR01</IDOCTYP><MESTYP>MBGMCR</MESTYP></EDI_DC40>
                       <E1BP2017_GM_HEAD_01 SEGMENT="1"><DOC_DATE>2026-12-14</DOC_DATE></E1BP2017_GM_HEAD_01>
                       <E1BP2017_GM_CODE SEGMENT="1"><GM_CODE>03</GM_CODE></E1BP2017_GM_CODE>
                       <E1BP2017_GM_ITEM_CREATE SEGMENT="1"><MATERIAL>0000019001</MATERIAL><MOVE_TYPE>961</MOVE_TYPE><MOVE_REAS>0002</MOVE_REAS><ENTRY_QNT>3</ENTRY_QNT><ENTRY_UOM_ISO>ST</ENTRY_UOM_ISO></E1BP2017_GM_ITEM_CREATE>
                   </IDOC></MBGMCR01>
        ' Removes issue lines left by earlier runs of this import, so the scalar query below
        ' returns only this run's line.
        ServiceFixture.Execute("DELETE FROM s8860apo WHERE abg = 'RHENUS'")
        f.InSession(Sub(app)
                        Dim prf = CType(CType(app.gmgr.dddw, c__n_mwi_dddwmgr).of_gets8040prf(), c__ds_mwi_s8040prf)
                        Dim h = CType(app.gobj.of_create(Nothing, New PBString("n_net_rhenusimport_Warenabgang")), c__n_net_rhenusimport_warenabgang)
                        Dim err = CType(app.gobj.of_create(Nothing, New PBString("n_net_errorrhenus")), c__n_net_errorrhenus)
                        Dim prot = CType(app.gobj.of_create(Nothing, New PBString("n_net_Protocol")), c__n_net_protocol)
                        If h.of_import(err, prot, prf, prf.of_getprf(New PBLong(1902), New PBLong(105), New PBLong(-1)), New PBString(idoc.ToString())) <> 1 Then
                            Dim m As String = Nothing : err.of_exportxml(m) : Assert.True(False, m)
                        End If
                    End Sub)
        ' Traced: MATERIAL 0000019001 loses its zeros and becomes article 19001. Reason 0002
        ' yields requesting unit 92, which is the profile's dtint2. ENTRY_QNT 3 becomes 3.0000,
        ' and ST maps back to unit 1. DOC_DATE becomes the document date at midnight, and DOCNUM
        ' 19000001 is kept as the package guid.
        Assert.Equal("19001 92 3.0000 1 2026-12-14 00:00:00 60 19000001", ServiceFixture.Scalar("SELECT a.art || ' ' || a.afs || ' ' || a.menge || ' ' || a.uni || ' ' || a.datbel || ' ' || p.fmttyp || ' ' || p.guid FROM s8860apo a JOIN s8800pak p ON p.paket = a.paket WHERE a.abg = 'RHENUS'"))
    End Sub

    ''' <summary>Article export: a changed article goes out as its MATMAS03 IDoc with change function; an unknown article is refused.</summary>
    <Fact>
    Public Sub ChangedArticleIsExportedAndUnknownRefused()
        Dim out As PBArray = Nothing
        ' Run returns Nothing only when the handler returned 1 and logged no errors; the IDoc is
        ' then read from slot 1 of out.
        Assert.Null(Run("n_net_rhenusexport_Artikel", <Request><Type>ChangeArtikel</Type><ID><Key>Artikel</Key><Value>19001</Value></ID><ID><Key>DataNew</Key><Value>0</Value></ID></Request>, out))
        Dim idoc = XElement.Parse(CType(out(1), PBString).Value)
        Assert.Equal("005 0000019001", idoc...<E1MARAM>.<MSGFN>.Value & " " & idoc...<E1MARAM>.<MATNR>.Value)
        ' No output variable is passed, so the error text is the only result. Article 19999 was
        ' never seeded, so the message must name it.
        Assert.Contains("19999", Run("n_net_rhenusexport_Artikel", <Request><Type>ChangeArtikel</Type><ID><Key>Artikel</Key><Value>19999</Value></ID></Request>))
    End Sub

    ''' <summary>Acknowledge: a SYSTAT01 status IDoc is protocolled as received (status 41); the protocol is stored for the partner's profile.</summary>
    <Fact>
    Public Sub AcknowledgeIsProtocolled()
        Dim prot As String = Nothing
        ' Only the protocol is wanted from this import; the output slot gets Nothing because
        ' imports fill none.
        Assert.Null(Run("n_net_rhenusimport_Acknowledge", <SYSTAT01><IDOC BEGIN="1"><EDI_DC40 SEGMENT="1"><DOCNUM>19000002</DOCNUM><DIRECT>2</DIRECT></EDI_DC40>
                                                         <E1STATS SEGMENT="1"><LOGDAT>2026-12-14</LOGDAT><LOGTIM>10:15:00</LOGTIM><STATUS>41</STATUS><STATXT>IDoc erzeugt</STATXT><DOCNUM>B19-1</DOCNUM></E1STATS></IDOC></SYSTAT01>, Nothing, prot))
        ' Clears the stored protocols of profile 1902, so the aggregate below sees only the one
        ' written next.
        ServiceFixture.Execute("DELETE FROM s8048eko WHERE prf = 1902")
        ' of_protocol gets the service description 'MELLERA', which the constructor seeded for
        ' service 1902, and the protocol XML captured above. The stored row is expected under
        ' profile 1902.
        f.InSession(Sub(app) CType(app.gobj.of_create(Nothing, New PBString("n_net_Mellera")), c__n_net_mellera).of_protocol(New PBString("MELLERA"), New PBString(prot)))
        ' string_agg ordered by prot_pos returns the protocol's action codes in sequence, prefixed
        ' by the stored status.
        Assert.Equal("1 START Information ENDE", ServiceFixture.Scalar("SELECT e.status || ' ' || string_agg(p.actioncode, ' ' ORDER BY p.prot_pos) FROM s8048eko e JOIN pab_protpos p ON p.prot_id = e.protid WHERE e.prf = 1902 GROUP BY e.status"))
    End Sub

    ''' <summary>Requesting units: the units of a package go out as receiver master data, the address taken from the house where the unit has none.</summary>
    <Fact>
    Public Sub RequestingUnitsAreExported()
        ' Links requesting unit 1901 to house 1901 and gives the house an address. It also gives
        ' the unit the delivery point 'R19/Rampe 19' and assigns the unit to package 19001, the
        ' package the request names.
        ServiceFixture.Execute("DELETE FROM s6602aft WHERE afs = 1901", "INSERT INTO s6602aft VALUES (1901, 1901, 1901, '2000-01-01', '2100-01-01')",
                               "DELETE FROM s6610hau WHERE hau = 1901", "INSERT INTO s6610hau (hau, desxl, str, plz, ort) VALUES (1901, 'Haus A', 'Allee 9', '54321', 'Dorf')",
                               "DELETE FROM s6832tua WHERE afs = 1901", "INSERT INTO s6832tua VALUES (1901, 19, 'R19/Rampe 19')",
                               "DELETE FROM s8717afs WHERE paket = 19001", "INSERT INTO s8717afs VALUES (19001, 1901)")
        Dim out As PBArray = Nothing
        Assert.Null(Run("n_net_rhenusexport_Afs", <Request><Type>Mellera_Anforderungsstellen</Type><ID><Key>Paketnummer</Key><Value>19001</Value></ID></Request>, out))
        ' The descendant axis finds EMPFAENGER wherever it sits. Expected: 4711 from the unit's
        ' anfmaw, the street from house 1901, the delivery point's part before the slash, and 1901
        ' as cost centre.
        Dim e = XElement.Parse(CType(out(1), PBString).Value)...<EMPFAENGER>
        Assert.Equal("4711 Allee 9 R19 1901", String.Join(" ", e.<ANFORDERUNGSSTELLE>.Value, e.<STRASSE>.Value, e.<ANLIEFERSTELLE>.Value, e.<KOSTENSTELLE>.Value))
    End Sub

    ''' <summary>Supplier return: it goes out as a DELVRY03 of type RL to the supplier's return address; MELLERA's confirmation is checked against its positions (a differing quantity is an error).</summary>
    <Fact>
    Public Sub SupplierReturnIsExportedAndItsConfirmationChecked()
        ' Gives supplier 1901 a return street in str2. Seeds return document Z19-1 with one
        ' position of article 19001: quantity 4, supplier article L-77 and the value 7 that the
        ' IDoc carries as LGORT.
        ServiceFixture.Execute("UPDATE s1200lie SET str2 = 'Retourenweg 2' WHERE lie = 1901", "DELETE FROM s2440zok WHERE zuo = 'Z19-1'", "INSERT INTO s2440zok VALUES ('Z19-1', 19, 1901, 'R-19')",
                               "DELETE FROM s2445zop WHERE zuo = 'Z19-1'", "INSERT INTO s2445zop VALUES ('Z19-1', 1, 19001, 4, 4, 'L-77', 7)")
        Dim out As PBArray = Nothing, prot As String = Nothing
        Assert.Null(Run("n_net_rhenusexport_LieferantenRetoure", <Request><Type>LieferantenRetoure</Type><ID><Key>WareneingangBelegnummer</Key><Value>Z19-1</Value></ID></Request>, out))
        Dim d = XElement.Parse(CType(out(1), PBString).Value)
        ' Traced: type RL; partner RLIE19, the supplier number LIE19 with an R in front; the str2
        ' street; the padded article; quantity 4; unit ST; and 7 from the position.
        Assert.Equal("RL RLIE19 Retourenweg 2 0000019001 4 ST 7", String.Join(" ", d...<LFART>.Value, d...<PARTNER_ID>.Value, d...<STREET1>.Value, d...<MATNR>.Value, d...<LGMNG>.Value, d...<MEINS>.Value, d...<LGORT>.Value))
        ' Builds a confirmation of Z19-1 whose single position reports the given quantity; only
        ' LGMNG differs between the two calls.
        Dim confirm = Function(qty As Integer) <DELVRY03><IDOC BEGIN="1"><EDI_DC40 SEGMENT="1"><DOCNUM>19000003</DOCNUM><DIRECT>2</DIRECT></EDI_DC40></IDOC>
                                                 <E1EDL20 SEGMENT="1"><VBELN>Z19-1</VBELN><E1EDL21 SEGMENT="1"><LFART>RL</LFART></E1EDL21>
                                                     <E1EDL24 SEGMENT="1"><POSNR>1</POSNR><MATNR>0000019001</MATNR><LGMNG><%= qty %></LGMNG></E1EDL24></E1EDL20></DELVRY03>
        ' The return value is ignored here; the outcome is read from the protocol's Status.
        Run("n_net_rhenusimport_LieferantenRetoure", confirm(4), Nothing, prot)
        Assert.Equal("1", XElement.Parse(prot)...<Status>.Value)
        ' A quantity of 3 against the stored 4 must set the status to 0 and end the protocol's
        ' actions with Fehler.
        Run("n_net_rhenusimport_LieferantenRetoure", confirm(3), Nothing, prot)
        Assert.Equal("0 Fehler", XElement.Parse(prot)...<Status>.Value & " " & XElement.Parse(prot)...<Action>.Last().Value)
    End Sub

    ''' <summary>Inventory: a WMIVID01 count becomes an inventory package of counted lines in the client's store; an unknown article is left out with its error.</summary>
    <Fact>
    Public Sub InventoryCountIsImported()
        ' Puts client 19 in store 1901 and places article 19001 there. It then clears inventory
        ' lines of external store MEL19 from earlier runs.
        ServiceFixture.Execute("UPDATE s6700mze SET lag = 1901 WHERE mze = 19", "DELETE FROM s6010alg WHERE art = 19001", "INSERT INTO s6010alg VALUES (19001, 1901)",
                               "DELETE FROM s8890inv WHERE lagext = 'MEL19'")
        ' Builds one count line per article; each counts 12 units of ST in external store MEL19.
        Dim line = Function(art As String) <E1LINVX SEGMENT="1"><MATNR><%= art %></MATNR><KZINV>PZ</KZINV><IDATU>2026-12-14</IDATU><LGORT>MEL19</LGORT><MENGA>12</MENGA><ALTME>ST</ALTME></E1LINVX>
        ' The second line names an article that does not exist, so Run must return error text
        ' containing 19999.
        Assert.Contains("19999", Run("n_net_rhenusimport_Inventur", <WMIVID01><IDOC BEGIN="1"><EDI_DC40 SEGMENT="1"><DOCNUM>19000004</DOCNUM><DIRECT>2</DIRECT></EDI_DC40><%= line("0000019001") %><%= line("0000019999") %></IDOC></WMIVID01>))
        ' The known line is still stored: article 19001 in store 1901, quantity 12, unit 1.
        Assert.Equal("19001 1901 12.0000 1 65", ServiceFixture.Scalar("SELECT i.art || ' ' || i.lag || ' ' || i.menge || ' ' || i.uni || ' ' || p.fmttyp FROM s8890inv i JOIN s8800pak p ON p.paket = i.paket WHERE i.lagext = 'MEL19'"))
    End Sub

    ''' <summary>Goods receipt: an MBGMCR01 of code 01 becomes a delivery-note package with its supplier (by number, if deliverable to the client) and positions; consignment stock (K) is left out.</summary>
    <Fact>
    Public Sub GoodsReceiptIsImported()
        ' Sets loe and disposperre of supplier 1901 to 0 so the supplier qualifies as deliverable.
        ' It also removes delivery-note rows for LS19-1 left by earlier runs.
        ServiceFixture.Execute("UPDATE s1200lie SET loe = 0 WHERE lie = 1901", "UPDATE s1207lrm SET disposperre = 0 WHERE lie = 1901", "DELETE FROM s8840zok WHERE zuoedi = 'LS19-1'")
        ' Each item names supplier LIE19 and order B19-1, position 1; only the quantity and
        ' SPEC_STOCK change.
        Dim item = Function(qty As Integer, stock As String) <E1BP2017_GM_ITEM_CREATE SEGMENT="1"><MATERIAL>0000019001</MATERIAL><ENTRY_QNT><%= qty %></ENTRY_QNT><ENTRY_UOM_ISO>ST</ENTRY_UOM_ISO>
                                                                 <MFRNR>LIE19</MFRNR><PO_NUMBER>B19-1</PO_NUMBER><PO_ITEM>1</PO_ITEM><NO_MORE_GR>J</NO_MORE_GR><SPEC_STOCK><%= stock %></SPEC_STOCK></E1BP2017_GM_ITEM_CREATE>
        ' Sends two items: 10 pieces with SPEC_STOCK K and 5 pieces with an empty value.
        Assert.Null(Run("n_net_rhenusimport_Warenzugang", <MBGMCR01><IDOC BEGIN="1"><EDI_DC40 SEGMENT="1"><DOCNUM>19000005</DOCNUM><DIRECT>2</DIRECT></EDI_DC40>
                                                              <E1BP2017_GM_HEAD_01 SEGMENT="1"><DOC_DATE>2026-12-14</DOC_DATE><REF_DOC_NO>LS19-1</REF_DOC_NO></E1BP2017_GM_HEAD_01>
                                                              <E1BP2017_GM_CODE SEGMENT="1"><GM_CODE>01</GM_CODE></E1BP2017_GM_CODE><%= item(10, "K") %><%= item(5, "") %></IDOC></MBGMCR01>))
        ' Only the 5-piece item is stored, so a single row comes back: supplier 1901 found from
        ' LIE19, article 19001, quantity 5, unit 1 and order B19-1.
        Assert.Equal("1901 19001 5.000 1 B19-1 1 30", ServiceFixture.Scalar("SELECT k.lie || ' ' || z.art || ' ' || z.menge || ' ' || z.uni || ' ' || z.bes || ' ' || z.verarbbes || ' ' || p.fmttyp FROM s8840zok k JOIN s8845zop z ON z.paket = k.paket JOIN s8800pak p ON p.paket = k.paket WHERE k.zuoedi = 'LS19-1'"))
    End Sub

    ''' <summary>Picking list: a delivery goes out as a DELVRY03 of type ZLR to its requesting unit, quantities unsigned; the document is marked sent.</summary>
    <Fact>
    Public Sub PickingListIsExportedAndMarkedSent()
        ' Seeds picking document K19-2 with stalog 1, requesting unit 1901 and store 1901. Adds
        ' one position of article 19001 with quantity -6 and links it to package 19002.
        ServiceFixture.Execute("DELETE FROM s2700kko WHERE abg = 'K19-2'", "INSERT INTO s2700kko (abg, mze, hau, kdn, afs, psr, rck, stalog, lag, dubu, auart) VALUES ('K19-2', 19, NULL, NULL, 1901, NULL, 0, 1, 1901, 0, '02')",
                               "DELETE FROM s2710kpo WHERE abg = 'K19-2'", "INSERT INTO s2710kpo (abg, pos, art, mze, anf, anfdat, menge, komtyp, txt) VALUES ('K19-2', 1, 19001, 19, 'ANF-19', '2026-12-14', -6, NULL, NULL)",
                               "DELETE FROM s8710kpo WHERE paket = 19002", "INSERT INTO s8710kpo VALUES (19002, 1, 'K19-2', 19001)")
        Dim out As PBArray = Nothing
        Assert.Null(Run("n_net_rhenusexport_Kommissionierliste", <Request><Type>KommissionierungBereitstellen</Type><ID><Key>KommissionierungBelegnummer</Key><Value>K19-2</Value></ID></Request>, out))
        Dim d = XElement.Parse(CType(out(1), PBString).Value)
        ' The seeded -6 goes out as 6. PARTNER_ID and KUNWE both carry the unit's 4711.
        Assert.Equal("ZLR 4711 4711 0000019001 1 6 ST L-77 LIE19", String.Join(" ", d...<LFART>.Value, d...<PARTNER_ID>.Value, d...<KUNWE>.Value, d...<MATNR>.Value, d...<LGORT>.Value, d...<LGMNG>.Value, d...<MEINS>.Value, d...<MFRPN>.Value, d...<MFRNR>.Value))
        ' Being marked sent means stalog moved from the seeded 1 to 2.
        Assert.Equal(2, ServiceFixture.Scalar("SELECT stalog FROM s2700kko WHERE abg = 'K19-2'"))
    End Sub

    ''' <summary>Picked delivery: a DELVRY03 of type ZLR becomes picking positions of a package; an item marked as subsequent delivery (KZTFL N) becomes an issue line; both take the document's requesting unit.</summary>
    <Fact>
    Public Sub PickedDeliveryIsImported()
        ' Document K19-3 carries requesting unit 1901. Picking and issue lines of K19-3 from
        ' earlier runs are removed, so each query below sees only this run.
        ServiceFixture.Execute("DELETE FROM s2700kko WHERE abg = 'K19-3'", "INSERT INTO s2700kko (abg, mze, hau, afs) VALUES ('K19-3', 19, 5, 1901)",
                               "DELETE FROM s8810kpo WHERE abg = 'K19-3'", "DELETE FROM s8860apo WHERE abg = 'K19-3'")
        ' Each item is 6 pieces of article 19001; only the position and KZTFL differ.
        Dim item = Function(pos As Integer, kztfl As String) <E1EDL24 SEGMENT="1"><POSNR><%= pos %></POSNR><MATNR>0000019001</MATNR><LGMNG>6</LGMNG><MEINS>ST</MEINS><E1EDL26 SEGMENT="1"><KZTFL><%= kztfl %></KZTFL></E1EDL26></E1EDL24>
        Assert.Null(Run("n_net_rhenusimport_Kommissionierliste", <DELVRY03><IDOC BEGIN="1"><EDI_DC40 SEGMENT="1"><DOCNUM>19000006</DOCNUM><DIRECT>2</DIRECT></EDI_DC40></IDOC>
                                                                     <E1EDL20 SEGMENT="1"><VBELN>K19-3</VBELN><PODAT>2026-12-14</PODAT><E1EDL21 SEGMENT="1"><LFART>ZLR</LFART></E1EDL21><%= item(1, "") %><%= item(2, "N") %></E1EDL20></DELVRY03>))
        ' Position 1, with an empty KZTFL, becomes the picking line: quantity 6, unit 1, and unit
        ' 1901 taken from the document.
        Assert.Equal("1 19001 6.0000 1 1901 52", ServiceFixture.Scalar("SELECT k.pos || ' ' || k.art || ' ' || k.gmengege || ' ' || k.uniabg || ' ' || k.afs || ' ' || p.fmttyp FROM s8810kpo k JOIN s8800pak p ON p.paket = k.paket WHERE k.abg = 'K19-3'"))
        ' Position 2, with KZTFL N, becomes an issue line whose text names the document and
        ' position, K19-3/2.
        Assert.Equal("NL zu K19-3/2 1901 60", ServiceFixture.Scalar("SELECT a.txt || ' ' || a.afs || ' ' || p.fmttyp FROM s8860apo a JOIN s8800pak p ON p.paket = a.paket WHERE a.abg = 'K19-3'"))
    End Sub
End Class
