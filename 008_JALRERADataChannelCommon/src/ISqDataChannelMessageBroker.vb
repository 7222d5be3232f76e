''' <summary>
''' Broker contract: add SqMessage items, ask by Long id whether one is dispatched, and clear it by
''' id.
''' </summary>
Public Interface ISqDataChannelMessageBroker
  Sub AddMessage(ms As SqMessage)
  Function IsMessageDispatched(id As Long) As Boolean
  Sub ClearMessage(id As Long)
End Interface
