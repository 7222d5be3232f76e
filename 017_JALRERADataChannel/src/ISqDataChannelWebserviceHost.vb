''' <summary>
''' A host's web service host, given the data channel host before it opens.
''' </summary>
Public Interface ISqDataChannelWebserviceHost
    Sub Init(ByVal host As JALRERA.DataChannel.Common.ISqDataChannelHost)
End Interface
