''' <summary>
''' Worker lifecycle: Init with a host reports success, then Start, Pause and Stop.
''' </summary>
Public Interface ISQDataChannelBackgroundWorker
  Function Init(host As ISqDataChannelHost) As Boolean
  Sub Start()
  Sub Pause()
  Sub [Stop]()
End Interface
