' The proxy program 019 (out/lormeLix.exe), run from a folder of its own, against the stand-in
' stubs/AmdbSite.
Public Class LormeLixTests
    Implements IClassFixture(Of AmdbSiteHost)

    Private ReadOnly m_site As AmdbSiteHost

    Public Sub New(site As AmdbSiteHost)
        m_site = site
    End Sub

    ''' <summary>
    ''' Starts lormeLix.exe from the out folder under mono, together with the given folder, which
    ''' holds the parameter file that these tests write or check.
    ''' </summary>
    Private Shared Function Start(folder As String) As Process
        Return AmdbSiteHost.Run("mono", """" & Path.Combine(AmdbSiteHost.OutFolder, "lormeLix.exe") & """", folder)
    End Function

    Private Shared Function NewFolder() As String
        ' Each test gets its own temp folder named by a new GUID, so no two runs share a parameter
        ' file; every test deletes its folder in Finally.
        Dim folder = Path.Combine(Path.GetTempPath(), "lormelix-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    <Fact>
    Public Sub WithItsParameterFile_ProxiesToTheSite()
        Dim folder = NewFolder()
        Dim port = AmdbSiteHost.FreePort()
        ' The parameter file sets the proxy's listening port and the stub site's HTTPS address.
        File.WriteAllText(Path.Combine(folder, "lormeLixParam.xml"),
            <sqAmdProxyTest>
                <HttpProxyPort><%= port %></HttpProxyPort>
                <RemotePort><%= m_site.SitePort %></RemotePort>
                <RemoteSite>https://localhost:<%= m_site.SitePort %>/</RemoteSite>
                <DumpHeaders>False</DumpHeaders>
            </sqAmdProxyTest>.ToString())
        Dim p = Start(folder)
        Try
            AmdbSiteHost.WaitForPort(port)
            Dim first = AmdbSiteHost.ThroughProxy(port, "/")
            Assert.Contains("Arzneimitteldatenbank", first)
            ' A second request for the same page must give the same text.
            Assert.Equal(first, AmdbSiteHost.ThroughProxy(port, "/"))
            Assert.Contains("<Feld Name=""pzn"">0815</Feld>", AmdbSiteHost.ThroughProxy(port, "/suche", "pzn=0815"))
            ' The site's error status reaches the client with its page.
            Dim notFound = Assert.Throws(Of Net.WebException)(Function() AmdbSiteHost.ThroughProxy(port, "/fehlt"))
            ' ProtocolError means an HTTP answer did come through, and its status is the site's
            ' 404.
            Assert.Equal(Net.WebExceptionStatus.ProtocolError, notFound.Status)
            Assert.Equal(Net.HttpStatusCode.NotFound, CType(notFound.Response, Net.HttpWebResponse).StatusCode)
            ' Enter ends the program.
            p.StandardInput.WriteLine()
            Assert.True(p.WaitForExit(20000))
        Finally
            ' Kills the program only if Enter has not already ended it, then removes the folder
            ' with everything in it.
            If Not p.HasExited Then p.Kill()
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub AgainstAPlainSite_ChunkedAnswersAndPostBodiesPassUnchanged()
        ' A plain HTTP site: a GET is answered chunked and cacheable, a POST with the bytes it brought.
        Dim sitePort = AmdbSiteHost.FreePort()
        ' A local HttpListener plays the remote site for this test.
        Dim site As New Net.HttpListener()
        site.Prefixes.Add(String.Format("http://127.0.0.1:{0}/", sitePort))
        site.Start()
        ' Serves one request after another on a pool thread until site.Stop in Finally makes
        ' GetContext throw.
        Threading.ThreadPool.QueueUserWorkItem(
            Sub(state)
                Try
                    Do
                        Dim ctx = site.GetContext()
                        ' Every request body is read first; a GET answer replaces it with fixed
                        ' text, while a POST answer sends it back unchanged.
                        Dim body As New MemoryStream()
                        ctx.Request.InputStream.CopyTo(body)
                        If ctx.Request.HttpMethod = "GET" Then
                            ' Chunked, the GET answer has no Content-Length, and the Cache-Control
                            ' max-age lets a cache keep it for 300 seconds.
                            ctx.Response.SendChunked = True
                            ctx.Response.AddHeader("Cache-Control", "max-age=300")
                            body = New MemoryStream(Text.Encoding.ASCII.GetBytes("Hallo Welt"))
                        End If
                        body.WriteTo(ctx.Response.OutputStream)
                        ctx.Response.Close()
                    Loop
                Catch ex As Exception ' the listener was stopped
                End Try
            End Sub)
        Dim folder = NewFolder()
        Dim port = AmdbSiteHost.FreePort()
        Dim url = String.Format("http://127.0.0.1:{0}/", port)
        File.WriteAllText(Path.Combine(folder, "lormeLixParam.xml"),
            <sqAmdProxyTest>
                <HttpProxyPort><%= port %></HttpProxyPort>
                <RemotePort><%= sitePort %></RemotePort>
                <RemoteSite>http://127.0.0.1:<%= sitePort %>/</RemoteSite>
            </sqAmdProxyTest>.ToString())
        Dim p = Start(folder)
        Try
            AmdbSiteHost.WaitForPort(port)
            Using wc As New Net.WebClient()
                ' With no proxy set, the WebClient talks straight to the lormeLix port.
                wc.Proxy = Nothing
                Assert.Equal("Hallo Welt", wc.DownloadString(url))
                Assert.Equal("Hallo Welt", wc.DownloadString(url)) ' from the proxy's cache
                Dim data As Byte() = {&H61, &HFC, 0, &HFF, &HC3, &HB6}
                ' An arbitrary byte array must come back from the echoing site exactly as it was
                ' sent.
                Assert.Equal(data, wc.UploadData(url, data))
            End Using
            ' A body sent in two parts with a pause between them arrives whole.
            Using c As New Net.Sockets.TcpClient("127.0.0.1", port)
                ' part.Length serves as the byte count because ASCII gives one byte per character.
                Dim send = Sub(part As String) c.GetStream().Write(Text.Encoding.ASCII.GetBytes(part), 0, part.Length)
                send("POST / HTTP/1.0" & vbCrLf & "Content-Length: 10" & vbCrLf & vbCrLf & "Hallo")
                Threading.Thread.Sleep(1000)
                send("Welt!")
                ' ReadToEnd waits until the connection closes; the answer must end with the whole
                ' echoed body right after the header's last line feed.
                Assert.EndsWith(vbLf & "HalloWelt!", New StreamReader(c.GetStream()).ReadToEnd())
            End Using
        Finally
            If Not p.HasExited Then p.Kill()
            site.Stop()
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub WithoutTheFile_WritesTheDefaultsAndRunsOnThem()
        Dim folder = NewFolder()
        ' The new folder has no parameter file, so the program starts on its defaults.
        Dim p = Start(folder)
        Try
            Dim line As String
            ' Reads output lines until one mentions started or the output ends; if it ends, line
            ' is Nothing and the next assert fails.
            Do
                line = p.StandardOutput.ReadLine()
            Loop Until line Is Nothing OrElse line.Contains("started")
            Assert.Equal("LfAmdb HTTP(s)-ProxyServer Test started 127.0.0.1:8081", line)
            ' The program has written the parameter file with the default port 8081.
            Assert.Equal("8081", XElement.Load(Path.Combine(folder, "lormeLixParam.xml")).<HttpProxyPort>.Value)
        Finally
            If Not p.HasExited Then p.Kill()
            Directory.Delete(folder, True)
        End Try
    End Sub
End Class
