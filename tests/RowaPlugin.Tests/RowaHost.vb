' Test fixture: the Rowa plugin through PluginManager with a settings.xml in the test folder, the
' robot stand-in (stubs/CareFusion.Lib.StorageSystem) on a local port, the ZENTENOR service's URL
' from a data channel config that points at a ZentenorListener. Ports are picked free at run time.
' The robot's stock is filled by putting packs in through the plugin (ZENTENOR allows them).
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports JALRERA.Service.Core

Public Class RowaHost
    Implements IDisposable

    Public ReadOnly PluginPort As Integer = FreePort()
    Public ReadOnly RobotPort As Integer = FreePort()
    Public ReadOnly ZentenorPort As Integer = FreePort()
    Public ReadOnly BufferDir As String
    Public ReadOnly Zentenor As ZentenorListener

    Private ReadOnly m_dir As String
    Friend ReadOnly m_pm As PluginManager

    Public Sub New()
        ' The plugin writes its buffer files as PATHBUFFER & "\" & name.
        If Environment.GetEnvironmentVariable("MONO_IOMAP") Is Nothing AndAlso Type.GetType("Mono.Runtime") IsNot Nothing Then
            Throw New InvalidOperationException("Run the tests with MONO_IOMAP=all set.")
        End If
        ' The data channel config's path is read lower-cased, so the folder's name is lower case.
        m_dir = Path.Combine(Path.GetTempPath(), "rowatests-" & Guid.NewGuid().ToString("N"))
        BufferDir = Path.Combine(m_dir, "buffer")
        Directory.CreateDirectory(BufferDir)
        Dim dcConfig = Path.Combine(m_dir, "datachannel.xml")
        File.WriteAllText(dcConfig,
            <Configuration><Hosts><Host Name="ZENTENOR3Service"><Port><%= ZentenorPort %></Port></Host></Hosts></Configuration>.ToString())

        Zentenor = New ZentenorListener(ZentenorPort)

        Dim baseDir = AppDomain.CurrentDomain.BaseDirectory
        ' The data channel config is found through settings.xml in the working folder.
        Environment.CurrentDirectory = baseDir
        File.WriteAllText(Path.Combine(baseDir, "settings.xml"),
            <?xml version="1.0"?>
            <SqSettings>
                <Categories>
                    <Category Name="Plugins">
                        <Entries>
                            <Entry Name="PluginCount"><Value>1</Value></Entry>
                            <Entry Name="Plugin1"><Value>RowaPlugin.dll</Value></Entry>
                            <Entry Name="Plugin1ClassCount"><Value>1</Value></Entry>
                            <Entry Name="Plugin1:Class1"><Value>RowaPlugin.RowaPlugin</Value></Entry>
                        </Entries>
                    </Category>
                    <Category Name="sqDataChannel">
                        <Entries>
                            <Entry Name="ConfigFile"><Value><%= dcConfig %></Value></Entry>
                        </Entries>
                    </Category>
                    <Category Name="Rowa-Plugin">
                        <Entries>
                            <Entry Name="Port"><Value><%= PluginPort %></Value></Entry>
                            <Entry Name="ROWA-KS: URL"><Value>127.0.0.1</Value></Entry>
                            <Entry Name="ROWA-KS: Port"><Value><%= RobotPort %></Value></Entry>
                            <Entry Name="PATHBUFFER"><Value><%= BufferDir %></Value></Entry>
                            <Entry Name="ZENTENOR: Kommunikationspartner"><Value>ROWA-1</Value></Entry>
                            <Entry Name="ZENTENOR Service: User"><Value>rowa</Value></Entry>
                            <Entry Name="ZENTENOR Service: Pwd"><Value>secret</Value></Entry>
                        </Entries>
                    </Category>
                </Categories>
            </SqSettings>.ToString())

        m_pm = New PluginManager()
        m_pm.Init()
        m_pm.LoadPlugins()
        m_pm.InitPlugins()
        m_pm.Run()
        WaitForPort(PluginPort)
        WaitForPort(RobotPort)
        FillStock()
    End Sub

    Public Sub FillStock()
        ' The robot's stock: S-1 x2, S-2 x1 (stock info), O-1 x3, O-2 x1 (output).
        For Each pack In {"S-1;B1;2027-01-31;", "S-1;B2;2027-03-31;", "S-2;B1;2027-02-28;", "O-1;B1;2027-01-31;", "O-1;B1;2027-02-28;", "O-1;B2;2027-03-31;", "O-2;B1;2027-01-31;"}
            If Not PutPack(pack).StartsWith("STORED") Then Throw New InvalidOperationException("robot did not store " & pack)
        Next
    End Sub

    Private Shared Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return port
    End Function

    Public Shared Sub WaitForPort(port As Integer)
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

    ''' <summary>Sends one request to the plugin's port and returns its answer as XML.</summary>
    Public Function Send(request As XElement) As XElement
        Using wc As New WebClient()
            wc.Encoding = Text.Encoding.UTF8
            Return XElement.Parse(wc.UploadString("http://127.0.0.1:" & PluginPort & "/", request.ToString()))
        End Using
    End Function

    ''' <summary>Puts packs into the robot ("scancode;batch;expiry;serial", several joined by "|") and returns its answer line.</summary>
    Public Function PutPack(pack As String) As String
        Using c As New TcpClient("127.0.0.1", RobotPort)
            Dim s = c.GetStream()
            Dim w As New StreamWriter(s) With {.AutoFlush = True}
            w.WriteLine("INPUT " & pack)
            Return New StreamReader(s).ReadLine()
        End Using
    End Function

    ''' <summary>Waits up to the given seconds (the plugin resends every 30 s) until the condition holds.</summary>
    Public Shared Function WaitUntil(condition As Func(Of Boolean), seconds As Integer) As Boolean
        Dim until = DateTime.Now.AddSeconds(seconds)
        While Not condition()
            If DateTime.Now > until Then Return False
            Thread.Sleep(250)
        End While
        Return True
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            m_pm.Stop()
        Catch ex As Exception
        End Try
        Try
            Zentenor.Down()
            Directory.Delete(m_dir, True)
        Catch ex As Exception
        End Try
    End Sub
End Class
