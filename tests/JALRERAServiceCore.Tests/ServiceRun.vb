Imports JALRERA.Service.Core
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Runs a program of out/ from a copy of the service's files, its API on a free localhost port.
''' </summary>
Public Class ServiceRun
    Implements IDisposable

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "sqsvc-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Port As Integer
    ''' <summary>
    ''' Set only by Start, so Dispose checks it for Nothing.
    ''' </summary>
    Private m_process As Process

    Public Shared ReadOnly Property OutFolder As String
        Get
            Dim dir = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            ' Walks up from the test binaries' folder to the first folder holding Enterprise.sln.
            ' If there is none, dir.Parent becomes Nothing and the loop throws.
            Do Until File.Exists(Path.Combine(dir.FullName, "Enterprise.sln"))
                dir = dir.Parent
            Loop
            Return Path.Combine(dir.FullName, "out")
        End Get
    End Property

    Public Sub New(ParamArray files As String())
        Directory.CreateDirectory(Folder)
        ' The two shared libraries always come first. Naming one of them again in files makes
        ' File.Copy throw, since it does not overwrite.
        For Each f In {"JALRERA.Common.dll", "SQ.Service.Core.dll"}.Concat(files)
            File.Copy(Path.Combine(OutFolder, f), Path.Combine(Folder, f))
        Next
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Port = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        For Each config In Directory.GetFiles(Folder, "*.exe.config")
            File.WriteAllText(config, File.ReadAllText(config).Replace("localhost:8080", "localhost:" & Port))
        Next
    End Sub

    Public Sub WriteSettings(ParamArray categories As Category())
        Dim s As New SqSettings()
        s.Categories.AddRange(categories)
        SqSettings.SaveToFile(s, Path.Combine(Folder, "settings.xml"))
    End Sub

    Public Sub Start(fileName As String, arguments As String)
        Dim psi As New ProcessStartInfo(fileName, arguments) With {.WorkingDirectory = Folder, .UseShellExecute = False,
            .RedirectStandardOutput = True, .RedirectStandardError = True}
        ' Makes Mono ignore case and slash differences in the started program's file paths.
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        m_process = Process.Start(psi)
        ' Both streams are read asynchronously so the child never blocks on a full pipe. With no
        ' handler attached, the lines are dropped.
        m_process.BeginOutputReadLine()
        m_process.BeginErrorReadLine()
    End Sub

    ''' <summary>
    ''' GETs a path of the API, waiting up to 30 s for it to come up.
    ''' </summary>
    Public Function [Get](path As String) As String
        Using client As New WebClient()
            ' Sixty tries 500 ms apart give the 30 s. Only failures without a response, such as a
            ' refused connection, are retried, and on the sixtieth try the filter lets the
            ' exception through.
            For i = 1 To 60
                Try
                    Return client.DownloadString(String.Format("http://localhost:{0}/{1}", Port, path))
                Catch ex As WebException When ex.Response Is Nothing AndAlso i < 60
                    Threading.Thread.Sleep(500)
                End Try
            Next
        End Using
        Return Nothing
    End Function

    Public Function Post(path As String, json As String) As String
        Using client As New WebClient()
            client.Headers(HttpRequestHeader.ContentType) = "application/json"
            Return client.UploadString(String.Format("http://localhost:{0}/{1}", Port, path), json)
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            ' Kills only a process that is still running, and ignores errors such as the process
            ' exiting in between.
            If m_process IsNot Nothing AndAlso Not m_process.HasExited Then m_process.Kill()
        Catch
        End Try
    End Sub
End Class
