Imports System.IO

''' <summary>
''' Starts MuseWorker and performs checks for this activity.
''' </summary>
Public Class MuseWorker

    ''' <summary>
    ''' Handlers take no arguments, so subscribers learn only that the worker started or ended,
    ''' not how it ended.
    ''' </summary>
    Delegate Sub ExitedEventHandler()
    Delegate Sub StartedEventHandler()

    ''' <summary>
    ''' WithEvents on these shared fields ties the handlers below to whichever instance is
    ''' assigned now; assigning a new instance detaches the old one.
    ''' </summary>
    Protected Shared WithEvents m_procMuseWorker As System.Diagnostics.Process
    Protected Shared WithEvents m_cp As ConsoleProcess
    Public Shared Event Exited As ExitedEventHandler
    Public Shared Event Started As StartedEventHandler

    ''' <summary>
    ''' Started Muse.Worker.exe to perform dbupdate. Not using Sql-Errorcodes 
    ''' </summary>
    ''' <returns>True if looks good</returns>
    Public Shared Function StartMuseWorkerDbUpdate() As Boolean
        Return CallMuseWorker("DBUPDATE")
    End Function

    ''' <summary>
    ''' Starts Muse.Worker.exe to process an Job from the commandtable
    ''' </summary>
    ''' <param name="jobNr">Id of the entry in the commandtable</param>
    ''' <returns>True if looks good</returns>
    Public Shared Function StartMuseWorkerJob(ByVal jobNr As Integer, Optional ByVal hide As Boolean = False) As Boolean
        ' Example: job 42 is passed as the switch "/Auftrag=42".
        Return CallMuseWorker(String.Format("Auftrag={0}", jobNr))
    End Function

    ''' <summary>
    ''' Generates with the helpers of Muse.Worker.exe. A consistent hpdekat based on gdb3 metadata and ad hoc data serial scanned in txt files. 
    ''' </summary>
    ''' <param name="katID">katID of the ad hoc image stream and metadata container.</param>
    ''' <returns>True if looks good</returns>
    ''' <remarks>Slowly the original image data from teh streaming server are converted into jpeg. This will be replaced by a xml-manifest founded image streaming standard later.</remarks>
    Public Shared Function StartMuseWorkerGenKat(ByVal katID As Long, Optional ByVal hide As Boolean = False) As Boolean
        Return CallMuseWorker(String.Format("GENKAT={0} ", katID))
    End Function

    ''' <summary>
    ''' Updates the database licences acc. to transactions
    ''' </summary>
    ''' <returns>True if looks good</returns>
    Public Shared Function StartCheckTransactions() As Boolean
        ' Sends the same switch as StartCheckTransactionLicenses.
        Return CallMuseWorker("CheckTransactionLicenses")
    End Function

    ''' <summary>
    ''' Updates the DefaultValue entries in the configuration table
    ''' </summary>
    ''' <returns>True if looks good</returns>
    Public Shared Function StartInitDefaultValues() As Boolean
        Return CallMuseWorker("InitDefaultValues")
    End Function

    ''' <summary>
    ''' Updates the references between icons and collections
    ''' </summary>
    ''' <returns>True if looks good</returns>
    Public Shared Function StartCheckReferences() As Boolean
        Return CallMuseWorker("CheckReferences")
    End Function

    ''' <summary>
    ''' Updates the database licences acc. to transactions
    ''' </summary>
    ''' <returns>True if looks good</returns>
    Public Shared Function StartCheckTransactionLicenses() As Boolean
        Return CallMuseWorker("CheckTransactionLicenses")
    End Function

    ''' <summary>
    ''' DeleteImportProtokoll Cronjob
    ''' </summary>
    ''' <returns>True if looks good</returns>
    Public Shared Function StartDeleteImportProtokoll() As Boolean
        Return CallMuseWorker("DeleteImportProtokoll")
    End Function

    ''' <summary>
    ''' Each call replaces m_cp, so events from a worker started earlier are no longer forwarded
    ''' once a new one is created.
    ''' </summary>
    Protected Shared Function CallMuseWorker(ByVal param As String) As Boolean
        Try
            ' The job name gets a leading slash and follows the connection switches, e.g.
            ' "DBUPDATE" is passed as "/DBUPDATE".
            m_cp = New ConsoleProcess(Options.MuseWorkerDir, Options.MuseWorkerExePath, MuseWorkerParameter("/" + param))
            m_cp.Start()
            m_procMuseWorker = m_cp.Process
        Catch ex As Exception
            Log.Error(ex, LogHelpers.CurrentMethodInfo(1), "")
            Return False
        End Try
        Return True
    End Function

    Public Shared Function MuseWorkerParameter(ByVal param As String) As String
        ' Example for SQL Server: "/DBTYP=2 /DBSERVER=srv /DBNAME=db /DBUPDATE /XmlExitCode ".
        Return String.Format("{0} {1} /XmlExitCode ", MuseWorkerConnectionParams(), param)
    End Function

    Protected Shared Function MuseWorkerConnectionParams() As String
        Dim connParams As String = ""
        Try
            If Options.IsOracle Then
                connParams = String.Format("/DBTYP=1 /DSN={0}", Options.DSN)
            Else
                connParams = String.Format("/DBTYP=2 /DBSERVER={0} /DBNAME={1}", Options.Server.Trim, Options.DataBase.Trim)
            End If

            ' A user name equal to MUSE in any casing is left off the command line. DbUser has
            ' no initial value; while it is Nothing, ToUpper throws and only the switches
            ' built so far are returned.
            If Not Options.DbUser.ToUpper = "MUSE" Then
                connParams &= " /DBUSER=" + Options.DbUser
            End If
            ' Same rule for the password: ROMA in any casing is not passed. /DBPWDECODED is
            ' "1" or "0" depending on DbPwdIsDecoded.
            If Not Options.DbPwd.ToUpper = "ROMA" Then
                connParams += " /DBPW=" + Options.DbPwd + " /DBPWDECODED=" & IIf(Options.DbPwdIsDecoded, "1", "0")
            End If
        Catch ex As Exception
            Log.Error(ex, LogHelpers.CurrentMethodInfo(1), "")
        End Try
        Return connParams
    End Function

    Public Shared Function CheckReferences() As Boolean
        Try
            CallMuseWorker("CheckReferences")
            Return True
        Catch ex As Exception
        End Try
        Return False
    End Function

    Public Shared Function IsRunning() As Boolean
        ' The null check comes first so HasExited is never read on a cleared field.
        Return (Not m_procMuseWorker Is Nothing) AndAlso Not m_procMuseWorker.HasExited
    End Function

    Public Shared Sub KillMuseServer()
        If Not m_procMuseWorker Is Nothing Then
            m_procMuseWorker.Kill()
            m_procMuseWorker = Nothing
        End If
    End Sub

    Protected Shared Sub ProcExited(ByVal sender As Object, ByVal e As EventArgs) Handles m_procMuseWorker.Exited
        ' Cleared before Exited is raised, so handlers already see IsRunning as False.
        m_procMuseWorker = Nothing
        RaiseEvent Exited()
    End Sub

    Protected Shared Sub ProcOutput(ByVal sender As Object, ByVal e As System.Diagnostics.DataReceivedEventArgs) Handles m_procMuseWorker.OutputDataReceived
        ' e.Data is Nothing once the output stream closes.
        Log.WriteInfo(e.Data)
    End Sub

    Public Shared Function ExistsMuseWorkerExePath() As Boolean
        Return File.Exists(Options.MuseWorkerExePath)
    End Function

    Protected Shared Sub m_cp_Started() Handles m_cp.Started
        RaiseEvent Started()
    End Sub

    Protected Shared Sub m_cp_WriteOutput(ByVal s As String) Handles m_cp.WriteOutput
        Log.WriteInfo(s)
    End Sub

    ''' <summary>
    ''' Both process sources raise the same Exited event, so handlers cannot tell which one
    ''' ended.
    ''' </summary>
    Protected Shared Sub m_cp_Exited() Handles m_cp.Exited
        RaiseEvent Exited()
    End Sub

End Class
