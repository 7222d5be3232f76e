Imports System.Xml

''' <summary>
''' Addons are IDisposable, so whoever holds one must dispose it when done.
''' </summary>
Public Interface ISQDataChannelAddOn
  Inherits IDisposable

  ''' <summary>
  ''' Host of this addon
  ''' </summary>
  Property Host As ISqDataChannelHost

  ''' <summary>
  ''' Id of this addon
  ''' </summary>
  Property AddonId As Integer

  ''' <summary>
  ''' Global Init with the host as parameter
  ''' </summary>
  ''' <param name="bgwList"></param>
  Function GlobalInit(ByRef bgwList As List(Of ISQDataChannelBackgroundWorker)) As Boolean

  ''' <summary>
  ''' Init after globalinit
  ''' </summary>
  Sub Init()

  ''' <summary>
  ''' We dont knw which addon is hosted so we cant use an individual return type for a db function
  ''' </summary>
  ''' <param name="sPathToIniFile"></param>
  ''' <param name="sIniSection"></param>
  Function InitDB(sPathToIniFile As String, Optional sIniSection As String = "") As Long

  ''' <summary>
  ''' This message will be called after a message was generated and the destination Item is stored hier
  ''' </summary>
  ''' <param name="Item"></param>
  Function InitPartner(ByRef Item As CommunicationDataItem) As Long

  ''' <summary>
  ''' message to the addon for processing.
  ''' </summary>
  ''' <param name="xmldoc"></param>
  ''' <param name="partner"></param>
  ''' <returns>should return an error message or null</returns>
  Function MessageReceived(xmldoc As XmlDocument, ByRef partner As JALRERA.DataChannel.Common.CommunicationDataItem) As String

  ''' <summary>
  ''' Check Message que if the addon has new messages to send
  ''' </summary>
  Sub CheckMessageQueue()

  ''' <summary>
  ''' true if this addon is free for new tasks
  ''' </summary>
  Property IsFree As Boolean

  ''' <summary>
  ''' checks if the addon instance is out of Date
  ''' </summary>
  ''' <returns></returns>
  Function CheckAddonOutOfDate(expiration As Integer) As Boolean

  ''' <summary>
  ''' Takes a message type name as a plain string, with no enum to constrain it.
  ''' </summary>
  Sub FilterMessage(msgType As String)


  ''' <summary>
  ''' The dictionary is passed ByRef, so the implementation may replace the caller's instance as
  ''' well as fill it.
  ''' </summary>
  Sub GetMessageFilteredLS(ByRef dic As Dictionary(Of String, Boolean))

  ''' <summary>
  ''' Active and archived messages come back as two separate lists of MessageRecord.
  ''' </summary>
  Function GetActiveMessages() As List(Of MessageRecord)
  Function GetArchiveMessages() As List(Of MessageRecord)

  ''' <summary>
  ''' Takes a single MessageRecord, the same type returned by the two list functions.
  ''' </summary>
  Sub Reactivate(m As JALRERA.DataChannel.Common.MessageRecord)

  Function WorkNotify(xmldoc As XmlDocument) As Boolean
  Function DoExtendedMessageHandling(doc As XmlDocument) As Boolean
End Interface
