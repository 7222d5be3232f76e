''' <summary>
''' Gives the WinForms tests an X display: the one in DISPLAY, else a private Xvfb, ended when the
''' test run ends.
''' </summary>
Friend Module TestDisplay
    Private ReadOnly m_lock As New Object
    Private m_ready As Boolean

    <Runtime.InteropServices.DllImport("libX11.so.6")>
    Private Function XOpenDisplay(name As String) As IntPtr
    End Function

    <Runtime.InteropServices.DllImport("libX11.so.6")>
    Private Function XCloseDisplay(display As IntPtr) As Integer
    End Function

    Sub Ensure()
        SyncLock m_lock
            If m_ready Then Return
            If Environment.OSVersion.Platform = PlatformID.Unix AndAlso String.IsNullOrEmpty(Environment.GetEnvironmentVariable("DISPLAY")) Then
                ' With -displayfd Xvfb takes a free display and writes its number once it listens.
                Dim xvfb = Process.Start(New ProcessStartInfo("Xvfb", "-displayfd 1 -screen 0 1024x768x24 -nolisten tcp -noreset") With {
                    .UseShellExecute = False, .RedirectStandardOutput = True})
                AddHandler AppDomain.CurrentDomain.DomainUnload, Sub() StopXvfb(xvfb)
                AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() StopXvfb(xvfb)
                Dim display = ":" & xvfb.StandardOutput.ReadLine().Trim()
                ' WinForms can't retry once its X connection failed: wait until the server takes one.
                For i = 1 To 40
                    Dim d = XOpenDisplay(display)
                    If d <> IntPtr.Zero Then
                        XCloseDisplay(d)
                        Exit For
                    End If
                    Threading.Thread.Sleep(250)
                Next
                Environment.SetEnvironmentVariable("DISPLAY", display)
            End If
            m_ready = True
        End SyncLock
    End Sub

    Private Sub StopXvfb(xvfb As Process)
        Try
            If Not xvfb.HasExited Then Process.Start("kill", xvfb.Id.ToString()).WaitForExit()
        Catch
        End Try
    End Sub

    ''' <summary>Calls a non-public method of the program's form or control, as its event would.</summary>
    Function CallPrivate(target As Object, name As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).Invoke(target, args)
    End Function

    ''' <summary>Reads a designer control (a Friend WithEvents property) of the program's form.</summary>
    Function Member(target As Object, name As String) As Object
        Return target.GetType().GetProperty(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(target)
    End Function
End Module
