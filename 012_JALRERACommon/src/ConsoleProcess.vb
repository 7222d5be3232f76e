''' <summary>
''' Runs a console program in a working folder and reports its start, each output line and its end.
''' </summary>
Public Class ConsoleProcess
    Public Event Started()
    Public Event WriteOutput(s As String)
    Public Event Exited()

    Private ReadOnly m_process As New Process()

    Public Sub New(workingDirectory As String, exePath As String, arguments As String)
        With m_process.StartInfo
            .WorkingDirectory = workingDirectory
            .FileName = exePath
            .Arguments = arguments
            .UseShellExecute = False
            .CreateNoWindow = True
            .RedirectStandardOutput = True
            .RedirectStandardError = True
        End With
        ' Without EnableRaisingEvents, Process.Exited is not raised, so the Exited event below
        ' would never fire.
        m_process.EnableRaisingEvents = True
        ' Standard output and standard error both go to WriteOutput. A Nothing Data marks the end
        ' of a stream and is dropped instead of passed on.
        AddHandler m_process.OutputDataReceived, Sub(s, e) If e.Data IsNot Nothing Then RaiseEvent WriteOutput(e.Data)
        AddHandler m_process.ErrorDataReceived, Sub(s, e) If e.Data IsNot Nothing Then RaiseEvent WriteOutput(e.Data)
        AddHandler m_process.Exited, Sub(s, e) RaiseEvent Exited()
    End Sub

    ''' <summary>The started program's process.</summary>
    Public ReadOnly Property Process As Process
        Get
            Return m_process
        End Get
    End Property

    ''' <summary>
    ''' The redirected streams exist only after Process.Start, so the asynchronous line reads must
    ''' begin after it. Started is raised only once reading has begun.
    ''' </summary>
    Public Sub Start()
        m_process.Start()
        m_process.BeginOutputReadLine()
        m_process.BeginErrorReadLine()
        RaiseEvent Started()
    End Sub
End Class
