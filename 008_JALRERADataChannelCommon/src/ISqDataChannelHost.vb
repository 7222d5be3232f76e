''' <summary>
''' Host Interface
''' </summary>
Public Interface ISqDataChannelHost

  ''' <summary>
  ''' Name of the host, e.g. system type desk or consultant...
  ''' </summary>
  Property Name As String

  ''' <summary>
  ''' ad on of the host per instance
  ''' </summary>
  ReadOnly Property AddOn As ISQDataChannelAddOn

  ''' <summary>
  '''  assembly version of a property Version
  ''' </summary>
  ReadOnly Property AddOnVersion As String

  ''' <summary>
  ''' Frees a share object that is marked for recycling
  ''' </summary>
  ''' <param name="a">addon to release.</param>
  Function ReleaseAddon(ByRef a As ISQDataChannelAddOn) As Boolean

  ''' <summary>
  ''' Returns a configuration value or an empty string if no config was found.
  ''' </summary>
  ''' <param name="name">Name of the config to read</param>
  Function GetConfig(name As String) As String

  ''' <summary>
  ''' Return singleton instance of SERVICES by name
  ''' </summary>
  ''' <param name="sServiceName"></param>
  ''' <returns></returns>
  Function GetObject(sServiceName As String) As Object

  ''' <summary>
  ''' Notifies of Global events or something else have happened
  ''' </summary>
  ''' <param name="name"></param>
  ''' <param name="param"></param>
  Sub NotifyEvent(name As String, param As Object)

  ''' <summary>
  ''' addon can register a BGW
  ''' </summary>
  ''' <param name="worker"></param>
  Sub RegisterBackgroundWorker(worker As ISQDataChannelBackgroundWorker)

  ''' <summary>
  ''' addon can register a BGW to distpach msg to other instances
  ''' </summary>
  ''' <param name="worker"></param>
  Sub RegisterMessageBroker(worker As ISQDataChannelBackgroundWorker)

  ''' <summary>
  ''' Checks if a message has been dispatched or not
  ''' must be checked from all instances of Services and Addons
  ''' Keep a dispatch list in the hosts of messages that have been processed once. No message can be added twice.
  ''' </summary>
  ''' <param name="id"></param>
  ''' <returns></returns>
  Function IsMessageDispatched(id As Long) As Boolean

  ''' <summary>
  ''' DispatchMessage from Broker to Instances for processing
  ''' </summary>
  ''' <param name="msg"></param>
  Sub DispatchMessage(msg As JALRERA.DataChannel.Common.SqMessage)

  ''' <summary>
  ''' Checks a received XML document and reports the result as a Boolean. Partner is ByRef, so the
  ''' implementation can assign the item the caller sees afterwards. Code that passes in a partner
  ''' must not assume it is unchanged after the call, even when the check returns False.
  ''' </summary>
  Function CheckUser(xmldoc As System.Xml.XmlDocument, ByRef partner As CommunicationDataItem) As Boolean

  ''' <summary>
  ''' AgentCount can be both read and written, unlike AddOn and AddOnVersion, which are read-only.
  ''' Any caller holding the host can change it, so readers should not cache it.
  ''' </summary>
  Property AgentCount As Integer

  Property AddOnPath As String
  Property Zentenor3ExePath As String
  Property Zentenor3DBSection As String
  Property TimerIntervall As Integer
  ReadOnly Property PlugInCount As Integer
  ReadOnly Property MQThreadNeeded As Boolean

End Interface
