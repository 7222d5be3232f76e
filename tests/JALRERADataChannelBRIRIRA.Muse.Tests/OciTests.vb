Imports JALRERA.DataChannel.BRIRIRA.NET

''' <summary>
''' The OCI order as OciOrderWorker hands it on (PutOciOrder, n_net_ocibestellung): the positions of a punch-out go
''' into the order header they name, through the interface profile of its supplier; an unknown header is refused.
''' </summary>
Public Class OciTests
  <Fact>
  Public Sub AnOciOrderAddsItsPositionsToTheOrderAndRefusesAnUnknownOrder()
    ' This test takes the lock of MuseHandlerTests because it uses the same service object and
    ' database.
    SyncLock MuseHandlerTests.Lock
      Dim service = MuseHandlerTests.Service()
      Dim bes = "B17-OCI-" & CInt(MuseHandlerTests.Sql("SELECT COUNT(*) + 1 FROM s2420bek"))
      ' The supplier article rows for supplier 1701 are removed first, so the two rows below are
      ' inserted fresh each run instead of being kept unchanged by ON CONFLICT.
      MuseHandlerTests.Sql("DELETE FROM s6026alu WHERE lie = 1701")
      ' Profile 1701 is reached through s1207lrm from supplier 1701 and client 1701. The s8050var
      ' rows with defkennz 8 pair each OCI field name with its target, and the vendor material
      ' goes through s6026alu.lieartnum. The profile's dtint2 is 1 here and 0 in the other test.
      For Each row In {"s8040prf (prf, mze, dtint2) VALUES (1701, 1701, 1)", "s1207lrm (lie, mze, ociprf) VALUES (1701, 1701, 1701)",
                       "s1000art (art, artnum, artcod) VALUES (17001, 'A-17001', 'NaCl 0,9%')", "s1005arm (art, mze) VALUES (17001, 1701)", "s1000art (art, artnum, artcod) VALUES (17002, 'A-17002', 'Spritze 10 ml')", "s1005arm (art, mze) VALUES (17002, 1701)",
                       "s6026alu (art, lie, lieartnum, uni, lagfak) VALUES (17001, 1701, 'V-1', 'ST', 1)", "s6026alu (art, lie, lieartnum, uni, lagfak) VALUES (17002, 1701, 'V-2', 'ST', 1)",
                       "s8050var (prf, defkennz, sno, dtch1, dtch2) VALUES (1701, 8, 1, 'NEW_ITEM-VENDORMAT', 's6026alu.lieartnum')",
                       "s8050var (prf, defkennz, sno, dtch1, dtch2) VALUES (1701, 8, 2, 'NEW_ITEM-DESCRIPTION', 's2405bvp.dsart')",
                       "s8050var (prf, defkennz, sno, dtch1, dtch2) VALUES (1701, 8, 3, 'NEW_ITEM-QUANTITY', 's2405bvp.menge')",
                       "s8050var (prf, defkennz, sno, dtch1, dtch2) VALUES (1701, 8, 4, 'NEW_ITEM-PRICE', 's2405bvp.preis')",
                       "s8050var (prf, defkennz, sno, dtch1, dtch2) VALUES (1701, 8, 5, 'NEW_ITEM-PRICEUNIT', 's2405bvp.preisuni')"}
        MuseHandlerTests.Sql("INSERT INTO " & row & " ON CONFLICT DO NOTHING")
      Next
      ' The order header names supplier 1701, whose profile decides how the positions are read.
      MuseHandlerTests.Sql("INSERT INTO s2420bek (bes, mze, lie, afs, datbel, status, cur) VALUES (?, 1701, 1701, 1701, now(), 1, 'EUR')", bes)
      ' {0} is the order number. The &amp; in the first description must be stored as a plain &
      ' (see the check on lieartbez).
      Dim order = "<Request><Type>OciOrder</Type><Notify>True</Notify><ID><Key>ORDERID</Key><Value>{0}</Value></ID><Data>" &
                  "<Position><NEW_ITEM-VENDORMAT>V-1</NEW_ITEM-VENDORMAT><NEW_ITEM-DESCRIPTION>0,9% &amp; Spritze</NEW_ITEM-DESCRIPTION><NEW_ITEM-QUANTITY>2</NEW_ITEM-QUANTITY><NEW_ITEM-PRICE>1.50</NEW_ITEM-PRICE><NEW_ITEM-PRICEUNIT>1</NEW_ITEM-PRICEUNIT></Position>" &
                  "<Position><NEW_ITEM-VENDORMAT>V-2</NEW_ITEM-VENDORMAT><NEW_ITEM-DESCRIPTION>Spritze</NEW_ITEM-DESCRIPTION><NEW_ITEM-QUANTITY>5</NEW_ITEM-QUANTITY><NEW_ITEM-PRICE>0.20</NEW_ITEM-PRICE><NEW_ITEM-PRICEUNIT>1</NEW_ITEM-PRICEUNIT></Position></Data></Request>"
      ' of_ocibestellung returns the response XML. Its Return element is 1 on success and -1 on
      ' refusal.
      Dim answer = service.of_ocibestellung(String.Format(order, bes))
      Assert.Contains("<Return>1</Return>", answer)
      ' Each of the two positions, V-1 and V-2, becomes its own order line.
      Assert.Equal(2, CInt(MuseHandlerTests.Sql("SELECT COUNT(*) FROM s2425bep WHERE bes = ?", bes)))
      Assert.Equal("0,9% & Spritze", CStr(MuseHandlerTests.Sql("SELECT lieartbez FROM s2425bep WHERE bes = ? AND art = 17001", bes)))
      ' The price 1.50 from NEW_ITEM-PRICE is stored as 1.5 on the line of article 17001.
      Assert.Equal(1.5D, CDec(MuseHandlerTests.Sql("SELECT preis FROM s2425bep WHERE bes = ? AND art = 17001", bes)))
      ' An order number with an X appended has no header. The answer carries -1 and names that
      ' number.
      answer = service.of_ocibestellung(String.Format(order, bes & "X"))
      Assert.Contains("<Return>-1</Return>", answer)
      Assert.Contains(bes & "X", answer)
    End SyncLock
  End Sub

  ''' <summary>
  ''' A profile without supplier article numbers finds the article of a position through its material group and tax code,
  ''' also after a position that the map does not name (which gets no line and an error message).
  ''' </summary>
  <Fact>
  Public Sub AProfileWithoutArticleNumbersFindsTheArticlesByTheMaterialGroupMap()
    SyncLock MuseHandlerTests.Lock
      Dim service = MuseHandlerTests.Service()
      ' Order number from the row count, such as B17-GRP-42 when 41 orders exist.
      Dim bes = "B17-GRP-" & CInt(MuseHandlerTests.Sql("SELECT COUNT(*) + 1 FROM s2420bek"))
      ' Profile 1702 has dtint2 0 and no s6026alu rows for supplier 1702, so the vendor material
      ' K-1 does not resolve. The defkennz 6 rows map group G1 with code A to article 17001, and
      ' G2 with code B to 17002.
      For Each row In {"s8040prf (prf, mze, dtint2) VALUES (1702, 1701, 0)", "s1200lie (lie, des) VALUES (1702, 'Lieferant 1702')", "s1207lrm (lie, mze, ociprf) VALUES (1702, 1701, 1702)",
                       "s1000art (art, artnum, artcod) VALUES (17001, 'A-17001', 'NaCl 0,9%')", "s1005arm (art, mze) VALUES (17001, 1701)", "s1000art (art, artnum, artcod) VALUES (17002, 'A-17002', 'Spritze 10 ml')", "s1005arm (art, mze) VALUES (17002, 1701)",
                       "s8050var (prf, defkennz, sno, dtch1, dtch2) VALUES (1702, 8, 1, 'NEW_ITEM-VENDORMAT', 's6026alu.lieartnum')",
                       "s8050var (prf, defkennz, sno, dtch1, dtch2) VALUES (1702, 8, 2, 'NEW_ITEM-MATGROUP', 'Warengruppe')",
                       "s8050var (prf, defkennz, sno, dtch1, dtch2) VALUES (1702, 8, 3, 'NEW_ITEM-CUST_FIELD1', 'Steuerkennzeichen')",
                       "s8050var (prf, defkennz, sno, dtch1, dtch2) VALUES (1702, 8, 4, 'NEW_ITEM-QUANTITY', 's2405bvp.menge')",
                       "s8050var (prf, defkennz, sno, dtint1, dtch1, dtch2) VALUES (1702, 6, 1, 17001, 'G1', 'A')", "s8050var (prf, defkennz, sno, dtint1, dtch1, dtch2) VALUES (1702, 6, 2, 17002, 'G2', 'B')"}
        MuseHandlerTests.Sql("INSERT INTO " & row & " ON CONFLICT DO NOTHING")
      Next
      MuseHandlerTests.Sql("INSERT INTO s2420bek (bes, mze, lie, afs, datbel, status, cur) VALUES (?, 1701, 1702, 1701, now(), 1, 'EUR')", bes)
      ' {0} fills the material group and {1} the tax code. Every position has the same vendor
      ' material, K-1.
      Dim position = "<Position><NEW_ITEM-VENDORMAT>K-1</NEW_ITEM-VENDORMAT><NEW_ITEM-MATGROUP>{0}</NEW_ITEM-MATGROUP><NEW_ITEM-CUST_FIELD1>{1}</NEW_ITEM-CUST_FIELD1><NEW_ITEM-QUANTITY>2</NEW_ITEM-QUANTITY></Position>"
      ' There are three positions: G1/A, then the unmapped G9/A, then G2/B.
      Dim order = "<Request><Type>OciOrder</Type><Notify>True</Notify><ID><Key>ORDERID</Key><Value>" & bes & "</Value></ID><Data>" &
                  String.Format(position, "G1", "A") & String.Format(position, "G9", "A") & String.Format(position, "G2", "B") & "</Data></Request>"
      ' The unmapped G9/A position adds this message to the answer.
      Assert.Contains("Der Artikel mit der internen Nummer", service.of_ocibestellung(order))
      ' The lines in pos order are 17001 then 17002. The G9 position left no line, and the G2
      ' position after it still found its article.
      Assert.Equal("17001 17002", CStr(MuseHandlerTests.Sql("SELECT string_agg(art::text, ' ' ORDER BY pos) FROM s2425bep WHERE bes = ?", bes)))
    End SyncLock
  End Sub
End Class
