' Test fixture: starts the stand-in stubs/SecurPharmServer (from out/, on a free port, with the test
' certificates of out/SecurPharmServer that stubs/SecurPharmServer/make-certs.sh makes) and
' sqServiceTest.exe (or sqService.exe under mono-service) with the SecurPharm plugin from a copy of
' out/ in a temp folder, its API and the plugin on free ports and the plugin pointed at the stand-in
' by settings.xml, then talks to the plugin's HTTP port.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' Each instance starts two processes and uses its own temp folder; Dispose kills both processes
''' and deletes the folder. The port fields are initialized before the constructor body runs, so the
''' body can already write them into settings.xml and the config.
''' </summary>
Public Class PluginHost
    Implements IDisposable

    ''' <summary>The pharmacy certificate the stand-in holds and its one-time password (make-certs.sh).</summary>
    Public Const CertificateId As String = "apotheke-test"
    Public Const CertificateTan As String = "246810"

    Public ReadOnly PluginPort As Integer = FreePort()
    Public ReadOnly ServerPort As Integer = FreePort()
    Public ReadOnly ApiPort As Integer = FreePort()
    Public ReadOnly CertFolder As String
    ''' <summary>
    ''' The GUID gives each host its own folder, so two hosts never share copied files.
    ''' </summary>
    Private ReadOnly m_folder As String = Path.Combine(Path.GetTempPath(), "securpharm-" & Guid.NewGuid().ToString("N"))

    Private ReadOnly m_server As Process
    Private ReadOnly m_service As Process

    Public Sub New()
        ' With no data source, the copy gets no database files, no mwi.ini, no certificate and no
        ' extra settings entries.
        Me.New(Nothing)
    End Sub

    ''' <summary>With an ODBC data source: the copy also gets mwi.ini on it, out/'s folders (dw, ...) and the certificate file.</summary>
    Protected Sub New(dsn As String, Optional exe As String = "sqServiceTest.exe")
        ' The check runs only under Mono, which is detected by the Mono.Runtime type; on other
        ' runtimes it is skipped.
        If Environment.GetEnvironmentVariable("MONO_IOMAP") Is Nothing AndAlso Type.GetType("Mono.Runtime") IsNot Nothing Then
            Throw New InvalidOperationException("Run the tests with MONO_IOMAP=all set.")
        End If
        Dim outDir = FindOut(AppDomain.CurrentDomain.BaseDirectory)
        CertFolder = Path.Combine(outDir, "SecurPharmServer")
        ' The certificates are made only once, when the user's .p12 is missing. WaitForExit is
        ' needed because the server needs those files when it starts.
        If Not File.Exists(Path.Combine(CertFolder, "users", CertificateId & ".p12")) Then
            Run("bash", String.Format("""{0}"" ""{1}""", Path.Combine(outDir, "..", "stubs", "SecurPharmServer", "make-certs.sh"), CertFolder), outDir).WaitForExit()
        End If
        ' The server runs in outDir, so its relative paths under SecurPharmServer resolve there.
        m_server = Run("mono", String.Format("SecurPharmServer.exe {0} SecurPharmServer/server.pfx localhost SecurPharmServer/users SecurPharmServer/packs.txt", ServerPort), outDir)

        Directory.CreateDirectory(m_folder)
        Directory.CreateDirectory(Path.Combine(m_folder, "ZENTENOR"))
        For Each f In Directory.GetFiles(outDir, "*.dll").Concat(Directory.GetFiles(Path.Combine(outDir, "ZENTENOR"), "*.dll")).Concat({Path.Combine(outDir, exe)})
            ' Substring keeps the path relative to outDir, so a DLL in the subfolder lands in the
            ' same subfolder of the copy, which is created just before.
            File.Copy(f, Path.Combine(m_folder, f.Substring(outDir.Length + 1)))
        Next
        If dsn IsNot Nothing Then
            ' Every file below a subfolder of outDir is copied with its relative path. Overwrite
            ' is True because the DLLs of the subfolder were already copied.
            For Each f In Directory.GetFiles(outDir, "*", SearchOption.AllDirectories).Where(Function(x) Path.GetDirectoryName(x) <> outDir)
                Directory.CreateDirectory(Path.GetDirectoryName(m_folder & f.Substring(outDir.Length)))
                File.Copy(f, m_folder & f.Substring(outDir.Length), True)
            Next
            ' Replaces every "DSN=" value up to the next semicolon, so "DSN=a;UID=b" becomes
            ' "DSN=" plus dsn followed by ";UID=b".
            File.WriteAllText(Path.Combine(m_folder, "mwi.ini"), Text.RegularExpressions.Regex.Replace(File.ReadAllText(Path.Combine(outDir, "mwi.ini")), "DSN=[^;]*", "DSN=" & dsn))
            Directory.CreateDirectory(Path.Combine(m_folder, "Certificate"))
            File.Copy(Path.Combine(CertFolder, "users", CertificateId & ".p12"), Path.Combine(m_folder, "Certificate", CertificateId & ".p12"), True)
        End If
        ' Every "localhost:port/" in the config is pointed at ApiPort, so that Api() reaches the
        ' service's API.
        File.WriteAllText(Path.Combine(m_folder, exe & ".config"),
                          Text.RegularExpressions.Regex.Replace(File.ReadAllText(Path.Combine(outDir, exe & ".config")), "localhost:\d+/", "localhost:" & ApiPort & "/"))
        ' Registers exactly one plugin class and points both server URLs at the same server. When
        ' dsn is Nothing, the embedded expression adds no entries.
        File.WriteAllText(Path.Combine(m_folder, "settings.xml"),
            <?xml version="1.0"?>
            <SqSettings>
                <Categories>
                    <Category Name="Plugins">
                        <Entries>
                            <Entry Name="PluginCount"><Value>1</Value></Entry>
                            <Entry Name="Plugin1"><Value>SecurPharmPlugin.dll</Value></Entry>
                            <Entry Name="Plugin1ClassCount"><Value>1</Value></Entry>
                            <Entry Name="Plugin1:Class1"><Value>SecurPharmPlugin.SecurPharmPlugin</Value></Entry>
                        </Entries>
                    </Category>
                    <Category Name="SecurPharm-Plugin">
                        <Entries>
                            <Entry Name="Port"><Value><%= PluginPort %></Value></Entry>
                            <Entry Name="UrlAuthentication"><Value><%= ServerUrl %></Value></Entry>
                            <Entry Name="UrlPharmacy"><Value><%= ServerUrl %></Value></Entry>
                            <%= If(dsn Is Nothing, Nothing, {<Entry Name="Kommunikationspartner"><Value>SecurPharm</Value></Entry>, <Entry Name="NotificationWaitingTime"><Value>2</Value></Entry>}) %>
                        </Entries>
                    </Category>
                </Categories>
            </SqSettings>.ToString())

        ' sqService.exe runs under mono-service with a lock file in the copy; any other exe runs
        ' directly under mono.
        m_service = If(exe = "sqService.exe", Run("mono-service", "--no-daemon -l:svc.lock sqService.exe", m_folder), Run("mono", exe, m_folder))
        WaitForPort(PluginPort)
        WaitForPort(ServerPort)
    End Sub

    Public ReadOnly Property ServerUrl As String
        Get
            Return "https://localhost:" & ServerPort
        End Get
    End Property

    ''' <summary>
    ''' Binding to port 0 makes the OS pick a free port. It is read and released, so the child
    ''' process can bind it later.
    ''' </summary>
    Private Shared Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return port
    End Function

    ''' <summary>
    ''' Walks up from dir through each parent until it finds an out folder holding
    ''' SecurPharmServer.exe, and throws once the root has been passed.
    ''' </summary>
    Private Shared Function FindOut(dir As String) As String
        Dim d = New DirectoryInfo(dir)
        While d IsNot Nothing
            Dim candidate = Path.Combine(d.FullName, "out")
            If File.Exists(Path.Combine(candidate, "SecurPharmServer.exe")) Then Return candidate
            d = d.Parent
        End While
        Throw New DirectoryNotFoundException("out/SecurPharmServer.exe not found above " & dir)
    End Function

    Private Shared Function Run(file As String, args As String, dir As String) As Process
        ' Both output streams are redirected and read asynchronously, so a child that writes a lot
        ' never blocks on a full pipe.
        Dim psi As New ProcessStartInfo(file, args) With {.WorkingDirectory = dir, .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        ' Every child process gets MONO_IOMAP, the same setting the constructor demands of the
        ' test run.
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim p = Process.Start(psi)
        p.BeginOutputReadLine()
        p.BeginErrorReadLine()
        Return p
    End Function

    ''' <summary>GETs a command of sqServiceTest's API (start, stop, status).</summary>
    Public Function Api(command As String) As String
        Using wc As New WebClient()
            Return wc.DownloadString("http://localhost:" & ApiPort & "/" & command)
        End Using
    End Function

    Public Shared Function Listening(port As Integer) As Boolean
        Try
            ' Connecting and closing at once is enough: the result only says whether something
            ' accepts connections.
            Using c As New TcpClient("127.0.0.1", port)
                Return True
            End Using
        Catch ex As SocketException
            Return False
        End Try
    End Function

    Public Shared Sub WaitForPort(port As Integer)
        ' Up to 100 tries, 200 ms apart, so about 20 seconds plus connect time before the
        ' TimeoutException.
        For i = 1 To 100
            Try
                Using c As New TcpClient("127.0.0.1", port)
                    Return
                End Using
            Catch ex As Exception
                Thread.Sleep(200)
            End Try
        Next
        Throw New TimeoutException("port " & port & " does not answer")
    End Sub

    ''' <summary>Sends one request body to the plugin's port and returns the answer's text.</summary>
    Public Function SendText(body As String) As String
        Using wc As New WebClient()
            ' UTF-8 both for sending and for decoding the answer, so non-ASCII text in bodies and
            ' answers survives.
            wc.Encoding = Text.Encoding.UTF8
            wc.Headers(HttpRequestHeader.ContentType) = "text/xml"
            Return wc.UploadString("http://127.0.0.1:" & PluginPort & "/", body)
        End Using
    End Function

    Public Function Send(request As XElement) As XElement
        ' Throws if the plugin answers with something that is not XML.
        Return XElement.Parse(SendText(request.ToString()))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Exceptions are swallowed, so a process that has already exited, or cannot be killed,
        ' does not stop the rest of the cleanup.
        For Each p In {m_service, m_server}
            Try
                If Not p.HasExited Then p.Kill()
            Catch ex As Exception
            End Try
        Next
        Try
            Directory.Delete(m_folder, True)
        Catch ex As Exception
        End Try
    End Sub
End Class
