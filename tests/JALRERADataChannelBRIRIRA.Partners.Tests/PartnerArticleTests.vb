''' <summary>
''' The article partners' requests (ORBIS, Torvorix, EuL, IDPharma, Mediconnect) in 018 on the test database
''' (DSN Z18T, set up by 018_JALRERA/db/setup.sh): through the service they answer the licence refusal, as no
''' licence rows exist; behind the check the handlers answer from the rows these tests insert.
''' </summary>
Public Class PartnerArticleTests
    Implements IClassFixture(Of PartnerArticleTests.Service)

    ''' <summary>
    ''' This class uses its own test database, separate from the orders tests.
    ''' </summary>
    Private Const ConnectString As String = "DSN=Z18T;UID=jalrera;PWD=jalrera"

    ''' <summary>The service as 004 drives it, on a client with two articles, a supplier and one profile per format.</summary>
    Public Class Service
        Implements IDisposable
        ''' <summary>
        ''' The service object is created once per class through IClassFixture. All tests of the
        ''' class share it and its initialized database connection.
        ''' </summary>
        Public ReadOnly Data As New n_net_sqdataserviceamor3()

        Public Sub New()
            Using connection As New OdbcConnection(ConnectString)
                connection.Open()
                ' All rows of client 1801 are deleted first, so reruns start from the same data.
                ' Article 1801 gets unit, tax, supplier, barcode, producer and price rows. Article
                ' 1802 has no supplier, and its only unit ST'K contains a quote, written doubled
                ' in the SQL literal.
                For Each statement As String In {"DELETE FROM s6700mze WHERE mze = 1801", "DELETE FROM s8200srv WHERE srvid = 1801",
                                 "DELETE FROM s8040prf WHERE mze = 1801", "DELETE FROM s1000art WHERE art IN (1801, 1802)",
                                 "DELETE FROM s1005arm WHERE mze = 1801", "DELETE FROM s1200lie WHERE lie = 1801",
                                 "DELETE FROM s1207lrm WHERE lie = 1801", "DELETE FROM s8205kfz WHERE srvid = 1801",
                                 "DELETE FROM s6140sta WHERE sta = 1801", "DELETE FROM s8041uni WHERE prf = 1801",
                                 "DELETE FROM x8028tad WHERE tax = '1801'", "DELETE FROM s2007abw WHERE mze = 1801",
                                 "DELETE FROM s6025aun WHERE art IN (1801, 1802)", "DELETE FROM s6026alu WHERE art = 1801",
                                 "DELETE FROM s6027bar WHERE art = 1801", "DELETE FROM s6110her WHERE her = 1801",
                                 "DELETE FROM s6115ahr WHERE art = 1801",
                                 "INSERT INTO s6700mze (mze, mat, bez) VALUES (1801, 'P18', 'Partnerhaus')",
                                 "INSERT INTO s8200srv (srvid, des, logid, logpass) VALUES (1801, 'ORBIS', 'orbis18', 'geheim18')",
                                 "INSERT INTO s1000art (art, artnum, artbez, crd) VALUES (1801, 'A-1801', 'Kanuele', now()), (1802, 'A-1802', 'Spritze', now())",
                                 "UPDATE s1000art SET artcod = 'KAN', uni = '1801', tax = 1801, loe = 0, btm = 1, typunimed = 1 WHERE art = 1801",
                                 "INSERT INTO s1005arm (art, mze, lie, sta, uniabg, lagfakabg) VALUES (1801, 1801, 1801, 1801, '1801', 1), (1802, 1801, NULL, NULL, NULL, NULL)",
                                 "INSERT INTO s6140sta (sta, lagstat) VALUES (1801, 10)",
                                 "INSERT INTO s8205kfz (srvid, fmttyp, fmtid) VALUES (1801, 15, 16), (1801, 15, 148), (1801, 15, 146), (1801, 15, 153), (1801, 15, 154)",
                                 "INSERT INTO s8041uni (prf, uni, uniext) VALUES (1801, '1801', 'ST'), (1801, 'ST''K', 'Stueck')",
                                 "INSERT INTO x8028tad (tax, datf, datt, taxset) VALUES ('1801', '2000-01-01', '2100-01-01', 19)",
                                 "INSERT INTO s2007abw (art, mze, gdp) VALUES (1801, 1801, 10)",
                                 "INSERT INTO s6025aun (art, sno, uni, lagfak, beweg) VALUES (1801, 1, '1801', 1, 3), (1802, 1, 'ST''K', 1, 3)",
                                 "INSERT INTO s6026alu (art, lie, sno, uni, lagfak, lieartnum, pzn, hst) VALUES (1801, 1801, 1, '1801', 1, 'LA-1', '1234567', 1)",
                                 "INSERT INTO s6027bar (art, lie, sno, typ, barcode, uni, lagfak) VALUES (1801, 1801, 1, 1, '01234567', '1801', 1)",
                                 "INSERT INTO s6110her (her, hidesxl) VALUES (1801, 'Hersteller AG')", "INSERT INTO s6115ahr (art, her) VALUES (1801, 1801)",
                                 "INSERT INTO s1200lie (lie, lienr, des, desxl, str1, plz1, ort1, cur, loe) VALUES (1801, 'L1801', 'Medbedarf', 'Medbedarf GmbH', 'Weg 1', '12345', 'Stadt', 'EUR', 0)",
                                 "INSERT INTO s1207lrm (lie, mze) VALUES (1801, 1801)"}
                    ' Runs each statement on the one open connection, in list order, so every
                    ' delete runs before any insert.
                    Using command As New OdbcCommand(statement, connection)
                        command.ExecuteNonQuery()
                    End Using
                Next
                ' Inserts one profile for each format, numbered 1801 to 1805 in the order 16, 148,
                ' 146, 153, 154. These are the same formats as the s8205kfz rows. Parameters bind
                ' by position, not by their names.
                Dim prf = 1801
                For Each fmtid In {16, 148, 146, 153, 154}
                    Using command As New OdbcCommand("INSERT INTO s8040prf (prf, mze, srvid, fmtid, lieartnumprio, eanprio, museliefm, sta) VALUES (?, 1801, 1801, ?, 0, 1, 1, 1)", connection)
                        command.Parameters.AddWithValue("prf", prf)
                        command.Parameters.AddWithValue("fmtid", fmtid)
                        command.ExecuteNonQuery()
                    End Using
                    prf += 1
                Next
            End Using
            ' The transfer type and connect parameters must be set before of_init. If of_init does
            ' not return 1, the fixture constructor throws and every test of the class fails.
            Data.of_setdbtransfer("ODBC")
            Data.of_setdbparm("ConnectString='" & ConnectString & "'")
            Assert.Equal(1, Data.of_init())
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Data.Dispose()
        End Sub
    End Class

    Private ReadOnly data As n_net_sqdataserviceamor3

    ''' <summary>
    ''' xUnit passes in the shared fixture, and each test works on its Data object.
    ''' </summary>
    Public Sub New(fixture As Service)
        data = fixture.Data
    End Sub

    ''' <summary>
    ''' Keys and values alternate, giving one ID element per pair. An odd count makes ids(i + 1)
    ''' index past the end and throw.
    ''' </summary>
    Private Shared Function Request(type As String, ParamArray ids() As String) As String
        Dim r = <Request><Type><%= type %></Type></Request>
        For i = 0 To ids.Length - 1 Step 2
            r.Add(<ID><Key><%= ids(i) %></Key><Value><%= ids(i + 1) %></Value></ID>)
        Next
        Return r.ToString()
    End Function

    Private Shared Function Articles(xml As String) As String()
        ' Collects all interne_Artikelnummer values in document order, wherever they sit in the
        ' answer.
        Return XElement.Parse(xml).Descendants("interne_Artikelnummer").Select(Function(e) e.Value).ToArray()
    End Function

    <Fact>
    Public Sub OrbisAssortmentAndSupplierAnswerTheLicenceRefusalAndBehindItTheClientsRows()
        Dim sortiment = Request("ArtikelSortiment_ORBIS", "Lieferstelle", "P18")
        ' Through the data service, the licence check answers first. No licence rows exist, so the
        ' answer is the refusal.
        Assert.Contains("Lizenz 'ORBIS' ist in ZENTENOR nicht vorhanden!", data.of_orbisartikelsort(sortiment, "orbis18", "geheim18"))
        Assert.Contains("Lizenz 'ORBIS'", data.of_orbislieferant(Request("Lieferant_ORBIS", "Schluessel_Lieferant", "L1801"), "orbis18", "geheim18"))

        ' The handler is called directly, without the licence check. of_parseartsort fills
        ' lieferstelle and change, and the following calls use them to find the client and its
        ' profile.
        Dim artsort As New c__n_net_orbis_artsort()
        Dim lieferstelle As PBString = "", change As PBDateTime = PBDateTime.DefaultValue
        artsort.of_parseartsort(sortiment, lieferstelle, change)
        Dim mze = artsort.of_getmandant(lieferstelle)
        artsort.of_readschnittstellenprofil(mze, "orbis18", "geheim18")
        ' Both articles of client 1801 are expected, including 1802 with no supplier.
        Assert.Equal({"1801", "1802"}, Articles(artsort.of_responseartsort(mze, change)))
        ' The wrong password matches no profile, so the same assortment request is refused.
        artsort.of_readschnittstellenprofil(mze, "orbis18", "falsch")
        Assert.Contains("kein (eindeutiges) Schnittstellenprofil", artsort.of_responseartsort(mze, change))

        Dim lieferant As New c__n_net_orbis_lieferant()
        Dim answer = XElement.Parse(lieferant.of_responselieferant("L1801"))
        Assert.Equal("Medbedarf", answer.Descendants("Kurzbezeichnung").Single().Value)
        Assert.Equal("Stadt", answer.Descendants("Ort").Single().Value)
        ' An unknown supplier number gets a message naming the LIENR it looked for.
        Assert.Contains("(LIENR:L9999) hat keine Zuordnung", lieferant.of_responselieferant("L9999"))
    End Sub

    <Fact>
    Public Sub OrbisArticleAnswersTheLicenceRefusalAndBehindItTheArticleWithPriceAndSupplier()
        Dim anfrage = Request("Artikel_ORBIS", "Lieferstelle", "P18", "externe_Artikelnummer", "A-1801")
        Assert.Contains("Lizenz 'ORBIS'", data.of_orbisartikel(anfrage, "orbis18", "geheim18"))

        Dim artikel As New c__n_net_orbis_artikel()
        Dim mze As PBLong = 0, art As PBLong = 0
        ' of_parseartikel fills mze and art from the request. They are reused below for the
        ' unknown article.
        artikel.of_parseartikel(anfrage, mze, art)
        artikel.of_readschnittstellenprofil(mze, "orbis18", "geheim18")
        Dim answer = XElement.Parse(artikel.of_responseartikel(mze, art))
        Assert.Equal("KAN", answer.Descendants("Bezeichnung").Single().Value)
        ' Expected price: gdp 10 from s2007abw with tax set 19 from x8028tad, 10 × 1.19 = 11.9,
        ' compared to 6 decimal places.
        Assert.Equal(11.9, Double.Parse(answer.Descendants("Preis_Grundeinheit_inkl").Single().Value, Globalization.CultureInfo.InvariantCulture), 6)
        Assert.Equal("true", answer.Descendants("Durchlaufartikel").Single().Value)
        Assert.Equal("true", answer.Descendants("Betaeubungsmittel").Single().Value)
        ' Two supplier entries and two PZN entries are expected for article 1801, all with the
        ' same values.
        Assert.Equal({"L1801", "L1801"}, answer.Descendants("Schluessel_Lieferant").Select(Function(e) e.Value).ToArray())
        Assert.Equal({"01234567", "01234567"}, answer.Descendants("PZN").Select(Function(e) e.Value).ToArray())

        ' A-9999 matches no article, and the answer for the resulting mze/art is the
        ' invalid-article message.
        artikel.of_parseartikel(Request("Artikel_ORBIS", "Lieferstelle", "P18", "externe_Artikelnummer", "A-9999"), mze, art)
        Assert.Contains("Kein gültiger Artikel!", artikel.of_responseartikel(mze, art))
    End Sub

    <Fact>
    Public Sub OrbisArticleTranslatesAUnitHoldingAQuote()
        Dim artikel As New c__n_net_orbis_artikel()
        Dim mze As PBLong = 0, art As PBLong = 0
        ' Article 1802 is requested by internal number. Its unit contains a quote and must still
        ' be found in s8041uni and answered as Stueck.
        artikel.of_parseartikel(Request("Artikel_ORBIS", "Lieferstelle", "P18", "interne_Artikelnummer", "1802"), mze, art)
        artikel.of_readschnittstellenprofil(mze, "orbis18", "geheim18")
        Dim answer = XElement.Parse(artikel.of_responseartikel(mze, art))
        Assert.Equal("Stueck", answer.Descendants("Gebinde").Single().Element("Schluessel_Einheit").Value)
    End Sub

    <Fact>
    Public Sub ExternalArticlesAnswerTheLicenceRefusalAndBehindItTheArticleWithSupplier()
        Dim anfrage = Request("Artikel_external", "Lieferstelle", "P18", "externe_Artikelnummer", "A-1801")
        ' Each entry point refuses with the name of its own licence.
        Assert.Contains("Lizenz 'ASANUSART'", data.of_asanusartikel(anfrage))
        Assert.Contains("Lizenz 'EUNDLART'", data.of_eundlartikel(anfrage))
        Assert.Contains("Lizenz 'GALDENO'", data.of_idartikel(anfrage))
        Assert.Contains("Lizenz 'MEDICONNECT'", data.of_mediconnectartikel(anfrage))

        ' All four handlers derive from c__n_net_stammdaten_artikel and run the same sequence:
        ' parse, find the client, read the profile and answer. Unlike ORBIS, they read the profile
        ' by client alone, with no credentials.
        For Each handler As c__n_net_stammdaten_artikel In {New c__n_net_torvorix_artikel(), New c__n_net_ixlano_artikel(),
                                                            New c__n_net_galdeno_artikel(), New c__n_net_mediconnect_artikel()}
            Dim lieferstelle As PBString = "", artnum As PBString = ""
            handler.of_parseartikel(anfrage, lieferstelle, artnum)
            Dim mze = handler.of_getmandant(lieferstelle)
            handler.of_readschnittstellenprofil(mze)
            Dim answer = XElement.Parse(handler.of_responseartikel(mze, artnum))
            Assert.Equal("1801", answer.Descendants("interne_Artikelnummer").Single().Value)
            Assert.Equal("L1801", answer.Descendants("Schluessel_Lieferant").Single().Value)
            Assert.Equal("01234567", answer.Descendants("PZN").Single().Value)
            ' An unknown article number is answered with the invalid-article message.
            Assert.Contains("Kein gültiger Artikel!", handler.of_responseartikel(mze, "A-9999"))
        Next
    End Sub

    <Fact>
    Public Sub IxlanoArticlePadsASevenDigitSupplierPznToEightDigits()
        Dim handler As New c__n_net_ixlano_artikel()
        Dim lieferstelle As PBString = "", artnum As PBString = ""
        handler.of_parseartikel(Request("Artikel_external", "Lieferstelle", "P18", "externe_Artikelnummer", "A-1801"), lieferstelle, artnum)
        Dim mze = handler.of_getmandant(lieferstelle)
        handler.of_readschnittstellenprofil(mze)
        ' The supplier row holds the seven-digit PZN 1234567. This handler is expected to answer
        ' it padded to the eight digits 01234567.
        Assert.Equal("01234567", XElement.Parse(handler.of_responseartikel(mze, artnum)).Descendants("PZN").Single().Value)
    End Sub

    <Fact>
    Public Sub ExternalAssortmentsAnswerTheLicenceRefusalAndBehindItTheClientsRows()
        Dim sortiment = Request("ArtikelSortiment_external", "Lieferstelle", "P18")
        Assert.Contains("Lizenz 'ASANUSART'", data.of_asanusartikelsort(sortiment))
        Assert.Contains("Lizenz 'EUNDLART'", data.of_eundlartikelsort(sortiment))
        Assert.Contains("Lizenz 'GALDENO'", data.of_idartikelsort(sortiment))
        Assert.Contains("Lizenz 'MEDICONNECT'", data.of_mediconnectartikelsort(sortiment))

        ' The four assortment handlers share c__n_net_stammdaten_artsort. Their of_parseartsort
        ' also fills a name, which is passed on to of_responseartsort.
        For Each handler As c__n_net_stammdaten_artsort In {New c__n_net_torvorix_artsort(), New c__n_net_ixlano_artsort(),
                                                           New c__n_net_galdeno_artsort(), New c__n_net_mediconnect_artsort()}
            Dim lieferstelle As PBString = "", name As PBString = "", change As PBDateTime = PBDateTime.DefaultValue
            handler.of_parseartsort(sortiment, lieferstelle, change, name)
            Dim mze = handler.of_getmandant(lieferstelle)
            handler.of_readschnittstellenprofil(mze)
            Assert.Equal({"1801", "1802"}, Articles(handler.of_responseartsort(mze, change, name)))
        Next
    End Sub
End Class
