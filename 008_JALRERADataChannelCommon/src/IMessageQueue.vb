''' <summary>
''' Queue contract that hands out SqMessage items one at a time, with Count and Clear.
''' </summary>
Public Interface IMessageQueue
  Function GetNextMessage() As SqMessage
  Function HasMessages() As Boolean
  Sub Clear()
  ReadOnly Property Count As Integer
End Interface
