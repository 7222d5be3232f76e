' Holds the application's settings as shared fields. Each field starts with the default declared
' here and changes only when ReadCommandline sees the matching switch, so code that reads these
' fields before ReadCommandline runs gets the defaults. The MuseWorker executable path goes
' through a property that accepts only existing files and stores their absolute path, and
' MuseWorkerDir derives the working directory from it. MuseWorker builds its database arguments
' from IsOracle, DSN, Server, DataBase, DbUser, DbPwd and DbPwdIsDecoded.
Imports System.IO

Public Class Options

    Public Shared Port As Integer
    Public Shared DevTestModeEnabled As Boolean = False
    Public Shared PropertyDescEditorEnabled As Boolean = False
    Public Shared LogConsoleEnabled As Boolean = False
    Public Shared StationIniFilePath As String = ""
    ''' <summary>
    ''' Backing value for MuseWorkerExePath; it stays empty until the path of an existing file is
    ''' assigned through the property.
    ''' </summary>
    Public Shared m_museWorkerExePath As String = ""
    Public Shared UseTransactionScope As Boolean = True
    Public Shared IsOracle As Boolean = False
    Public Shared DSN As String = ""
    Public Shared Server As String = ""
    Public Shared DataBase As String = ""
    Public Shared DbUser As String
    Public Shared DbPwd As String
    Public Shared DbPwdIsDecoded As Boolean
    Public Shared ProgramTitle As String
    Public Shared SkipLengthyOperations As Boolean = False
    Public Shared AutoStartGC As Boolean = True
    Public Shared BruteForceGC As Boolean = False
    Public Shared AllowUserBrowseNaviagtion As Boolean = False
    Public Shared SkipCheckMUSEServiceVersion As Boolean = False
    Public Shared GlobalShortcuts As Boolean = True

    Public Shared Sub ReadCommandline()
        Dim args() As String = System.Environment.GetCommandLineArgs()

        ' GetCommandLineArgs puts the program path first, so the loop runs at least once and the
        ' debugger check below is always evaluated. Switches are compared without regard to case,
        ' and unknown arguments are ignored.
        For Each arg As String In args
            If arg.Equals("/sqconfig", StringComparison.OrdinalIgnoreCase) Then
                PropertyDescEditorEnabled = True
            End If
            If arg.Equals("/sqtest", StringComparison.OrdinalIgnoreCase) Then
                DevTestModeEnabled = True
                PropertyDescEditorEnabled = True
            End If
            If arg.Equals("/EnableLogConsole", StringComparison.OrdinalIgnoreCase) Then
                LogConsoleEnabled = True
            End If
            ' This is a prefix match. "/museworkerpath=C:\w\Muse.Worker.exe" splits into two parts
            ' and the second is assigned. A value that itself contains '=' gives three or more
            ' parts and is skipped.
            If arg.IndexOf("/MuseWorkerPath=", StringComparison.OrdinalIgnoreCase) = 0 Then
                Dim argParams() As String = arg.Split("="c)
                If argParams.Count = 2 Then
                    MuseWorkerExePath = argParams(1).Trim
                End If
            End If
            If arg.Equals("/EnableLogConsole", StringComparison.OrdinalIgnoreCase) Then
                LogConsoleEnabled = True
            End If
            If arg.Equals("/NoTransactions", StringComparison.OrdinalIgnoreCase) Then
                UseTransactionScope = False
            End If
            If arg.Equals("/SkipLengthyOperations", StringComparison.OrdinalIgnoreCase) Then
                SkipLengthyOperations = True
            End If
            If arg.Equals("/NoAutoStartGC", StringComparison.OrdinalIgnoreCase) Then
                AutoStartGC = False
            End If
            If arg.Equals("/BruteForceGC", StringComparison.OrdinalIgnoreCase) Then
                BruteForceGC = True
            End If
            If arg.Equals("/StopWatchEnabled", StringComparison.OrdinalIgnoreCase) Then
                SqStopWatch.Enabled = True
            End If
            If arg.Equals("/AllowUserBrowseNaviagtion", StringComparison.OrdinalIgnoreCase) Then
                AllowUserBrowseNaviagtion = True
            End If
            ' Set when this switch is given or when a debugger is attached, whichever argument is
            ' being examined.
            If arg.Equals("/SkipCheckMUSEServiceVersion", StringComparison.OrdinalIgnoreCase) Or Debugger.IsAttached Then
                SkipCheckMUSEServiceVersion = True
            End If
            If arg.Equals("/NoGlobalShortcuts", StringComparison.OrdinalIgnoreCase) Then
                GlobalShortcuts = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Gets the directory where the MuseWorker resides
    ''' </summary>
    Public Shared Function MuseWorkerDir() As String
        ' For "C:\w\Muse.Worker.exe" this yields "C:\w".
        Return Path.GetDirectoryName(MuseWorkerExePath)
    End Function

    ''' <summary>
    ''' Gets the path of the MuseWorker executable
    ''' </summary>
    Public Shared Property MuseWorkerExePath() As String
        Get
            Return m_museWorkerExePath
        End Get
        Set(ByVal value As String)
            Try
                ' A missing file leaves the previous value unchanged with no message. A relative
                ' path is resolved against the current directory at assignment time.
                If File.Exists(value) Then
                    m_museWorkerExePath = Path.GetFullPath(value)
                End If
            Catch ex As Exception
                Log.Error(ex, LogHelpers.CurrentMethodInfo(1), "")
            End Try
        End Set
    End Property

End Class
