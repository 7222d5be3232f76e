''' <summary>
''' The order request types of the BRIRIRA add-on through the data channel's web service, on the rows that each
''' test puts into the test database (client T16, requesting unit 4711) and the messages it puts into the MUSE
''' stand-in's folder. One class, so the tests run one after another.
''' </summary>
Public Class OrdersTests

    Shared Sub New()
        OrdersRun.Sql("DELETE FROM s6700mze WHERE mze = 1601; DELETE FROM s6600afs WHERE afs = 1601")
        OrdersRun.Sql("INSERT INTO s6700mze (mze, mat, bez, musekey) VALUES (1601, 'T16', 'Klinikum T16', 'T16')")
        OrdersRun.Sql("INSERT INTO s6600afs (afs, mze, des, anfmaw, loe, sperre) VALUES (1601, 1601, 'Station 1', 4711, 0, 0)")
    End Sub

    Private Shared Function Totals(answer As XElement) As String()
        Return answer...<Position>.Select(Function(p) p.@AuftragsStatus & ":" & p.<Menge_Grundeinheit>.Value).ToArray()
    End Function

    <Fact>
    Public Sub AuftragsstatusAnswersTheTotalsPerStateAndEingereihtWhileTheAnforderungIsQueued()
        OrdersRun.Sql("DELETE FROM s8850spo WHERE paket = 1601001; DELETE FROM s8800pak WHERE paket = 1601001; DELETE FROM s2710kpo WHERE anf = '165001'; DELETE FROM s8600amq WHERE amq = 1601001")
        OrdersRun.Sql("INSERT INTO s8800pak (paket, mze, srvid, fmtid, fmttyp, status) VALUES (1601001, 1601, 1601, 3, 50, 20)")
        OrdersRun.Sql("INSERT INTO s8850spo (paket, pos, status, anf, afs, art, menge) VALUES (1601001, 1, 20, '165001', 1601, 100, 30), (1601001, 2, 20, '165001', 1601, 101, 20)")
        OrdersRun.Sql("INSERT INTO s2710kpo (abg, pos, mze, afs, anf, anfpos, status, art, menge, uni, lagfak, mengebasis) VALUES " &
                      "('T16A1', 1, 1601, 1601, '165001', 3, 4, 102, 2, 'PK', 10, 20), ('T16A1', 2, 1601, 1601, '165001', 4, 4, 103, 3, 'PK', 10, 30), " &
                      "('T16A2', 1, 1601, 1601, '165001', 5, 2, 104, 1, 'PK', 10, 10)")
        Using run As New OrdersRun()
            Dim ids = {"Lieferstelle", "T16", "Lieferadresse", "4711", "Anfordernummer", "165001", "FaktorAeGe", "10", "AnforderID", "1699"}
            Assert.Equal({"erfasst:5", "geliefert:5", "inbearbeitung:1"}, Totals(run.Post("muse", "Auftragsstatus", False, ids)))
            Assert.Equal({"erfasst:50", "geliefert:50", "inbearbeitung:10"}, Totals(run.Post("museg3", "Auftragsstatus", False, ids)))
            ' A queued Anforderung that the queue's passes don't take any more (processingcount 16).
            OrdersRun.Sql("INSERT INTO s8600amq (amq, msg, typ, status, processingcount) VALUES (1601001, ?, 'Anforderung', -1, 16)",
                          "<Request><Type>Anforderung</Type><ID><Key>AnforderID</Key><Value>1699</Value></ID></Request>")
            Assert.Equal({"eingereiht:"}, Totals(run.Post("muse", "Auftragsstatus", False, ids)))
        End Using
    End Sub
End Class
