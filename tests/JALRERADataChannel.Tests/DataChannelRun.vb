Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Runs out/sqServiceTest.exe from a temp copy of out/, with the data channel plugin in settings.xml
''' (and the given further categories; a given Plugins category takes its place), the given sqDataChannel
''' config file and the API on a free port. Its log files go to its own folder (XDG_CONFIG_HOME).
''' </summary>
Public Class DataChannelRun
    Implements IDisposable

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "sqdc-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly ApiPort As Integer = FreePort()
    Private m_process As Process

    Public Shared ReadOnly Property OutFolder As String
        Get
            Dim dir = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do Until File.Exists(Path.Combine(dir.FullName, "Enterprise.sln"))
                dir = dir.Parent
            Loop
            Return Path.Combine(dir.FullName, "out")
        End Get
    End Property

    Public Shared Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return port
    End Function

    ''' <summary>
    ''' Copies out/, the tests' add-on DLL, the config file and settings.xml, then starts the
    ''' console service.
    ''' </summary>
    Public Sub New(dataChannelConfig As XElement, ParamArray categories As XElement())
        Directory.CreateDirectory(Folder)
        For Each d In Directory.GetDirectories(OutFolder, "*", SearchOption.AllDirectories)
            Directory.CreateDirectory(d.Replace(OutFolder, Folder))
        Next
        For Each f In Directory.GetFiles(OutFolder, "*", SearchOption.AllDirectories)
            File.Copy(f, f.Replace(OutFolder, Folder))
        Next
        Dim addOnDll = New Uri(GetType(EchoAddOn).Assembly.CodeBase).LocalPath
        File.Copy(addOnDll, Path.Combine(Folder, Path.GetFileName(addOnDll)))
        Dim config = Path.Combine(Folder, "sqServiceTest.exe.config")
        File.WriteAllText(config, Text.RegularExpressions.Regex.Replace(File.ReadAllText(config), "localhost:\d+/", "localhost:" & ApiPort & "/"))
        dataChannelConfig.Save(Path.Combine(Folder, "dc-test.config"))
        Dim plugins = categories.FirstOrDefault(Function(c) c.@Name = "Plugins")
        File.WriteAllText(Path.Combine(Folder, "settings.xml"),
            <?xml version="1.0"?>
            <SqSettings>
                <Categories>
                    <%= If(plugins,
                    <Category Name="Plugins">
                        <Entries>
                            <Entry Name="PluginCount"><Value>1</Value></Entry>
                            <Entry Name="Plugin1"><Value>JALRERA.DataChannel.dll</Value></Entry>
                            <Entry Name="Plugin1ClassCount"><Value>1</Value></Entry>
                            <Entry Name="Plugin1:Class1"><Value>JALRERA.DataChannel.DataChannelPlugin</Value></Entry>
                        </Entries>
                    </Category>) %>
                    <Category Name="sqDataChannel">
                        <Entries>
                            <Entry Name="ConfigFile"><Value>dc-test.config</Value></Entry>
                        </Entries>
                    </Category>
                    <%= categories.Where(Function(c) c IsNot plugins) %>
                </Categories>
            </SqSettings>.ToString())
        Dim psi As New ProcessStartInfo("mono", "sqServiceTest.exe") With {.WorkingDirectory = Folder, .UseShellExecute = False,
            .RedirectStandardOutput = True, .RedirectStandardError = True, .RedirectStandardInput = True}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        psi.EnvironmentVariables("XDG_CONFIG_HOME") = Path.Combine(Folder, "config")
        m_process = Process.Start(psi)
        m_process.BeginOutputReadLine()
        m_process.BeginErrorReadLine()
    End Sub

    ''' <summary>
    ''' GETs a path of the service API, waiting up to 30 s for it to come up.
    ''' </summary>
    Public Function ApiGet(pathAndQuery As String) As String
        Return Request("GET", String.Format("http://localhost:{0}/{1}", ApiPort, pathAndQuery), Nothing)
    End Function

    ''' <summary>
    ''' Sends a request, retrying up to 30 s while nothing listens on the port yet.
    ''' </summary>
    Public Shared Function Request(method As String, url As String, body As String) As String
        For i = 1 To 60
            Try
                Using client As New WebClient()
                    client.Encoding = Text.Encoding.UTF8
                    If method = "GET" Then Return client.DownloadString(url)
                    client.Headers(HttpRequestHeader.ContentType) = "text/xml; charset=utf-8"
                    Return client.UploadString(url, method, body)
                End Using
            Catch ex As WebException When ex.Response Is Nothing AndAlso i < 60
                Threading.Thread.Sleep(500)
            End Try
        Next
        Return Nothing
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            If m_process IsNot Nothing AndAlso Not m_process.HasExited Then m_process.Kill()
        Catch
        End Try
        Try
            Directory.Delete(Folder, True)
        Catch
        End Try
    End Sub
End Class
