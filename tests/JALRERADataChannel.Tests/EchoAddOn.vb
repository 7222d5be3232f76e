' Test double: an add-on of the tests' own, named by <AddOn> in the test's sqDataChannel config,
' loaded by the data channel host from its DLL and called through ISQDataChannelAddOn. It answers a
' message with its type, the partner the host found for the login and its number of positions.
' (This assembly uses no xunit types in class signatures, so the host can load its types alone.)
Imports System.Xml
Imports JALRERA.DataChannel.Common

Public Class EchoAddOn
    Implements ISQDataChannelAddOn

    Public Property Host As ISqDataChannelHost Implements ISQDataChannelAddOn.Host
    Public Property AddonId As Integer Implements ISQDataChannelAddOn.AddonId
    Public Property IsFree As Boolean Implements ISQDataChannelAddOn.IsFree

    Public Function GlobalInit(ByRef bgwList As List(Of ISQDataChannelBackgroundWorker)) As Boolean Implements ISQDataChannelAddOn.GlobalInit
        Return False
    End Function

    Public Sub Init() Implements ISQDataChannelAddOn.Init
    End Sub

    Public Function InitDB(sPathToIniFile As String, Optional sIniSection As String = "") As Long Implements ISQDataChannelAddOn.InitDB
        Return 1
    End Function

    Public Function InitPartner(ByRef Item As CommunicationDataItem) As Long Implements ISQDataChannelAddOn.InitPartner
        Return 1
    End Function

    Public Function MessageReceived(xmldoc As XmlDocument, ByRef partner As CommunicationDataItem) As String Implements ISQDataChannelAddOn.MessageReceived
        Return XmlHelper.GetAllOkResponse(String.Format("{0};{1};{2}", XmlHelper.GetRequestType(xmldoc), partner.name, xmldoc.SelectNodes("/Request/Data/Position").Count))
    End Function

    Public Sub CheckMessageQueue() Implements ISQDataChannelAddOn.CheckMessageQueue
    End Sub

    Public Function CheckAddonOutOfDate(expiration As Integer) As Boolean Implements ISQDataChannelAddOn.CheckAddonOutOfDate
        Return True
    End Function

    Public Sub FilterMessage(msgType As String) Implements ISQDataChannelAddOn.FilterMessage
    End Sub

    Public Sub GetMessageFilteredLS(ByRef dic As Dictionary(Of String, Boolean)) Implements ISQDataChannelAddOn.GetMessageFilteredLS
    End Sub

    Public Function GetActiveMessages() As List(Of MessageRecord) Implements ISQDataChannelAddOn.GetActiveMessages
        Return New List(Of MessageRecord)
    End Function

    Public Function GetArchiveMessages() As List(Of MessageRecord) Implements ISQDataChannelAddOn.GetArchiveMessages
        Return New List(Of MessageRecord)
    End Function

    Public Sub Reactivate(m As MessageRecord) Implements ISQDataChannelAddOn.Reactivate
    End Sub

    Public Function WorkNotify(xmldoc As XmlDocument) As Boolean Implements ISQDataChannelAddOn.WorkNotify
        Return True
    End Function

    Public Function DoExtendedMessageHandling(doc As XmlDocument) As Boolean Implements ISQDataChannelAddOn.DoExtendedMessageHandling
        Return True
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
