<Collection("Service")>
Public Class MelleraTests

    Private ReadOnly f As ServiceFixture

    Public Sub New(fixture As ServiceFixture)
        f = fixture
        ServiceFixture.Execute("DELETE FROM s8200srv WHERE srvid = 1902", "INSERT INTO s8200srv (srvid, des) VALUES (1902, 'MELLERA')",
                               "DELETE FROM s8040prf WHERE prf = 1902", "INSERT INTO s8040prf (prf, mze, srvid, fmtid, sta, dtch1, dtch2, dtch3, dtch4) VALUES (1902, 19, 1902, 105, 1, 'SAPZ19', 'Z19', 'SAPRHE', 'RHE')",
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
End Class
