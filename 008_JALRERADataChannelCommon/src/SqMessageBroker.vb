' Registers itself with the host as message broker and records dispatched messages by id in a
' concurrent map; Pause, Start and Stop do nothing. The agent calls ClearMessage when it finishes
' or rejects a message, so IsMessageDispatched reports ids that are still being handled.
Imports System.Collections.Concurrent
Public Class SqMessageBroker
  Implements ISQDataChannelBackgroundWorker, ISqDataChannelMessageBroker
#Region "local variables"
  Protected m_msgIdMap As ConcurrentDictionary(Of Long, SqMessage) = New ConcurrentDictionary(Of Long, SqMessage)

#End Region
  Public Overridable Function Init(ByVal host As ISqDataChannelHost) As Boolean Implements ISQDataChannelBackgroundWorker.Init
    host.RegisterMessageBroker(Me)
    Return True
  End Function

  Public Overridable Sub Pause() Implements ISQDataChannelBackgroundWorker.Pause

  End Sub

  Public Overridable Sub Start() Implements ISQDataChannelBackgroundWorker.Start

  End Sub

  Public Overridable Sub [Stop]() Implements ISQDataChannelBackgroundWorker.Stop

  End Sub
  Public Overridable Sub AddMessage(ByVal msg As SqMessage) Implements ISqDataChannelMessageBroker.AddMessage
    ' An id that is already present keeps its first message.
    If Not IsMessageDispatched(msg.Id) Then
      m_msgIdMap(msg.Id) = msg
    Else
      Return
    End If
  End Sub

  Public Function IsMessageDispatched(ByVal id As Long) As Boolean Implements ISqDataChannelMessageBroker.IsMessageDispatched
    Return m_msgIdMap.ContainsKey(id)
  End Function

  Public Sub ClearMessage(ByVal id As Long) Implements ISqDataChannelMessageBroker.ClearMessage
    SyncLock (m_msgIdMap)
      ' The assignment adds or overwrites the entry with Nothing, and TryRemove then removes it,
      ' so afterwards the id is absent whether or not it was recorded.
      m_msgIdMap(id) = Nothing
      Dim sqm As SqMessage = Nothing
      m_msgIdMap.TryRemove(id, sqm)
    End SyncLock
  End Sub
End Class
