' Test fixture: starts the stand-ins stubs/Msv3Server and stubs/SolraroServer (from out/, on the
' ports that the shipped WholeSaleConfig.xml and SOLRARO.INI name) and the wholesale plugin through
' PluginManager with a settings.xml in the test folder, then talks to the plugin's HTTP port.
Imports System.IO
Imports System.Net
Imports System.Threading
Imports JALRERA.Service.Core

''' <summary>
''' Started once per test class as its fixture: the constructor brings up both stub servers and the
''' plugin and returns only when all three ports accept connections, and Dispose shuts them down
''' again.
''' </summary>
Public Class PluginHost
    Implements IDisposable

    Public Const PluginPort As Integer = 21020
    Public Const Msv3Port As Integer = 21001
    Public Const SolraroPort As Integer = 21002

    Private ReadOnly m_processes As New List(Of Process)
    Private ReadOnly m_pm As PluginManager

    Public Sub New()
        ' The plugin builds its file names with "\"; without MONO_IOMAP it would miss its config
        ' files and fall back to the wholesalers' real addresses.
        If Environment.GetEnvironmentVariable("MONO_IOMAP") Is Nothing AndAlso Type.GetType("Mono.Runtime") IsNot Nothing Then
            Throw New InvalidOperationException("Run the tests with MONO_IOMAP=all set.")
        End If
        Dim baseDir = AppDomain.CurrentDomain.BaseDirectory
        Dim outDir = FindOut(baseDir)
        ' localhost.pfx is made once in out by make-cert.sh and reused on later runs; the wait
        ' makes sure it exists before the stubs are started, since both take it as an argument.
        If Not File.Exists(Path.Combine(outDir, "localhost.pfx")) Then
            Run("bash", String.Format("""{0}"" ""{1}""", Path.Combine(outDir, "..", "stubs", "Msv3Server", "make-cert.sh"), outDir), outDir).WaitForExit()
        End If
        m_processes.Add(Run("mono", String.Format("Msv3Server.exe {0} localhost.pfx localhost apotheke1 test1", Msv3Port), outDir))
        m_processes.Add(Run("mono", String.Format("SolraroServer.exe {0} localhost.pfx localhost 1234567 test2", SolraroPort), outDir))

        ' settings.xml is written into the test's base folder before the PluginManager is created;
        ' it lists one plugin class and the port it listens on.
        File.WriteAllText(Path.Combine(baseDir, "settings.xml"),
            <?xml version="1.0"?>
            <SqSettings>
                <Categories>
                    <Category Name="Plugins">
                        <Entries>
                            <Entry Name="PluginCount"><Value>1</Value></Entry>
                            <Entry Name="Plugin1"><Value>WholesalePlugin.dll</Value></Entry>
                            <Entry Name="Plugin1ClassCount"><Value>1</Value></Entry>
                            <Entry Name="Plugin1:Class1"><Value>WholesalePlugin.WholesalePlugin</Value></Entry>
                        </Entries>
                    </Category>
                    <Category Name="sqWholesale-Plugin">
                        <Entries>
                            <Entry Name="Port"><Value><%= PluginPort %></Value></Entry>
                        </Entries>
                    </Category>
                </Categories>
            </SqSettings>.ToString())

        m_pm = New PluginManager()
        ' Init, LoadPlugins, InitPlugins and Run are called in this order, and the plugin's port
        ' is waited for only after Run.
        m_pm.Init()
        m_pm.LoadPlugins()
        m_pm.InitPlugins()
        m_pm.Run()
        WaitForPort(PluginPort)
        WaitForPort(Msv3Port)
        WaitForPort(SolraroPort)
    End Sub

    ''' <summary>
    ''' Walks up from the given folder one parent at a time, looking in each for an out folder that
    ''' holds Msv3Server.exe; from a/b/bin it tries a/b/bin/out, then a/b/out, then a/out, and it
    ''' throws once the root is passed.
    ''' </summary>
    Private Shared Function FindOut(dir As String) As String
        Dim d = New DirectoryInfo(dir)
        While d IsNot Nothing
            Dim candidate = Path.Combine(d.FullName, "out")
            If File.Exists(Path.Combine(candidate, "Msv3Server.exe")) Then Return candidate
            d = d.Parent
        End While
        Throw New DirectoryNotFoundException("out/Msv3Server.exe not found above " & dir)
    End Function

    Private Shared Function Run(file As String, args As String, dir As String) As Process
        ' Both output streams are redirected and then read asynchronously with no handler, so the
        ' child's lines are dropped and its pipes are drained instead of filling up.
        Dim psi As New ProcessStartInfo(file, args) With {.WorkingDirectory = dir, .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim p = Process.Start(psi)
        p.BeginOutputReadLine()
        p.BeginErrorReadLine()
        Return p
    End Function

    Private Shared Sub WaitForPort(port As Integer)
        ' Tries up to 100 connects 200 ms apart, about 20 seconds plus connect time; any failed
        ' connect counts as not listening yet.
        For i = 1 To 100
            Try
                Using c As New Sockets.TcpClient("127.0.0.1", port)
                    Return
                End Using
            Catch ex As Exception
                Thread.Sleep(200)
            End Try
        Next
        Throw New TimeoutException("port " & port & " does not answer")
    End Sub

    ''' <summary>Sends one request to the plugin's port and returns its answer as XML.</summary>
    Public Function Send(request As XElement) As XElement
        Using wc As New WebClient()
            wc.Encoding = Text.Encoding.UTF8
            wc.Headers(HttpRequestHeader.ContentType) = "text/xml"
            ' UploadString posts the XML as UTF-8 text; an HTTP error status throws a
            ' WebException, and an empty or non-XML answer makes XElement.Parse throw.
            Dim answer = wc.UploadString("http://127.0.0.1:" & PluginPort & "/", request.ToString())
            Return XElement.Parse(answer)
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Errors from the stop and from each kill are swallowed, so that one failure does not
        ' leave the other processes running.
        Try
            m_pm.Stop()
        Catch ex As Exception
        End Try
        For Each p In m_processes
            Try
                If Not p.HasExited Then p.Kill()
            Catch ex As Exception
            End Try
        Next
    End Sub
End Class
