''' <summary>
''' First-in, first-out queue of SqMessage items for SqMessageAgent.
''' </summary>
Public Class MessageQueue
  Implements IMessageQueue

  Private ReadOnly m_items As New Queue(Of SqMessage)

  Public Sub AddMessage(ByVal sqm As SqMessage)
    SyncLock m_items
      m_items.Enqueue(sqm)
    End SyncLock
  End Sub

  Public Function GetNextMessage() As SqMessage Implements IMessageQueue.GetNextMessage
    SyncLock m_items
      If m_items.Count = 0 Then Return Nothing
      Return m_items.Dequeue()
    End SyncLock
  End Function

  Public Function HasMessages() As Boolean Implements IMessageQueue.HasMessages
    Return Count > 0
  End Function

  Public Sub Clear() Implements IMessageQueue.Clear
    SyncLock m_items
      m_items.Clear()
    End SyncLock
  End Sub

  Public ReadOnly Property Count As Integer Implements IMessageQueue.Count
    Get
      SyncLock m_items
        Return m_items.Count
      End SyncLock
    End Get
  End Property
End Class

''' <summary>
''' Queue of SqMessage items that hands out the highest priority first; equal priorities keep the
''' order in which they were added.
''' </summary>
Public Class MessagePriorityQueue
  Implements IMessageQueue

  Private ReadOnly m_items As New List(Of SqMessage)

  Public Sub AddMessage(ByVal sqm As SqMessage, ByVal nPriority As Byte)
    SyncLock m_items
      sqm.Priority = nPriority
      m_items.Add(sqm)
    End SyncLock
  End Sub

  ''' <summary>
  ''' Raises the priority of the queued message with the same id or the same message id string;
  ''' a lower priority leaves it as it is.
  ''' </summary>
  Public Sub UpdatePriority(ByVal sqm As SqMessage, ByVal nPriority As Byte)
    SyncLock m_items
      For Each m As SqMessage In m_items
        If m.Id = sqm.Id OrElse m.GetMessageIdString() = sqm.GetMessageIdString() Then
          If nPriority > m.Priority Then m.Priority = nPriority
          Exit For
        End If
      Next
    End SyncLock
  End Sub

  Public Function GetNextMessage() As SqMessage Implements IMessageQueue.GetNextMessage
    SyncLock m_items
      If m_items.Count = 0 Then Return Nothing
      Dim best As SqMessage = m_items(0)
      For Each m As SqMessage In m_items
        If m.Priority > best.Priority Then best = m
      Next
      m_items.Remove(best)
      Return best
    End SyncLock
  End Function

  Public Function HasMessages() As Boolean Implements IMessageQueue.HasMessages
    Return Count > 0
  End Function

  Public Sub Clear() Implements IMessageQueue.Clear
    SyncLock m_items
      m_items.Clear()
    End SyncLock
  End Sub

  Public ReadOnly Property Count As Integer Implements IMessageQueue.Count
    Get
      SyncLock m_items
        Return m_items.Count
      End SyncLock
    End Get
  End Property
End Class
