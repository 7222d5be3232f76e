<Collection("Service")>
Public Class MelleraTests

    Private ReadOnly f As ServiceFixture

    Public Sub New(fixture As ServiceFixture)
        f = fixture
        ServiceFixture.Execute("DELETE FROM s8200srv WHERE srvid = 1902", "INSERT INTO s8200srv (srvid, des) VALUES (1902, 'MELLERA')",
                               "DELETE FROM s8040prf WHERE prf = 1902", "INSERT INTO s8040prf (prf, mze, srvid, fmtid, des, sta, dtint1, dtint2, dtint3, dtint4, dtch1, dtch2, dtch3, dtch4) VALUES (1902, 19, 1902, 105, 'RHENUS', 1, 91, 92, 93, 94, 'SAPZ19', 'Z19', 'SAPRHE', 'RHE')",
                               "DELETE FROM s8041uni WHERE prf = 1902", "INSERT INTO s8041uni VALUES (1902, '1', 'ST')",
                               "DELETE FROM s1200lie WHERE lie = 1901", "INSERT INTO s1200lie (lie, lienr, mat, des) VALUES (1901, 'LIE19', 'PHARMA', 'Pharma Handel')",
                               "DELETE FROM s1207lrm WHERE lie = 1901", "INSERT INTO s1207lrm VALUES (1901, 19, 'Weg 1', '12345', 'Stadt', '0123', '0124')")
    End Sub

    ''' <summary>Export: a created order goes out as its articles' material IDoc and the ORDERS05 IDoc of its positions.</summary>
    <Fact>
    Public Sub CreatedOrderIsExportedWithItsArticles()
        ServiceFixture.Execute("DELETE FROM s2420bek WHERE bes = 'B19-1'", "INSERT INTO s2420bek VALUES ('B19-1', 19, 1901)",
                               "DELETE FROM s2425bep WHERE bes = 'B19-1'", "INSERT INTO s2425bep VALUES ('B19-1', 1, 19, 19001, NULL, 'L-77', 'Ibu Lief', '4006381333931', 10, 0)")
        Dim notify = <Request><Type>BestellungCreated</Type><ID><Key>BestellBelegnummer</Key><Value>B19-1</Value></ID>
                         <ID><Key Action="new">BestellPosition</Key><Value>1</Value></ID></Request>
        Dim rc As Integer, out As PBArray = New PBUnboundedStringArray()
        f.InSession(Sub(app)
                        Dim prf = CType(CType(app.gmgr.dddw, c__n_mwi_dddwmgr).of_gets8040prf(), c__ds_mwi_s8040prf)
                        Dim h = CType(app.gobj.of_create(Nothing, New PBString("n_net_rhenusexport_Bestellung")), c__n_net_rhenusexport_bestellung)
                        Dim err = CType(app.gobj.of_create(Nothing, New PBString("n_net_errorrhenus")), c__n_net_errorrhenus)
                        Dim prot = CType(app.gobj.of_create(Nothing, New PBString("n_net_Protocol")), c__n_net_protocol)
                        rc = h.of_export_6_345252223(err, prot, prf, prf.of_getprf(New PBLong(1902), New PBLong(105), New PBLong(-1)), New PBString(notify.ToString()), out)
                        If rc <> 1 Then Dim m As String = Nothing : err.of_exportxml(m) : Assert.True(False, m)
                    End Sub)
        Assert.Equal(2, PBSystemFunctions.UpperBound(out))
        Dim order = XElement.Parse(CType(out(2), PBString).Value)
        Assert.Equal("B19-1", order...<E1EDK01>.<BELNR>.Value)
        Assert.Equal("LIE19", order...<E1EDKA1>.<PARTN>.Value)
        Assert.Equal("1 001 10 ST", String.Join(" ", order...<E1EDP01>.<POSEX>.Value, order...<E1EDP01>.<ACTION>.Value, order...<E1EDP01>.<MENGE>.Value, order...<E1EDP01>.<MENEE>.Value))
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
        Assert.Equal("19001 92 3.0000 1 2026-12-14 00:00:00 60 19000001", ServiceFixture.Scalar("SELECT a.art || ' ' || a.afs || ' ' || a.menge || ' ' || a.uni || ' ' || a.datbel || ' ' || p.fmttyp || ' ' || p.guid FROM s8860apo a JOIN s8800pak p ON p.paket = a.paket WHERE a.abg = 'RHENUS'"))
    End Sub
End Class
