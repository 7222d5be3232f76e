''' <summary>
''' Constants of the data channel.
''' </summary>
Public Class SqConst
  ''' <summary>
  ''' Send interval (seconds) of the HTTP message manager's outbox.
  ''' </summary>
  Public Const DEFAULT_MAX_HTTPMSGS As Integer = 5
End Class
