' The jobs of the Rowa plugin (014) through its HTTP port and the robot stand-in, with the
' ZENTENOR service played by a local listener (see RowaHost).
Imports System.IO

''' <summary>
''' All facts share one RowaHost through the class fixture, so stock and buffer files left by one
''' test are seen by the next. Any test that changes the listener's Answer, Status or
''' DownAfterInputRequest resets it in Finally, so that later tests get the default answers again.
''' </summary>
Public Class RowaPluginTests
    Implements IClassFixture(Of RowaHost)

    Private ReadOnly m_host As RowaHost

    Public Sub New(host As RowaHost)
        m_host = host
    End Sub

    ''' <summary>
    ''' Builds a RowaStockInfo request with one Article element per argument. With no arguments it
    ''' carries no Article, and RowaStockInfo_AllAndFilteredByArticle expects every pack back in
    ''' that case.
    ''' </summary>
    Private Function StockInfo(ParamArray articles As String()) As XElement
        Dim req = <Request><Type>RowaStockInfo</Type><VoucherNumber>V-1</VoucherNumber></Request>
        For Each a In articles
            req.Add(<Article><%= a %></Article>)
        Next
        Return m_host.Send(req)
    End Function

    <Fact>
    Public Sub RowaState_ReportsTheConnectedRobot()
        Dim r = m_host.Send(<Request><Type>RowaState</Type></Request>)
        Assert.Equal("RowaState", r.<Type>.Value)
        Assert.Equal("Ready", r.<State>.Value)
    End Sub

    <Fact>
    Public Sub RowaStockInfo_AllAndFilteredByArticle()
        Dim all = StockInfo()
        Assert.Equal("V-1", all.<VoucherNumber>.Value)
        Dim ids = all.<Pack>.<ArticleId>.Select(Function(a) a.Value).ToArray()
        ' Comparing the ids with their ordinal sort asserts the answer lists packs ordered by
        ' article id: S-1, S-1, S-2 passes, S-2, S-1 fails.
        Assert.Equal(ids.OrderBy(Function(a) a, StringComparer.Ordinal), ids)
        ' The filled stock is expected to hold exactly two S-1 packs and one S-2 pack.
        Assert.Equal(2, ids.Count(Function(a) a = "S-1"))
        Assert.Equal(1, ids.Count(Function(a) a = "S-2"))

        Dim filtered = StockInfo("S-2")
        ' Each pack is joined as "article batch", so one comparison checks both that only S-2
        ' comes back and that its batch is B1.
        Assert.Equal({"S-2 B1"}, filtered.<Pack>.Select(Function(p) p.<ArticleId>.Value & " " & p.<BatchNumber>.Value).ToArray())
    End Sub

    <Fact>
    Public Sub RowaOutputRequest_TwoPositions_OneShort_EndsIncomplete()
        ' A new order number on each run keeps WaitFor from matching an older message, since the
        ' listener keeps everything it has received.
        Dim order = "A-" & Guid.NewGuid().ToString("N")
        Dim r = m_host.Send(<Request><Type>RowaOutputRequest</Type><OrderNumber><%= order %></OrderNumber>
                                <OutputDestination>2</OutputDestination><Priority>High</Priority>
                                <Position><Article>O-1</Article><Amount>2</Amount>
                                    <Label><TemplateId>T1</TemplateId><Content><Patient>Muster</Patient></Content></Label></Position>
                                <Position><Article>O-2</Article><Amount>3</Amount></Position>
                            </Request>)
        Assert.Equal(order, r.<OrderNumber>.Value)
        ' The direct answer only queues the order; the final state arrives later as a separate
        ' RowaOutputRequestMessage posted to the listener.
        Assert.Equal("Queued", r.<OutputProcessState>.Value)

        ' The robot holds O-1 x3 and O-2 x1: it dispenses the two earliest O-1 and the one O-2.
        Dim m = m_host.Zentenor.WaitFor("RowaOutputRequestMessage", Function(b) b.<OrderNumber>.Value = order)
        Assert.NotNull(m)
        ' Amounts 2 and 3 ask for five packs, but only one O-2 is held, so three of five are
        ' dispensed and the state is Incomplete.
        Assert.Equal("Incomplete", m.Body.<OutputProcessState>.Value)
        Assert.Equal({"O-1 B1", "O-1 B1", "O-2 B1"}, m.Body.<Pack>.Select(Function(p) p.<ArticleId>.Value & " " & p.<BatchNumber>.Value).ToArray())
        ' Only the B2 pack of O-1 is left in stock, which shows that both dispensed O-1 packs came
        ' from batch B1.
        Assert.Equal({"O-1 B2"}, StockInfo("O-1").<Pack>.Select(Function(p) p.<ArticleId>.Value & " " & p.<BatchNumber>.Value).ToArray())
    End Sub

    <Fact>
    Public Sub PackInput_PostsInputRequestAndInputFinished()
        ' One pack as semicolon-separated fields. The later assertions read them as scan code I-1,
        ' batch L7 and serial SN-1, with the third field between batch and serial.
        Dim answer = m_host.PutPack("I-1;L7;2028-12-31;SN-1")
        Assert.StartsWith("STORED I-1 ", answer)

        ' The listener's default answer allows a RowaInputRequest and uses the scan code as the
        ' article id, so the stored pack and its RowaInputFinished carry ArticleId I-1.
        Dim req = m_host.Zentenor.WaitFor("RowaInputRequest", Function(b) b.<Pack>.<Scancode>.Value = "I-1")
        Assert.Equal("Rowa-Plugin", req.UserAgent)
        Assert.Equal("ROWA-1", req.Body.<ID>.<Value>.Value)
        Assert.Equal("rowa", req.Body.<User>.<login>.Value)
        Assert.Equal("L7 SN-1", req.Body.<Pack>.<BatchNumber>.Value & " " & req.Body.<Pack>.<SerialNumber>.Value)

        ' RowaInputFinished is a separate post after the pack is stored. WaitFor polls every 200
        ' ms for up to its default 20 seconds.
        Dim fin = m_host.Zentenor.WaitFor("RowaInputFinished", Function(b) b.<Pack>.<ArticleId>.Value = "I-1")
        Assert.NotNull(fin)
        Assert.Equal("I-1 L7 SN-1", fin.Body.<Pack>.<Scancode>.Value & " " & fin.Body.<Pack>.<BatchNumber>.Value & " " & fin.Body.<Pack>.<SerialNumber>.Value)
    End Sub

    <Fact>
    Public Sub PackInput_RejectedByZentenor_IsNotStored()
        ' Any type other than RowaInputRequest gets Nothing and so the default answer; only the
        ' input request is refused. The asserted answer shows Handling nobatchnumber coming back
        ' as RejectedNoBatchNumber, with the handling message passed through.
        m_host.Zentenor.Answer = Function(b) If(b.<Type>.Value <> "RowaInputRequest", Nothing,
            <Response><Return><Status>1</Status><Msg/></Return><Pack><Handling>nobatchnumber</Handling><HandlingMsg>Charge fehlt</HandlingMsg></Pack></Response>.ToString())
        Try
            Assert.Equal("REJECTED RejectedNoBatchNumber Charge fehlt", m_host.PutPack("R-1;;;"))
        Finally
            ' The reset sits in Finally, so a failed assertion cannot leave later tests refused.
            m_host.Zentenor.Answer = Nothing
        End Try
        ' Only a one-second wait: the assertion expects no message, so the default 20 seconds
        ' would only slow the test.
        Assert.Null(m_host.Zentenor.WaitFor("RowaInputFinished", Function(b) b.<Pack>.<ArticleId>.Value = "R-1", 1))
        Assert.Empty(StockInfo("R-1").<Pack>)
    End Sub

    <Fact>
    Public Sub PackInput_RefusedByTheDataChannel_IsRejected()
        ' The data channel's refusal (here: unknown user) has no Pack: the robot gets the refusal, not an error.
        ' So does an answer without Pack (U-2) or not XML at all (U-3); the request is finished, U-4 is stored.
        m_host.Zentenor.Answer = Function(b)
                                     ' Only input requests are answered specially; Nothing lets
                                     ' everything else take the default answer.
                                     If b.<Type>.Value <> "RowaInputRequest" Then Return Nothing
                                     Select Case b.<Pack>.<Scancode>.Value
                                         ' U-1 gets a Return with a bare number and no Pack, U-2
                                         ' gets Status 1 without Pack, and U-3 gets text that is
                                         ' not XML.
                                         Case "U-1" : Return <Response><Return>-3</Return><ReturnMessage>Login ungueltig</ReturnMessage></Response>.ToString()
                                         Case "U-2" : Return <Response><Return><Status>1</Status><Msg/></Return></Response>.ToString()
                                         Case "U-3" : Return "OK"
                                     End Select
                                     ' Any other scan code, such as U-4, falls through to the
                                     ' default allowed answer.
                                     Return Nothing
                                 End Function
        Try
            Assert.StartsWith("REJECTED Rejected", m_host.PutPack("U-1;L1;2028-01-31;"))
            ' Three packs in one call, joined with "|". The answer has one result per pack, joined
            ' by " | ", in the order the packs were given.
            Dim answers = m_host.PutPack("U-2;L1;2028-01-31;|U-3;L1;2028-01-31;|U-4;L1;2028-01-31;").Split({" | "}, StringSplitOptions.None)
            ' Only the first two words are compared, so "STORED U-4 ..." becomes "STORED U-4" and
            ' the text after it may vary.
            Assert.Equal({"REJECTED Rejected", "REJECTED Rejected", "STORED U-4"}, answers.Select(Function(a) String.Join(" ", a.Split(" "c).Take(2))).ToArray())
        Finally
            m_host.Zentenor.Answer = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub PackInput_TwoPacks_RefusedAfterAllowed_IsRejected()
        ' One input request with two packs: the second, refused, doesn't keep the first one's handling.
        m_host.Zentenor.Answer = Function(b) If(b.<Type>.Value <> "RowaInputRequest" OrElse b.<Pack>.<Scancode>.Value <> "M-2", Nothing,
            <Response><Return>-3</Return><ReturnMessage>Login ungueltig</ReturnMessage></Response>.ToString())
        ' Declared outside the Try, so the assertions after Finally can read it.
        Dim answers As String()
        Try
            answers = m_host.PutPack("M-1;L1;2028-01-31;|M-2;L1;2028-01-31;").Split({" | "}, StringSplitOptions.None)
        Finally
            m_host.Zentenor.Answer = Nothing
        End Try
        Assert.Equal(2, answers.Length)
        Assert.StartsWith("STORED M-1 ", answers(0))
        Assert.StartsWith("REJECTED Rejected", answers(1))
        ' The refused second pack must not be in stock, even though the first pack of the same
        ' request was allowed and stored.
        Assert.Empty(StockInfo("M-2").<Pack>)
    End Sub

    <Fact>
    Public Sub PackInput_WithNothingListening_InputFinishedIsBufferedAndResent()
        ' The listener answers the input request and then closes its port, so the following
        ' RowaInputFinished finds nothing listening.
        m_host.Zentenor.DownAfterInputRequest = True
        Try
            ' The pack is still stored, because the input request itself was allowed before the
            ' port closed.
            Assert.StartsWith("STORED B-1 ", m_host.PutPack("B-1;L1;2028-01-31;SN-9"))
            ' Single fails if there is not exactly one such buffer file, so other tests must
            ' delete the buffer files they leave.
            Dim file = Directory.GetFiles(m_host.BufferDir, "*_RowaInputFinished.rowa").Single()
            Assert.Equal("B-1", XElement.Load(file).<Pack>.<ArticleId>.Value)

            ' Reopening the port lets the plugin's resend pass deliver the buffered file.
            m_host.Zentenor.Up()
            ' The file disappearing within 40 seconds is taken as the sign that it was resent and
            ' accepted.
            Assert.True(RowaHost.WaitUntil(Function() Not IO.File.Exists(file), 40), "buffer file not resent")
            ' The message has already arrived once the file is gone, so one second is enough.
            Assert.NotNull(m_host.Zentenor.WaitFor("RowaInputFinished", Function(b) b.<Pack>.<ArticleId>.Value = "B-1", 1))
        Finally
            ' Cleared here as well, because the listener clears it only after it has answered a
            ' RowaInputRequest.
            m_host.Zentenor.DownAfterInputRequest = False
            m_host.Zentenor.Up()
        End Try
    End Sub

    <Fact>
    Public Sub PackInput_TwoPacksNotTaken_AreBufferedInTwoFiles()
        ' Both RowaInputFinished are refused within the same second: each pack keeps its own buffer file.
        m_host.Zentenor.Answer = Function(b) If(b.<Type>.Value <> "RowaInputFinished" OrElse Not b.<Pack>.<ArticleId>.Value.StartsWith("D-"), Nothing,
            <Response><Return>-3</Return><ReturnMessage>Login ungueltig</ReturnMessage></Response>.ToString())
        ' Starts empty, so the cleanup loop in Finally works even if PutPack throws.
        Dim files As String() = {}
        Try
            m_host.PutPack("D-1;L1;2028-01-31;|D-2;L1;2028-01-31;")
            files = Directory.GetFiles(m_host.BufferDir, "*_RowaInputFinished.rowa")
            ' The article ids are sorted, so the check does not depend on the order GetFiles
            ' returns. Two ids mean two separate files, not one overwritten.
            Assert.Equal({"D-1", "D-2"}, files.Select(Function(f) XElement.Load(f).<Pack>.<ArticleId>.Value).OrderBy(Function(a) a).ToArray())
        Finally
            m_host.Zentenor.Answer = Nothing
            ' Removes both files so that the single-file check of the buffering test does not see
            ' them.
            For Each f In files
                File.Delete(f)
            Next
        End Try
    End Sub

    <Fact>
    Public Sub BufferedMessages_RenamedOnStatus2_KeptWithoutReturn()
        ' Answers by OrderNumber: RENAME-1 gets Status 2, and KEEP-1 gets a Response with no
        ' Return element at all.
        m_host.Zentenor.Answer = Function(b)
                                     Select Case b.<OrderNumber>.Value
                                         Case "RENAME-1" : Return <Response><Return><Status>2</Status><Msg/></Return></Response>.ToString()
                                         Case "KEEP-1" : Return <Response><Data/></Response>.ToString()
                                     End Select
                                     ' Other order numbers get the default Status 1 answer.
                                     Return Nothing
                                 End Function
        ' KEEP first: any resend pass that sees the RENAME file sees both.
        Dim keep = Buffer("20260101_000002_RowaOutputRequestMessage.rowa", "KEEP-1")
        Dim rename = Buffer("20260101_000001_RowaOutputRequestMessage.rowa", "RENAME-1")
        Try
            ' Status 2 is expected to rename the file by appending "_sended" rather than delete
            ' it.
            Assert.True(RowaHost.WaitUntil(Function() File.Exists(rename & "_sended"), 40), "Status 2 did not rename the file")
            Assert.False(File.Exists(rename))
            Assert.NotNull(m_host.Zentenor.WaitFor("RowaOutputRequestMessage", Function(b) b.<OrderNumber>.Value = "KEEP-1", 5))
            ' A resend that is answered without a Return must leave its file in place.
            Assert.True(File.Exists(keep), "a file answered without Return was deleted")
        Finally
            m_host.Zentenor.Answer = Nothing
            File.Delete(keep)
        End Try
    End Sub

    <Fact>
    Public Sub BufferedMessages_AnswerNotXml_IsKept_TheOthersAreSent()
        ' TEXT-1 is answered with text that is not XML; every other message gets the default
        ' Status 1 answer.
        m_host.Zentenor.Answer = Function(b) If(b.<OrderNumber>.Value = "TEXT-1", "OK", Nothing)
        Dim text = Buffer("20260101_000003_RowaOutputRequestMessage.rowa", "TEXT-1")
        Dim other = Buffer("20260101_000004_RowaOutputRequestMessage.rowa", "OTHER-1")
        Try
            ' The other file disappears only if the pass goes on past the unparsable answer to
            ' TEXT-1.
            Assert.True(RowaHost.WaitUntil(Function() Not File.Exists(other), 40), "the other file was not resent")
            Assert.NotNull(m_host.Zentenor.WaitFor("RowaOutputRequestMessage", Function(b) b.<OrderNumber>.Value = "TEXT-1", 5))
            Assert.True(File.Exists(text), "a file answered with plain text was deleted")
            ' The plugin must still answer after meeting the unparsable answer.
            Assert.Equal("Ready", m_host.Send(<Request><Type>RowaState</Type></Request>).<State>.Value)
        Finally
            m_host.Zentenor.Answer = Nothing
            File.Delete(text)
        End Try
    End Sub

    <Fact>
    Public Sub BufferedMessages_SecondOfAPassRefusedWithError500_IsKept()
        ' The first resend of the pass is taken, the second answered with an error status: that one stays.
        Dim answered = 0
        ' The Status callback runs on the listener's thread, hence the Interlocked counter, which
        ' counts only PAIR- messages. The first gets 200 and the second 500; a third resend would
        ' count 3 and get 200 again. The body is still the default Status 1 answer.
        m_host.Zentenor.Status = Function(b) If(b.<OrderNumber>.Value.StartsWith("PAIR-") AndAlso Threading.Interlocked.Increment(answered) = 2, 500, 200)
        Dim files = {Buffer("20260101_000005_RowaOutputRequestMessage.rowa", "PAIR-1"), Buffer("20260101_000006_RowaOutputRequestMessage.rowa", "PAIR-2")}
        Try
            ' Waits until both files have been answered and at least one of them is gone.
            Assert.True(RowaHost.WaitUntil(Function() answered >= 2 AndAlso Not files.All(AddressOf File.Exists), 40), "the files were not resent")
            ' The extra second lets the pass finish handling the second file before the files are
            ' counted.
            Threading.Thread.Sleep(1000)
            ' Exactly one file remains; which of the two depends on the order in which the pass
            ' sent them.
            Assert.Equal(1, files.Count(AddressOf File.Exists))
        Finally
            m_host.Zentenor.Status = Nothing
            For Each f In files
                File.Delete(f)
            Next
        End Try
    End Sub

    ''' <summary>
    ''' Writes a minimal RowaOutputRequestMessage under a .tmp name and then moves it to its final
    ''' name. This way the .rowa name appears only once the content is complete. The names follow
    ''' the pattern number_number_Type.rowa, like the buffer files the plugin writes.
    ''' </summary>
    Private Function Buffer(name As String, order As String) As String
        Dim target = Path.Combine(m_host.BufferDir, name)
        File.WriteAllText(target & ".tmp", <Request><Type>RowaOutputRequestMessage</Type><OrderNumber><%= order %></OrderNumber></Request>.ToString())
        File.Move(target & ".tmp", target)
        Return target
    End Function

    <Fact>
    Public Sub StopClosesThePorts_StartOpensThemAgain()
        m_host.m_pm.Stop()
        ' Connecting to the stopped plugin port must throw. The Call statement is there because a
        ' New expression cannot stand alone as a statement.
        Assert.Throws(Of Net.Sockets.SocketException)(Sub() Call New Net.Sockets.TcpClient("127.0.0.1", m_host.PluginPort).Close())
        m_host.m_pm.Run()
        ' Both the plugin port and the robot port must accept connections before stock is filled
        ' and the state is asked for.
        RowaHost.WaitForPort(m_host.PluginPort)
        RowaHost.WaitForPort(m_host.RobotPort)
        ' Refills the stock after the restart, so that later tests on stock see the expected
        ' packs.
        m_host.FillStock()
        Assert.Equal("Ready", m_host.Send(<Request><Type>RowaState</Type></Request>).<State>.Value)
    End Sub

    <Fact>
    Public Sub InvalidXml_IsAnsweredWithError()
        Using wc As New Net.WebClient()
            ' A body that is not XML must still get an XML answer, with Result Error and ErrorCode
            ' -1.
            Dim answer = XElement.Parse(wc.UploadString("http://127.0.0.1:" & m_host.PluginPort & "/", "no xml"))
            Assert.Equal("Error", answer.<Result>.Value)
            Assert.Equal("-1", answer.<ErrorCode>.Value)
        End Using
    End Sub
End Class
