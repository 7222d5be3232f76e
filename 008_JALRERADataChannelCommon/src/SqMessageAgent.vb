' Runs one background thread that drains a plain or priority queue and hands each message to the
' host's add-on. AddMessage rejects duplicates by message id and by content key. The content-key
' map is Shared by all agents, and its lock also guards the id map. After processing,
' WorkOnMessage drops both entries and has the broker clear the id, so the same request can be
' queued again. Start must be called after construction, and Stop ends the loop and aborts the
' thread.
Imports System.Threading
Imports JALRERA.Common
Public Class SqMessageAgent
#Region "local variables"
  Protected m_host As ISqDataChannelHost
  Protected m_queue As IMessageQueue
  ''' <summary>
  ''' Chooses the queue type that the casts in AddMessage expect.
  ''' </summary>
  Private m_bPriorityQueue As Boolean
  ' Map Message Id to Message dispatched to processing
  Protected m_msgIdMap As New Dictionary(Of Long, SqMessage)
  ' Map additional attribute cumulation to MSG Id. If 2 messages with same
  ' attribute cumulation are in processing queue reject the second one. 
  Protected Shared m_DoubleCheck As Dictionary(Of String, SqMessage) = New Dictionary(Of String, SqMessage)
  Private m_broker As ISqDataChannelMessageBroker
  ''' <summary>
  ''' Created by a field initializer, so each agent owns exactly one thread and Start can succeed
  ''' only once.
  ''' </summary>
  Dim m_thread As New Threading.Thread(AddressOf Me.WorkFunction)
  Dim m_bExit As Boolean = False ' Nachricht an WorkFunction->Main Loop, daß Thread terminiert werden soll.
  Dim m_bSleeping As Boolean
  Dim m_pauseSek As Integer = 1 ' Auf Nachrichten warten. ==> Wiederholungintervall in sekunden
#End Region
  Public Sub New(ByVal host As ISqDataChannelHost, ByVal broker As ISqDataChannelMessageBroker, Optional ByVal bPriorityQueue As Boolean = False)
    m_host = host
    m_broker = broker
    m_bPriorityQueue = bPriorityQueue
    If bPriorityQueue Then
      Me.m_queue = New MessagePriorityQueue
    Else
      Me.m_queue = New MessageQueue()
    End If
  End Sub
  Public Overridable Sub Start()
    m_thread.Start()
  End Sub
  Public Overridable Sub [Stop]()
    m_bExit = True
    ' The exit flag is set before the abort, so the loop does not continue once the current pass
    ' ends.
    m_thread.Abort()
  End Sub
  Protected Overridable Sub WorkFunction()
    Do
      Try
        Dim msg As SqMessage = m_queue.GetNextMessage
        If msg IsNot Nothing Then
          Log.ExtendedInfo(String.Format("{0} ({1}) wird bearbeitet.", msg.Id.ToString, msg.RequestType))
          WorkOnMessage(msg)
        End If
        ' Sleeps only when the queue is empty, for m_pauseSek seconds (1 gives 1000 ms);
        ' Thread.Interrupt ends the sleep early through ThreadInterruptedException.
        If Not m_queue.HasMessages AndAlso Not m_bExit Then Thread.Sleep(1000 * m_pauseSek)
      Catch thzex As ThreadInterruptedException
        m_bSleeping = False
      Catch threx As ThreadAbortException
        Log.DebugFormat("Aborting SqMessageAgent")
      Catch ex As Exception
        Log.DebugFormat("Exception in SqMessageAgent: {0}", ex.Message)
      End Try
    Loop While Not m_bExit
    Log.Info("Terminating SqMessageAgent")
  End Sub
  Public Sub WorkOnMessage(ByVal sqm As SqMessage)
    Dim addon As ISQDataChannelAddOn = Nothing
    Try
      addon = m_host.AddOn
      If addon IsNot Nothing Then
        Try
          ' DoWork and AfterWork each have their own handler, so AfterWork still runs when DoWork
          ' throws; the result of DoWork is not used.
          If sqm.BeforeWork(addon) Then
            Try
              sqm.DoWork(addon)
            Catch ex As Exception
              Log.Error(ex, LogHelpers.CurrentMethodInfo(1))
            End Try
            Try
              sqm.AfterWork(addon)
            Catch ex As Exception
              Log.Error(ex, LogHelpers.CurrentMethodInfo(1))
            End Try
          End If
        Catch ex As Exception
          Log.Error(ex, LogHelpers.CurrentMethodInfo(1))
        End Try
      End If
      ' This bookkeeping also runs when no add-on is available, BeforeWork returns False or the work
      ' throws, so the same request can be added again afterwards.
      SyncLock m_DoubleCheck
        m_msgIdMap.Remove(sqm.Id)
        m_DoubleCheck.Remove(sqm.GetMessageIdString)
      End SyncLock
      If m_broker IsNot Nothing Then
        m_broker.ClearMessage(sqm.Id)
      End If
    Catch ex As Exception
      Log.Error(ex, LogHelpers.CurrentMethodInfo(1))
    Finally
      ' Runs whenever an add-on was obtained, even when processing threw.
      If addon IsNot Nothing Then m_host.ReleaseAddon(addon)
    End Try
  End Sub

  Public Sub AddMessage(ByVal sqm As SqMessage)
    SyncLock (m_DoubleCheck)
      ' A duplicate is a message whose id is already queued or in work, or whose content key is
      ' held by any agent. It only updates the priority and is released from the broker instead of
      ' being queued.
      If m_msgIdMap.ContainsKey(sqm.Id) OrElse MessageExists(sqm) Then
        If m_bPriorityQueue Then
          CType(m_queue, MessagePriorityQueue).UpdatePriority(sqm, sqm.Priority)
        End If
        If m_broker IsNot Nothing Then
          m_broker.ClearMessage(sqm.Id)
        End If
        Return
      Else
        m_msgIdMap.Add(sqm.Id, sqm)
        ' Indexer assignment overwrites an existing key instead of throwing.
        m_DoubleCheck(sqm.GetMessageIdString) = sqm
        If m_bPriorityQueue Then
          CType(m_queue, MessagePriorityQueue).AddMessage(sqm, sqm.Priority)
        Else
          CType(m_queue, MessageQueue).AddMessage(sqm)
        End If
      End If
    End SyncLock
  End Sub
  ' Remove duplicate
  ' Case 1: Identische Nachrichten im Queue
  ' Case 2: Identische bearbeitung im Gange
  Public Function MessageExists(ByRef sqm As SqMessage) As Boolean
    SyncLock m_DoubleCheck
      Dim msgKey As String = GetMessageXMLid(sqm)
      ' An empty key never counts as a duplicate.
      If msgKey <> "" Then Return m_DoubleCheck.ContainsKey(msgKey)
    End SyncLock
    Return False
  End Function
  Private Function GetMessageXMLid(ByRef sqm As SqMessage) As String
    Return sqm.GetMessageIdString()
  End Function
  Public ReadOnly Property IsWaiting As Boolean
    Get
      ' Counts only queued messages, not a message in work.
      Return Me.m_queue.Count = 0
    End Get
  End Property
  Public Sub UpdatePriority(ByVal sqm As SqMessage)
    ' The cast throws InvalidCastException when the agent was built without a priority queue.
    CType(m_queue, MessagePriorityQueue).UpdatePriority(sqm, sqm.Priority)
  End Sub
End Class
