''' <summary>
''' Interface to answer be inbox or outbox
''' </summary>
Public Interface IHttpMessageMgr

  ''' <summary>
  ''' Start the message manager
  ''' </summary>
  ''' <param name="basePath">Base pathwhere inbox and outbox are located</param>
  ''' <param name="receiverAdress">webaddress of the message receiver (inbox messages will be sent here)</param>
  ''' <param name="daysToKeepSentFiles">After sending the outbox message, if this is greater 0 they will be stored in outbox/sent</param>
  Sub StartMgr(basePath As String, receiverAdress As String, Optional daysToKeepSentFiles As Integer = 60, Optional sendTimerIntervalSec As Integer = 5)

  ''' <summary>
  ''' Stop the message manager
  ''' </summary>
  Sub StopMgr()

  ''' <summary>
  ''' Gets a value indicating whether this instance is running.
  ''' </summary>
  ReadOnly Property IsRunning As Boolean

  ''' <summary>
  ''' Add the message of this instance to its outbox
  ''' </summary>
  ''' <param name="sMessage"></param>
  ''' <param name="sMessageFileName"></param>
  ''' <returns></returns>
  Function AddToOutbox(sMessage As String, ByRef sMessageFileName As String) As Boolean

End Interface
