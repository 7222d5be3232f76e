Imports System.IO
Imports JALRERA.Common
Imports JALRERA.DataChannel.Common

''' <summary>
''' Outbox of messages for one receiver: AddToOutbox writes a message file to basePath\outbox, a
''' timer POSTs the files to the receiver and keeps sent files in outbox\sent for
''' daysToKeepSentFiles days (0: deleted at once). A file that can't be sent stays for the next
''' round.
''' </summary>
Public Class HttpMessageMgr
    Implements IHttpMessageMgr

    ''' <summary>
    ''' Holds Nothing until StartMgr runs, and AddToOutbox returns False while it does.
    ''' </summary>
    Private m_outbox As String
    Private m_sent As String
    Private m_receiver As String
    ''' <summary>
    ''' A value above 0 moves sent files into m_sent. A value of 0 or less deletes them right after
    ''' sending.
    ''' </summary>
    Private m_daysToKeep As Integer
    ''' <summary>
    ''' Non-Nothing exactly while the manager runs (IsRunning). StopMgr disposes and clears it.
    ''' </summary>
    Private m_timer As System.Threading.Timer
    ''' <summary>
    ''' Serializes StartMgr, StopMgr and the timer's SendOutbox runs.
    ''' </summary>
    Private ReadOnly m_lock As New Object

    Public Sub StartMgr(basePath As String, receiverAdress As String, Optional daysToKeepSentFiles As Integer = 60, Optional sendTimerIntervalSec As Integer = 5) Implements IHttpMessageMgr.StartMgr
        SyncLock m_lock
            ' A second start while running is ignored, and the first call's paths and receiver
            ' stay in effect.
            If m_timer IsNot Nothing Then Return
            m_outbox = Path.Combine(basePath, "outbox")
            m_sent = Path.Combine(m_outbox, "sent")
            m_receiver = receiverAdress
            m_daysToKeep = daysToKeepSentFiles
            ' Creating outbox\sent also creates outbox.
            Directory.CreateDirectory(m_sent)
            ' At least 1 s: 0 or -5 gives 1000 ms, and the default 5 gives 5000 ms. The first send
            ' runs one interval after the start.
            Dim interval As Integer = Math.Max(sendTimerIntervalSec, 1) * 1000
            m_timer = New System.Threading.Timer(AddressOf SendOutbox, Nothing, interval, interval)
        End SyncLock
    End Sub

    Public Sub StopMgr() Implements IHttpMessageMgr.StopMgr
        SyncLock m_lock
            If m_timer IsNot Nothing Then
                m_timer.Dispose()
                m_timer = Nothing
            End If
        End SyncLock
    End Sub

    Public ReadOnly Property IsRunning As Boolean Implements IHttpMessageMgr.IsRunning
        Get
            ' StopMgr leaves m_outbox set, so AddToOutbox still writes files after a stop. They
            ' wait in the folder.
            Return m_timer IsNot Nothing
        End Get
    End Property

    Public Function AddToOutbox(sMessage As String, ByRef sMessageFileName As String) As Boolean Implements IHttpMessageMgr.AddToOutbox
        Try
            If m_outbox Is Nothing Then Return False
            ' The millisecond timestamp prefix makes the ordinal name sort in SendOutbox follow
            ' the order of adding. The GUID keeps names unique within one millisecond.
            sMessageFileName = Path.Combine(m_outbox, Now.ToString("yyyyMMddHHmmssfff") & "_" & Guid.NewGuid().ToString("N") & ".xml")
            File.WriteAllText(sMessageFileName, sMessage, System.Text.Encoding.UTF8)
            Return True
        Catch ex As Exception
            Log.Error(ex, LogHelpers.CurrentMethodInfo(1), "")
            Return False
        End Try
    End Function

    Private Sub SendOutbox(state As Object)
        ' A tick that finds the lock taken, for example during a slow send with its 30 s timeout,
        ' returns at once instead of waiting. This keeps timer threads from piling up.
        If Not Threading.Monitor.TryEnter(m_lock) Then Return
        Try
            ' Sends oldest first, because names sort by their timestamp.
            For Each sFile As String In Directory.GetFiles(m_outbox, "*.xml").OrderBy(Function(f) f)
                Dim nErr As Integer
                HttpTools.DoHttpRequest(m_receiver, File.ReadAllText(sFile, System.Text.Encoding.UTF8), 30, nErr)
                If nErr <> 0 Then
                    Log.WarnFormat("HttpMessageMgr: '{0}' not sent to '{1}' ({2})", Path.GetFileName(sFile), m_receiver, nErr)
                    ' Stops at the first failure so that no later message overtakes it. The failed
                    ' file and all files after it are tried again on the next tick.
                    Exit For
                End If
                If m_daysToKeep > 0 Then
                    File.Move(sFile, Path.Combine(m_sent, Path.GetFileName(sFile)))
                Else
                    File.Delete(sFile)
                End If
            Next
            For Each sFile As String In Directory.GetFiles(m_sent)
                ' The age comes from the last write time, which a move leaves as it was, so it
                ' counts from adding rather than from sending. With m_daysToKeep 0, every file
                ' here is deleted.
                If File.GetLastWriteTime(sFile) < Now.AddDays(-m_daysToKeep) Then File.Delete(sFile)
            Next
        Catch ex As Exception
            Log.Error(ex, LogHelpers.CurrentMethodInfo(1), "")
        Finally
            ' Released in Finally so that an exception cannot block later ticks.
            Threading.Monitor.Exit(m_lock)
        End Try
    End Sub
End Class
