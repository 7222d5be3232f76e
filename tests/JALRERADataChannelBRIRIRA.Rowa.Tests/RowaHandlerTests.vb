''' <summary>
''' Drives the robot message handlers. One test goes through the service entry point of_execute; the
''' others call Handle on the fixture with a handler name, a Request element and a ByRef answer. The
''' tests then check the answer XML or the rows stored, read back with SQL. Request builds every
''' message for communication partner ROWA-19, and each test seeds or clears the rows it reads so it
''' can run again.
''' </summary>
<Collection("Service")>
Public Class RowaHandlerTests

    Private ReadOnly f As ServiceFixture

    Public Sub New(fixture As ServiceFixture)
        f = fixture
    End Sub

    ''' <summary>
    ''' Places any number of content elements after the partner ID. An embedded array adds each of
    ''' its items as a child, so a call with no content gives a bare request of the given type.
    ''' </summary>
    Private Shared Function Request(type As String, ParamArray content As Object()) As XElement
        Return <Request><Type><%= type %></Type><ID><Key>Kommunikationspartner</Key><Value>ROWA-19</Value></ID><%= content %></Request>
    End Function

    ''' <summary>Through the front door a Rowa event of an assigned format meets the licence check, which refuses without access rows.</summary>
    <Fact>
    Public Sub WithoutLicenceTheEventsAreRefused()
        Dim out As String() = Nothing, count As Integer, err As String = "", prot As String = ""
        ' The request text goes in with 4 and the partner name; the answer comes back as the first
        ' element of out.
        f.Service.of_execute(4, "ROWA-19", Request("RowaIncompleteOutputs").ToString(), out, count, err, prot)
        Dim answer = XElement.Parse(out(0))
        Assert.Equal("-1", answer.<Return>.<Status>.Value)
        ' Comparing the whole sequence also proves that there is exactly one Status element.
        Assert.Equal({"-1"}, answer.<Return>.<Status>.Select(Function(x) x.Value))
        ' Single fails if the answer has no Msg or more than one.
        Assert.Contains("nicht als Ausgang zugeordnet", answer.<Return>.<Msg>.Single().Value)
    End Sub

    ''' <summary>Input: the pack's PZN finds the article (its batch rule asks for a batch); the stored pack becomes a package line.</summary>
    <Fact>
    Public Sub InputRequestAnswersTheArticle_InputFinishedIsStored()
        Dim answer As XElement = Nothing
        ' Sends two packs with the same scancode, the first with batch CH19 and the second without
        ' one.
        Assert.Equal(1, f.Handle("n_net_Rowa_Einlagerung", Request("RowaInputRequest",
            <Pack><Scancode>-19000014</Scancode><BatchNumber>CH19</BatchNumber><ExpiryDate/><SerialNumber/></Pack>,
            <Pack><Scancode>-19000014</Scancode><BatchNumber/><ExpiryDate/><SerialNumber/></Pack>), answer))
        Assert.Equal("1", answer.<Return>.<Status>.Value)
        ' The answer keeps pack order, so the batchless second pack is the one flagged
        ' NoBatchNumber.
        Assert.Equal({"Allowed", "NoBatchNumber"}, answer.<Pack>.<Handling>.Select(Function(h) h.Value))
        Dim pack = answer.<Pack>.First()
        Assert.Equal("19001 Ibuprofen 400 3 20 1", String.Join(" ", pack.<ArticleId>.Value, pack.<ArticleName>.Value, pack.<DosageForm>.Value, pack.<Lagfak>.Value, pack.<Uni>.Value))

        ' Removes lines stored for article 19001 by earlier runs, so the query below returns only
        ' this run's line.
        ServiceFixture.Execute("DELETE FROM s8810kpo WHERE artid = '19001'")
        Assert.Equal(1, f.Handle("n_net_Rowa_EinlagerungFertig", Request("RowaInputFinished",
            <Pack><ArticleId>19001</ArticleId><Scancode>-19000014</Scancode><BatchNumber>CH19</BatchNumber><ExpiryDate/><SerialNumber/></Pack>), answer))
        Assert.Equal("1", answer.<Return>.<Status>.Value)
        Assert.Equal("19001 CH19 32", ServiceFixture.Scalar("SELECT k.art || ' ' || k.chades || ' ' || p.fmttyp FROM s8810kpo k JOIN s8800pak p ON p.paket = k.paket WHERE k.artid = '19001'"))
    End Sub

    ''' <summary>An unknown article is rejected with the reason; the robot does not store it.</summary>
    <Fact>
    Public Sub InputRequestOfAnUnknownArticleIsRejected()
        Dim answer As XElement = Nothing
        Assert.Equal(1, f.Handle("n_net_Rowa_Einlagerung", Request("RowaInputRequest",
            <Pack><Scancode>-99999995</Scancode><BatchNumber>X</BatchNumber><ExpiryDate/><SerialNumber/></Pack>), answer))
        Assert.Equal("Rejected", answer.<Pack>.<Handling>.Value)
        ' The rejection message must contain the scancode's digits without the minus sign.
        Assert.Contains("99999995", answer.<Pack>.<HandlingMsg>.Value)
    End Sub

    ''' <summary>Output: the robot's completed order becomes lines per batch of its picking document; the sent picking lists are the open ones.</summary>
    <Fact>
    Public Sub OutputRequestMessageIsStored_IncompleteOutputsListed()
        ' Seeds K19-1 with psr P19 and clears its stored lines. Also seeds package 1901 with
        ' status 20 and a line for K19-OPEN, the document the later listing must return.
        ServiceFixture.Execute("DELETE FROM s2700kko WHERE abg = 'K19-1'", "INSERT INTO s2700kko (abg, mze, hau, kdn, afs, psr) VALUES ('K19-1', 19, 5, 6, 7, 'P19')",
                               "DELETE FROM s8810kpo WHERE abg = 'K19-1'",
                               "DELETE FROM s8700pak WHERE paket = 1901", "INSERT INTO s8700pak (paket, mze, srvid, status) VALUES (1901, 19, 1901, 20)",
                               "DELETE FROM s8710kpo WHERE paket = 1901", "INSERT INTO s8710kpo VALUES (1901, 1, 'K19-OPEN', 19001)")
        Dim answer As XElement = Nothing
        Assert.Equal(1, f.Handle("n_net_Rowa_Kommissionierung", Request("RowaOutputRequestMessage",
            <OrderNumber>K19-1</OrderNumber>, <OutputProcessState>Completed</OutputProcessState>,
            <Pack><ArticleId>19001</ArticleId><BatchNumber>B1</BatchNumber><BoxNumber>1</BoxNumber></Pack>,
            <Pack><ArticleId>19001</ArticleId><BatchNumber>B1</BatchNumber><BoxNumber>1</BoxNumber></Pack>,
            <Pack><ArticleId>19001</ArticleId><BatchNumber>B2</BatchNumber><BoxNumber>1</BoxNumber></Pack>), answer))
        Assert.Equal("1", answer.<Return>.<Status>.Value)
        ' Three packs collapse by batch: the two B1 packs give 2.0000 and the single B2 pack gives
        ' 1.0000, each carrying P19 from the document.
        Assert.Equal("19001 B1 2.0000 P19; 19001 B2 1.0000 P19", ServiceFixture.Scalar("SELECT string_agg(format('%s %s %s %s', artid, chades, gmengege, psr), '; ' ORDER BY pos) FROM s8810kpo WHERE abg = 'K19-1'"))

        Assert.Equal(1, f.Handle("n_net_Rowa_KommissionierungOffen", Request("RowaIncompleteOutputs"), answer))
        ' Only K19-OPEN is listed, the document seeded in package 1901 above.
        Assert.Equal({"K19-OPEN"}, answer.<OrderNumber>.Select(Function(o) o.Value))
    End Sub
End Class
