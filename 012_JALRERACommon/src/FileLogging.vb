Imports Microsoft.VisualBasic.Logging

''' <summary>
''' Writes the program's log file with a FileLogTraceListener. It keeps the listener's default
''' folder, the one where the FileLogTraceListener that the exe's config gives My.Application.Log
''' writes too: SqServiceApi lists and returns the files of that folder. My.Application is kept
''' per thread, so the listener is kept here, not in My.Application.Log.
''' </summary>
Public Class FileLogging
    Public Shared KeepDayCount As Integer = 7
    Private Shared m_listener As FileLogTraceListener

    Public Shared Sub Init(baseFileName As String, Optional dailyFiles As Boolean = True)
        If m_listener Is Nothing Then m_listener = New FileLogTraceListener("FileLog")
        m_listener.BaseFileName = baseFileName
        m_listener.LogFileCreationSchedule = If(dailyFiles, LogFileCreationScheduleOption.Daily, LogFileCreationScheduleOption.None)
        m_listener.AutoFlush = True
    End Sub

    Public Shared Sub Write(tet As TraceEventType, s As String)
        If m_listener Is Nothing Then Return
        m_listener.WriteLine(String.Format("{0:yyyy-MM-dd HH:mm:ss}{1}{2}{1}{3}", Now, vbTab, tet, s))
    End Sub

    Public Shared Sub DeleteOldLogFiles()
        If m_listener Is Nothing Then Return
        Tools.DeleteOldFiles(IO.Path.GetDirectoryName(m_listener.FullLogFileName), KeepDayCount, "*.log")
    End Sub
End Class
