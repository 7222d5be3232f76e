Imports JALRERA.DataChannel.Common

''' <summary>
''' Each test deletes its own rows first and then inserts them, keyed around 15 (1515, T15 and so
''' on), so a database left over from an earlier run gives the same answers. Client T15, partner P15
''' and the houses come from the fixture.
''' </summary>
Public Class MasterDataTests
    Implements IClassFixture(Of AddOnFixture)

    ''' <summary>
    ''' xunit creates the fixture once for the class and hands it to every test, so all tests share
    ''' one add-on that ran InitDB once.
    ''' </summary>
    Private ReadOnly f As AddOnFixture

    ''' <summary>
    ''' The constructor runs for each test, while the fixture passed in stays the same instance.
    ''' </summary>
    Public Sub New(fixture As AddOnFixture)
        f = fixture
    End Sub

    ''' <summary>The lookups of one table each: found rows as Data, an unknown key as the type's own answer.</summary>
    <Fact>
    Public Sub LookupsAnswerFromTheirTable()
        ' x8400uni and s6500koa are filled by column position, so these values must follow the
        ' tables' column order.
        AddOnFixture.Execute("DELETE FROM x8400uni WHERE uni = 'T15'", "INSERT INTO x8400uni VALUES ('T15', 'Stk', 'Stück', 1)",
                             "DELETE FROM s6500koa WHERE koa = 1515", "INSERT INTO s6500koa VALUES (1515, 'Arzneimittel')",
                             "DELETE FROM s6031agp WHERE agp = 'T15'", "INSERT INTO s6031agp (agp, grt, des, desxl, sortseq) VALUES ('T15', 1, 'Analgetika', 'Analgetika N02', 1)")
        Dim o = CommunicationDataType.ORBIS
        ' Ask is given the request type as the ID key as well. The answer's Bezeichnung is the
        ' long text Stück, not the short Stk.
        Assert.Equal("Stück", f.Ask(o, "Verpackungsform", "Verpackungsform", "T15")...<Bezeichnung>.Value)
        Assert.Equal("Arzneimittel", f.Ask(o, "Kostenart", "Kostenart", "1515")...<Bezeichnung>.Value)
        ' The group answers with des Analgetika, not the longer desxl text.
        Assert.Equal("Analgetika", f.Ask(o, "Warengruppe", "Warengruppe", "T15")...<Bezeichnung>.Value)
        ' An unknown key yields Return -1 rather than an empty answer.
        Assert.Equal("-1", f.Ask(o, "Warengruppe", "Warengruppe", "NIX")...<Return>.Value)
    End Sub

    ''' <summary>The group type and the group within a type answer only to a MUSEG3 partner.</summary>
    <Fact>
    Public Sub GroupTypesAnswerOnlyToMuseG3()
        AddOnFixture.Execute("DELETE FROM s6030grt WHERE grt = 1515", "INSERT INTO s6030grt VALUES (1515, 'ATC', 'ATC-Gruppen', 1)")
        ' The same request is answered for the MUSEG3 partner type and refused with -1 for another
        ' type below, so the partner type handed to Ask decides the answer.
        Assert.Equal("ATC", f.Ask(CommunicationDataType.MUSEG3, "Warengruppentyp", "Warengruppentyp", "1515")...<Kurzbezeichnung>.Value)
        Assert.Equal("-1", f.Ask(CommunicationDataType.ORBIS, "Warengruppentyp", "Warengruppentyp", "1515")...<Return>.Value)
    End Sub
    ''' <summary>House and delivery address of the client given as Lieferstelle; the unit must belong to the client.</summary>
    <Fact>
    Public Sub HouseAndDeliveryAddressOfTheClient()
        ' Unit 1516 gets only its s6600afs row, without the s6601afm and s6602aft rows that unit
        ' 1515 has. That difference drives the refusal asserted last.
        AddOnFixture.Execute("DELETE FROM s6610hau WHERE hau = 1515", "DELETE FROM s6611ham WHERE hau = 1515", "DELETE FROM s6600afs WHERE afs IN (1515, 1516)",
                             "DELETE FROM s6601afm WHERE afs = 1515", "DELETE FROM s6602aft WHERE afs = 1515",
                             "INSERT INTO s6610hau (hau, abbr, des) VALUES (1515, 'HT15', 'Haus Nord')", "INSERT INTO s6611ham (hau, mze) VALUES (1515, 1515)",
                             "INSERT INTO s6600afs (afs, mze, hau, des, anfmaw, loe, sperre, chd) VALUES (1515, 1515, 1515, 'St. 3A', 151501, 0, 0, now()), (1516, 1515, 1515, 'St. 3B', 151502, 0, 0, now())",
                             "INSERT INTO s6601afm (afs, mze, sperre, abggrp) VALUES (1515, 1515, 0, 4)",
                             "INSERT INTO s6602aft VALUES (1515, 1515, 1, '2020-01-01', '2099-12-31')")
        Dim o = CommunicationDataType.ORBIS
        ' Lieferstelle names the client by its short name T15, and Haus names the house by abbr
        ' HT15, which s6611ham links to client 1515.
        Assert.Equal("Haus Nord", f.Ask(o, "Haus", "Lieferstelle", "T15", "Haus", "HT15")...<Bezeichnung>.Value)
        ' NIX matches no client, so the answer is the client refusal even though house HT15
        ' exists.
        Assert.Equal("Mandant nicht gefunden", f.Ask(o, "Haus", "Lieferstelle", "NIX", "Haus", "HT15")...<ReturnMessage>.Value)
        ' Lieferadresse is the unit's anfmaw number, 151501 for unit 1515, and that unit's abggrp
        ' 4 in s6601afm comes back as Abgabegruppe.
        Assert.Equal("4", f.Ask(o, "Lieferadresse", "Lieferstelle", "T15", "Lieferadresse", "151501")...<Abgabegruppe>.Value)
        ' 151502 is unit 1516, which has no s6601afm row for client 1515, so it is reported as not
        ' assigned to the client.
        Assert.Equal("Anforderungsstelle ist Mandant nicht zugeordnet!", f.Ask(o, "Lieferadresse", "Lieferstelle", "T15", "Lieferadresse", "151502")...<ReturnMessage>.Value)
    End Sub

    ''' <summary>An article of the client with its supplier and barcodes; an unknown article is refused.</summary>
    <Fact>
    Public Sub ArticleWithSupplierAndBarcodes()
        ' Article 1515 belongs to client 1515 through s1005arm. Its supplier 1515 is linked to the
        ' client through s1207lrm, s6026alu gives the supplier's number G-4711, and s6027bar gives
        ' one barcode of type 2.
        AddOnFixture.Execute("DELETE FROM s1000art WHERE art = 1515", "DELETE FROM s1005arm WHERE art = 1515", "DELETE FROM s6026alu WHERE art = 1515", "DELETE FROM s6027bar WHERE art = 1515",
                             "INSERT INTO s1000art (art, artnum, artbez, artcod, uni) VALUES (1515, 'A1515', 'Ibuprofen 400 mg', 'IBU 400', 'STK')",
                             "INSERT INTO s1005arm (art, mze, lie, lagfakabg) VALUES (1515, 1515, 1515, 20)",
                             "INSERT INTO s1200lie (lie, lienr, des) VALUES (1515, 'L1515', 'Grosso') ON CONFLICT DO NOTHING",
                             "INSERT INTO s1207lrm (lie, mze) VALUES (1515, 1515) ON CONFLICT DO NOTHING",
                             "INSERT INTO s6026alu (art, lie, sno, lieartnum) VALUES (1515, 1515, 1, 'G-4711')",
                             "INSERT INTO s6027bar (art, typ, barcode) VALUES (1515, 2, '04150123456782')")
        ' The article is asked for by its internal number, with the client given as Lieferstelle.
        Dim a = f.Ask(CommunicationDataType.ORBIS, "Artikel", "Lieferstelle", "T15", "Artikel", "1515")
        Assert.Equal("Ibuprofen 400 mg", a...<Artikelbezeichnung>.Value)
        Assert.Equal("G-4711", a...<LieferantenArtikelNummer>.Value)
        ' The barcode comes nested as Barcode with a Code child.
        Assert.Equal("04150123456782", a...<Barcode>.<Code>.Value)
        ' the article's unit is named by its key, as Verpackungsform knows it
        Assert.Equal("STK", a...<Schluessel_Grundeinheit>.Value)
        ' Article 1516 has no rows, so the answer is a refusal message instead of data.
        Assert.Equal("Artikel nicht gefunden", f.Ask(CommunicationDataType.ORBIS, "Artikel", "Lieferstelle", "T15", "Artikel", "1516")...<ReturnMessage>.Value)
    End Sub

    ''' <summary>A MUSEG3 partner gets the G3 format: the ingredient by its key, an article without medication unit type answered too.</summary>
    <Fact>
    Public Sub ArticleInTheG3Format()
        ' Article 1524 gets only its client link and one ingredient row. s6095agn links it to
        ' s6090gen 1524 at 500 mg, and no medication unit type is stored. ArticleInTheG3Format and
        ' TaxOfAProfileWithTraegerZeroIsTheArticles both use 1524, and each deletes it first.
        AddOnFixture.Execute("DELETE FROM s1000art WHERE art = 1524", "DELETE FROM s1005arm WHERE art = 1524", "DELETE FROM s6095agn WHERE art = 1524",
                             "INSERT INTO s1000art (art, artnum, artbez, artcod, uni) VALUES (1524, 'A1524', 'Paracetamol 500 mg', 'PCM 500', 'STK')",
                             "INSERT INTO s1005arm (art, mze) VALUES (1524, 1515)",
                             "INSERT INTO s6090gen (gen, mat, des) VALUES (1524, 'PCM', 'Paracetamol') ON CONFLICT DO NOTHING",
                             "INSERT INTO s6095agn VALUES (1524, 1524, 500, 'mg', 'WST')")
        ' Same request shape as in ArticleWithSupplierAndBarcodes. Only the partner type differs,
        ' and it selects the G3 answer format.
        Dim a = f.Ask(CommunicationDataType.MUSEG3, "Artikel", "Lieferstelle", "T15", "Artikel", "1524")
        Assert.Equal("Paracetamol 500 mg", a...<Artikelbezeichnung>.Value)
        ' In this format the ingredient comes as Wirkstoff with its key 1524, the s6090gen key,
        ' not by name.
        Assert.Equal("1524", a...<Wirkstoff>.<Key>.Value)
    End Sub

    ''' <summary>The stock of an article: invoiced and delivered postings less those being picked; orders do not count.</summary>
    <Fact>
    Public Sub StockOfAnArticle()
        ' Five postings of article 1517 for client 1515 in store 1 differ only in posting kind bla
        ' and amount: 200, 40, 20, -60 and 100.
        AddOnFixture.Execute("DELETE FROM s1000art WHERE art = 1517", "DELETE FROM s1005arm WHERE art = 1517", "DELETE FROM s2000bes WHERE art = 1517",
                             "INSERT INTO s1000art (art, artbez) VALUES (1517, 'Paracetamol')", "INSERT INTO s1005arm (art, mze) VALUES (1517, 1515)",
                             "INSERT INTO s2000bes (bes, mze, art, lag, bla, mng) VALUES (151701, 1515, 1517, 1, 2, 200), (151702, 1515, 1517, 1, 3, 40), (151703, 1515, 1517, 1, 33, 20), (151704, 1515, 1517, 1, 11, -60), (151705, 1515, 1517, 1, 31, 100)")
        ' The plain sum of the five amounts is 300. The expected 160 therefore pins down which
        ' posting kinds the stock answer adds, subtracts or leaves out, and any change to that
        ' choice shows up here.
        Assert.Equal("160", f.Ask(CommunicationDataType.ORBIS, "Bestandsdaten", "Lieferstelle", "T15", "Artikel", "1517")...<Bestand>.Value)
    End Sub

    ''' <summary>A stock factor of 0, or ABG with no LAGFAKABG on the article, counts as 1.</summary>
    <Fact>
    Public Sub StockWithFactorZeroOrUnsetCountsAsOne()
        ' Same rows as StockOfAnArticle, so only the factor key in the request changes.
        AddOnFixture.Execute("DELETE FROM s1000art WHERE art = 1517", "DELETE FROM s1005arm WHERE art = 1517", "DELETE FROM s2000bes WHERE art = 1517",
                             "INSERT INTO s1000art (art, artbez) VALUES (1517, 'Paracetamol')", "INSERT INTO s1005arm (art, mze) VALUES (1517, 1515)",
                             "INSERT INTO s2000bes (bes, mze, art, lag, bla, mng) VALUES (151701, 1515, 1517, 1, 2, 200), (151702, 1515, 1517, 1, 3, 40), (151703, 1515, 1517, 1, 33, 20), (151704, 1515, 1517, 1, 11, -60), (151705, 1515, 1517, 1, 31, 100)")
        ' The factor 0 gives the unscaled 160, the same as without any factor.
        Assert.Equal("160", f.Ask(CommunicationDataType.ORBIS, "Bestandsdaten", "Lieferstelle", "T15", "Artikel", "1517", "FaktorAeGe", "0")...<Bestand>.Value)
        ' ABG would take the article's lagfakabg, which this s1005arm row leaves unset, so the
        ' stock is again the unscaled 160.
        Assert.Equal("160", f.Ask(CommunicationDataType.ORBIS, "Bestandsdaten", "Lieferstelle", "T15", "Artikel", "1517", "FaktorAeGe", "ABG")...<Bestand>.Value)
    End Sub

    ''' <summary>An assortment of the client for the partner: its articles and every unit of its houses.</summary>
    <Fact>
    Public Sub AssortmentWithArticlesAndUnits()
        ' Assortment 1515 holds article 1517. s9192ash ties it to house 1518, and s9193aah ties it
        ' to units 1518 and 1519, both in house 1518. Their s6601afm rows carry musesrvid 1515,
        ' the fixture's partner P15.
        AddOnFixture.Execute("DELETE FROM s9190asm WHERE asm = 1515", "DELETE FROM s9191asa WHERE asm = 1515", "DELETE FROM s9192ash WHERE asm = 1515", "DELETE FROM s9193aah WHERE asm = 1515",
                             "DELETE FROM s6600afs WHERE afs IN (1518, 1519)", "DELETE FROM s6601afm WHERE afs IN (1518, 1519)", "DELETE FROM s6602aft WHERE afs IN (1518, 1519)",
                             "INSERT INTO s9190asm (asm, mze, asmdes, datf, datt, loe, gruppe, musesmkennz) VALUES (1515, 1515, 'Sortiment T15', '2020-01-01', '2099-12-31', 0, 0, 1)",
                             "INSERT INTO s9191asa (asm, art) VALUES (1515, 1517)", "INSERT INTO s9192ash VALUES (1515, 1518, '2020-01-01', '2099-12-31')",
                             "INSERT INTO s9193aah VALUES (1515, 1518, 1518, '2020-01-01', '2099-12-31'), (1515, 1519, 1518, '2020-01-01', '2099-12-31')",
                             "INSERT INTO s6600afs (afs, mze, hau, des, anfmaw, loe, sperre, datf, datt) VALUES (1518, 1515, 1518, 'St. 5', 151801, 0, 0, '2020-01-01', '2099-12-31'), (1519, 1515, 1518, 'St. 6', 151901, 0, 0, '2020-01-01', '2099-12-31')",
                             "INSERT INTO s6601afm (afs, mze, sperre, museakt, musesrvid) VALUES (1518, 1515, 0, 2, 1515), (1519, 1515, 0, 2, 1515)",
                             "INSERT INTO s6602aft VALUES (1518, 1518, 1, '2020-01-01', '2099-12-31'), (1519, 1518, 1, '2020-01-01', '2099-12-31')")
        ' The requested name Sortiment T is only the start of the stored Sortiment T15, and the
        ' test still expects that assortment to be found.
        Dim s = f.Ask(CommunicationDataType.ORBIS, "ArtikelSortiment", "Kommunikationspartner", "P15", "Lieferstelle", "T15", "Artikelsortiment", "Sortiment T")
        Assert.Equal("1517", s...<interne_Artikelnummer>.Value)
        ' Both units' delivery numbers come back. They are sorted before comparing because the
        ' test does not check their order.
        Assert.Equal({"151801", "151901"}, s...<Nummer_Lieferadresse>.Select(Function(n) n.Value).OrderBy(Function(v) v))
        ' A name that matches no assortment gets the refusal message.
        Assert.Equal("Artikelsortiment unbekannt", f.Ask(CommunicationDataType.ORBIS, "ArtikelSortiment", "Kommunikationspartner", "P15", "Lieferstelle", "T15", "Artikelsortiment", "Nix")...<ReturnMessage>.Value)
    End Sub

    ''' <summary>A group assortment: a suggestion for a whole house (without unit) does not hide the next one for a unit of another house.</summary>
    <Fact>
    Public Sub GroupAssortmentSuggestionAfterAHouseWideOne()
        ' Group assortment 1524 (gruppe 1) has two s9195aha suggestions for article 1517. The
        ' first is for house 1599 with a NULL unit and 5. The second is for house 1524 and unit
        ' 1524 with 7.
        AddOnFixture.Execute("DELETE FROM s9190asm WHERE asm = 1524", "DELETE FROM s9195aha WHERE asm = 1524",
                             "DELETE FROM s6600afs WHERE afs = 1524", "DELETE FROM s6601afm WHERE afs = 1524", "DELETE FROM s6602aft WHERE afs = 1524",
                             "INSERT INTO s9190asm (asm, mze, asmdes, datf, datt, loe, gruppe, musesmkennz) VALUES (1524, 1515, 'Vorschlag T15', '2020-01-01', '2099-12-31', 0, 1, 1)",
                             "INSERT INTO s6600afs (afs, mze, hau, des, anfmaw, loe, sperre, datf, datt) VALUES (1524, 1515, 1524, 'St. 24', 152401, 0, 0, '2020-01-01', '2099-12-31')",
                             "INSERT INTO s6601afm (afs, mze, sperre, museakt, musesrvid) VALUES (1524, 1515, 0, 2, 1515)", "INSERT INTO s6602aft VALUES (1524, 1524, 1, '2020-01-01', '2099-12-31')",
                             "INSERT INTO s9195aha VALUES (1524, 1517, 1599, NULL, 5), (1524, 1517, 1524, 1524, 7)")
        Dim s = f.Ask(CommunicationDataType.ORBIS, "ArtikelSortiment", "Kommunikationspartner", "P15", "Lieferstelle", "T15", "Artikelsortiment", "Vorschlag T15")
        ' Only unit 1524's number 152401 is expected. The house-wide row for house 1599, which has
        ' no unit, contributes nothing and must not stop the row after it from being answered.
        Assert.Equal({"152401"}, s...<Zuordnung_Artikel>.<Nummer_Lieferadresse>.Select(Function(n) n.Value))
    End Sub

    ''' <summary>Patients with their cases, found by case number or by name, in a house given by its number.</summary>
    <Fact>
    Public Sub PatientByCaseOrName()
        ' House 1520 has the abbreviation 1520, so HausNummer 1520 can find it. The patient's
        ' namechrnorm holds the name as lower case, comma-separated and without a space.
        AddOnFixture.Execute("DELETE FROM s6610hau WHERE hau = 1520", "DELETE FROM s6770pat WHERE per = 1520", "DELETE FROM s6772ptf WHERE per = 1520",
                             "INSERT INTO s6610hau (hau, abbr, des) VALUES (1520, '1520', 'Haus 1520')", "INSERT INTO s6611ham (hau, mze) VALUES (1520, 1515) ON CONFLICT DO NOTHING",
                             "INSERT INTO s6770pat (per, name, chr, namechrnorm, birthd) VALUES (1520, 'Muster', 'Erika', 'muster,erika', '1960-08-12')",
                             "INSERT INTO s6772ptf VALUES ('F-1520', 1520, 1520, '2026-12-01', NULL, 1)")
        Dim o = CommunicationDataType.ORBIS
        ' Case F-1520 leads to patient 1520, whose first name comes back.
        Assert.Equal("Erika", f.Ask(o, "Patient", "HausNummer", "1520", "Fallnummer", "F-1520")...<PatientenVorname>.Value)
        ' The search by name is written with capitals and a space, and the test expects it to
        ' match the stored muster,erika.
        Assert.Equal("F-1520", f.Ask(o, "Patient", "HausNummer", "1520", "Patientenname", "Muster, Erika")...<Fallnummer>.Value)
        ' An unknown case number gives an answer without any Patient element rather than an error.
        Assert.Empty(f.Ask(o, "Patient", "HausNummer", "1520", "Fallnummer", "F-1521")...<Patient>)
    End Sub

    ''' <summary>With no licence rows, Barcode and Schrankdaten answer the code's refusal.</summary>
    <Fact>
    Public Sub LicenceChecksRefuse()
        ' This database holds no licence rows for these requests, so both are refused, and the
        ' test checks only a telling part of each message.
        Dim o = CommunicationDataType.ORBIS
        Assert.Contains("BARDECODE", f.Ask(o, "Barcode", "Lieferstelle", "T15", "Barcode", "]C10104006381333931")...<ReturnMessage>.Value)
        Assert.Contains("nicht zugeordnet", f.Ask(o, "Schrankdaten", "Kommunikationspartner", "P15", "Lieferstelle", "T15", "SchrankBarcode", "1")...<ReturnMessage>.Value)
    End Sub

    ''' <summary>The price engine's choice for the house HT21, whose profile sells at fixed prices: the unit's price list first,
    ''' then the article's sale price, else (a stock article) the average purchase price; gross adds the article's tax rate.</summary>
    <Fact>
    Public Sub PricesFollowTheProfilesChoice()
        ' All three articles have tax key 15. Article 1521 is in the price list assortment 1521 at
        ' 1.75, while 1522 has a sale price row of 2.5 and 2.6. Article 1523 has only an average
        ' purchase price of 0.16. Its stock status 1515 has lagstat 1.
        AddOnFixture.Execute("DELETE FROM s1000art WHERE art BETWEEN 1521 AND 1523", "DELETE FROM s1005arm WHERE art BETWEEN 1521 AND 1523",
                             "DELETE FROM s2007abw WHERE art = 1523", "DELETE FROM s1010fvk WHERE art = 1522", "DELETE FROM s9190asm WHERE asm = 1521",
                             "DELETE FROM s9191asa WHERE asm = 1521", "DELETE FROM s9193aah WHERE asm = 1521", "DELETE FROM s6600afs WHERE afs = 1521",
                             "INSERT INTO s1000art (art, artbez, tax) VALUES (1521, 'A', 15), (1522, 'B', 15), (1523, 'C', 15)",
                             "INSERT INTO s1005arm (art, mze, sta) VALUES (1521, 1515, 1515), (1522, 1515, 1515), (1523, 1515, 1515)",
                             "INSERT INTO s6140sta (sta, lagstat) VALUES (1515, 1) ON CONFLICT DO NOTHING",
                             "INSERT INTO s2007abw (art, mze, gdp) VALUES (1523, 1515, 0.16)", "INSERT INTO s1010fvk VALUES (1522, '2020-01-01', '2099-12-31', 2.5, 2.6)",
                             "INSERT INTO s9190asm (asm, mze, asmdes, datf, datt, status, prlkennz) VALUES (1521, 1515, 'Preisliste', '2020-01-01', '2099-12-31', 3, 1)",
                             "INSERT INTO s9191asa VALUES (1521, 1521, 1.75)", "INSERT INTO s9193aah VALUES (1521, 1521, 1521, '2020-01-01', '2099-12-31')",
                             "INSERT INTO s6600afs (afs, mze, hau, anfmaw, loe, sperre, datf, datt) VALUES (1521, 1515, 1521, 152101, 0, 0, '2020-01-01', '2099-12-31')",
                             "DELETE FROM s6601afm WHERE afs = 1521", "INSERT INTO s6601afm (afs, mze, sperre) VALUES (1521, 1515, 0)",
                             "DELETE FROM s6602aft WHERE afs = 1521", "INSERT INTO s6602aft VALUES (1521, 1521, 1, '2020-01-01', '2099-12-31')")
        ' This request carries several articles under Data, which Ask cannot build since it adds
        ' only ID pairs, so the request is written out here.
        Dim req = <Request><Type>GetVerrechnungspreise</Type>
                      <ID><Key>Lieferstelle</Key><Value>T15</Value></ID><ID><Key>Haus</Key><Value>HT21</Value></ID><ID><Key>Lieferadresse</Key><Value>152101</Value></ID>
                      <Data><Artikel><IntArtNr>1521</IntArtNr></Artikel><Artikel><IntArtNr>1522</IntArtNr></Artikel><Artikel><IntArtNr>1523</IntArtNr></Artikel></Data>
                  </Request>
        Dim doc As New XmlDocument()
        doc.LoadXml(req.ToString())
        ' Mirrors what Ask does for the partner: type, name T and one PartnerID T.
        Dim partner As New CommunicationDataItem() With {.type = CommunicationDataType.ORBIS, .name = "T"}
        partner.AddPartnerID("T")
        Dim a = XElement.Parse(f.AddOn.MessageReceived(doc, partner))
        ' Each article follows a different rule. Article 1521 takes its unit's price list price of
        ' 1.75, 1522 takes the sale price 2.5, and 1523 falls back to the average purchase price
        ' 0.16.
        Assert.Equal({"1.75", "2.5", "0.16"}, a...<PreisExklMwst>.Select(Function(p) p.Value))
        ' The gross price of 1522 is 2.5 × 1.19 = 2.975, using the 19 % rate the fixture stores
        ' for tax key 15.
        Assert.Equal("2.975", a...<PreisInklMwst>(1).Value)
    End Sub

    ''' <summary>At the house HT22, whose invoicing profile has TRAEGER 0, gross adds the rate of the article's own tax key 16,
    ''' not that of the key's sale variant 15.</summary>
    <Fact>
    Public Sub TaxOfAProfileWithTraegerZeroIsTheArticles()
        ' Article 1524 has tax key 16 at 7 %, whose sale variant taxvk is key 15 at 19 %. Its sale
        ' price is 2.
        AddOnFixture.Execute("DELETE FROM s1000art WHERE art = 1524", "DELETE FROM s1005arm WHERE art = 1524", "DELETE FROM s1010fvk WHERE art = 1524",
                             "INSERT INTO s1000art (art, artbez, tax) VALUES (1524, 'D', 16)", "INSERT INTO s1005arm (art, mze, sta) VALUES (1524, 1515, 1515)",
                             "INSERT INTO s1010fvk VALUES (1524, '2020-01-01', '2099-12-31', 2, 2.1)",
                             "INSERT INTO x8023tax (tax, taxvk) VALUES ('16', '15') ON CONFLICT DO NOTHING",
                             "INSERT INTO x8028tad VALUES ('16', '2020-01-01', '2099-12-31', 7) ON CONFLICT DO NOTHING")
        Dim req = <Request><Type>GetVerrechnungspreise</Type>
                      <ID><Key>Lieferstelle</Key><Value>T15</Value></ID><ID><Key>Haus</Key><Value>HT22</Value></ID>
                      <Data><Artikel><IntArtNr>1524</IntArtNr></Artikel></Data>
                  </Request>
        Dim doc As New XmlDocument()
        doc.LoadXml(req.ToString())
        Dim partner As New CommunicationDataItem() With {.type = CommunicationDataType.ORBIS, .name = "T"}
        partner.AddPartnerID("T")
        ' 2 × 1.07 = 2.14 is expected. Taking the variant's 19 % would give 2.38 instead.
        Assert.Equal("2.14", XElement.Parse(f.AddOn.MessageReceived(doc, partner))...<PreisInklMwst>.Single().Value)
    End Sub
End Class
