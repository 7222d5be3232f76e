' Test fixtures: AmdbSiteHost starts the stand-in stubs/AmdbSite (with the trusted localhost
' certificate) from out/ on a free port; StandIns adds stubs/SsoServer (its own certificate, trusted
' only by the thumbprint the settings name). The helpers run the programs of out/.
Imports System.Net
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports System.Threading

''' <summary>
''' Each instance starts its own AmdbSite process under mono on a fresh port, and StandIns adds
''' SsoServer on top.
''' </summary>
Public Class AmdbSiteHost
    Implements IDisposable

    Public ReadOnly SitePort As Integer = FreePort()
    Private ReadOnly m_processes As New List(Of Process)

    Public Sub New()
        ' Under Mono without MONO_IOMAP, the constructor throws before starting anything. Run sets
        ' MONO_IOMAP only for the child processes, so the test process needs it too.
        If Environment.GetEnvironmentVariable("MONO_IOMAP") Is Nothing AndAlso Type.GetType("Mono.Runtime") IsNot Nothing Then
            Throw New InvalidOperationException("Run the tests with MONO_IOMAP=all set.")
        End If
        ' The localhost certificate is made only while out/localhost.pfx is missing, by the
        ' Msv3Server script, and later runs reuse it.
        If Not File.Exists(Path.Combine(OutFolder, "localhost.pfx")) Then
            Run("bash", String.Format("""{0}"" ""{1}""", Path.Combine(OutFolder, "..", "stubs", "Msv3Server", "make-cert.sh"), OutFolder), OutFolder).WaitForExit()
        End If
        StartStandIn(String.Format("AmdbSite.exe {0} localhost.pfx localhost", SitePort), SitePort)
    End Sub

    Protected Sub StartStandIn(args As String, port As Integer)
        Dim p = Run("mono", args, OutFolder)
        p.BeginOutputReadLine()
        p.BeginErrorReadLine()
        m_processes.Add(p)
        WaitForPort(port)
    End Sub

    Public Shared ReadOnly Property OutFolder As String
        Get
            ' The loop climbs from the test binary's folder until a folder holds Enterprise.sln,
            ' and out/ lies beside that file. If no such folder exists above, dir becomes Nothing
            ' and the loop throws NullReferenceException.
            Dim dir = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do Until File.Exists(Path.Combine(dir.FullName, "Enterprise.sln"))
                dir = dir.Parent
            Loop
            Return Path.Combine(dir.FullName, "out")
        End Get
    End Property

    Public Shared Function FreePort() As Integer
        ' Binding port 0 lets the OS pick a free loopback port. The listener stops at once so that
        ' the caller can bind the port, but the port is known to be free only at that moment.
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return port
    End Function

    ''' <summary>Starts a program with MONO_IOMAP set; its standard input stays open until it is killed.</summary>
    Public Shared Function Run(fileName As String, args As String, dir As String) As Process
        ' UseShellExecute must be False for the redirections and for EnvironmentVariables to take
        ' effect. Standard input is redirected but never written or closed.
        Dim psi As New ProcessStartInfo(fileName, args) With {.WorkingDirectory = dir, .UseShellExecute = False,
            .RedirectStandardOutput = True, .RedirectStandardError = True, .RedirectStandardInput = True}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Return Process.Start(psi)
    End Function

    ''' <summary>
    ''' WaitForPort tries a TCP connect up to 100 times and pauses 200 ms after each refused try,
    ''' which is about 20 s of pauses before it throws. The first connect that succeeds returns at
    ''' once.
    ''' </summary>
    Public Shared Sub WaitForPort(port As Integer)
        For i = 1 To 100
            Try
                Using c As New TcpClient("127.0.0.1", port)
                    Return
                End Using
            Catch ex As SocketException
                Thread.Sleep(200)
            End Try
        Next
        Throw New TimeoutException("port " & port & " does not answer")
    End Sub

    ''' <summary>GETs a page, or POSTs a form, through a proxy port as a browser would ask it.</summary>
    Public Shared Function ThroughProxy(proxyPort As Integer, pathAndQuery As String, Optional form As String = Nothing) As String
        Using wc As New WebClient()
            wc.Proxy = Nothing
            Dim url = String.Format("http://127.0.0.1:{0}{1}", proxyPort, pathAndQuery)
            ' Without a form the request is a GET; with one it is a POST, sent form-encoded.
            If form Is Nothing Then Return wc.DownloadString(url)
            wc.Headers(HttpRequestHeader.ContentType) = "application/x-www-form-urlencoded"
            Return wc.UploadString(url, form)
        End Using
    End Function

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        For Each p In m_processes
            Try
                If Not p.HasExited Then p.Kill()
            Catch ex As Exception
            End Try
        Next
    End Sub
End Class

Public Class StandIns
    Inherits AmdbSiteHost

    ''' <summary>
    ''' These values go to SsoServer on its command line and are sent by the tests, so the sign-on
    ''' checks pass. A test gets the error answer by sending another password.
    ''' </summary>
    Public Const CompanyIdHash As String = "C0FFEE42"
    Public Const CompanyPwd As String = "geheim"
    Public ReadOnly SsoPort As Integer = FreePort()
    ''' <summary>The SSO certificate's thumbprint written as the code writes one: lower case, in pairs.</summary>
    Public ReadOnly SsoThumbprint As String

    ''' <summary>
    ''' The lock is shared, so fixtures built at the same time do not run make-cert.sh and read
    ''' sso-localhost.pfx together.
    ''' </summary>
    Private Shared ReadOnly CertLock As New Object

    Public Sub New()
        Dim hash As String
        SyncLock CertLock
            ' Unlike the AmdbSite certificate, this script runs on every construction; the pfx is
            ' then loaded with the password localhost.
            Run("bash", String.Format("""{0}"" ""{1}""", Path.Combine(OutFolder, "..", "stubs", "SsoServer", "make-cert.sh"), OutFolder), OutFolder).WaitForExit()
            hash = New X509Certificate2(Path.Combine(OutFolder, "sso-localhost.pfx"), "localhost").Thumbprint.ToLower()
        End SyncLock
        ' For example, a thumbprint starting "AB12CD" becomes "ab 12 cd": lower case, with
        ' hash.Length \ 2 pairs joined by single spaces.
        SsoThumbprint = String.Join(" ", Enumerable.Range(0, hash.Length \ 2).Select(Function(i) hash.Substring(2 * i, 2)))
        ' The arguments follow the order that SsoServer's Main reads: port, pfx, pfx password,
        ' company id hash, company password.
        StartStandIn(String.Format("SsoServer.exe {0} sso-localhost.pfx localhost {1} {2}", SsoPort, CompanyIdHash, CompanyPwd), SsoPort)
    End Sub

    Public ReadOnly Property SsoUrl As String
        Get
            ' This is the same address SsoServer prints at start; it reaches the plugin through
            ' settings.xml and SqAmdbSignOn through ServiceUrl.
            Return String.Format("https://localhost:{0}/SingleSignOn/SingleSignOnService.svc", SsoPort)
        End Get
    End Property
End Class
