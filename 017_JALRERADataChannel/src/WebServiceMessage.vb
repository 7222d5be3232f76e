Imports System.IO
Imports System.ServiceModel
Imports System.ServiceModel.Web
Imports System.Xml
Imports JALRERA.Common
Imports JALRERA.DataChannel.Common

''' <summary>
''' What the hosts' web services do with a message: find the host whose web service received it,
''' check the partner's login, hand the message to the host's add-on and return its answer.
''' </summary>
Friend Class WebServiceMessage

    Friend Shared Function Answer(ByVal data As Stream) As Stream
        Dim sAnswer As String
        Try
            Dim sMessage As String
            Using reader As New StreamReader(data, System.Text.Encoding.UTF8)
                sMessage = reader.ReadToEnd()
            End Using
            sAnswer = HandleMessage(GetHost(), sMessage)
        Catch ex As Exception
            Log.Error(ex, LogHelpers.CurrentMethodInfo(1), "")
            sAnswer = XmlHelper.GetFehlerResponse(System.Security.SecurityElement.Escape(ex.Message))
        End Try
        If WebOperationContext.Current IsNot Nothing Then
            WebOperationContext.Current.OutgoingResponse.ContentType = "text/xml; charset=utf-8"
        End If
        Return New MemoryStream(System.Text.Encoding.UTF8.GetBytes(sAnswer))
    End Function

    ''' <summary>
    ''' The host whose web service host serves the current call.
    ''' </summary>
    Private Shared Function GetHost() As Host
        Dim serviceHost As ServiceHostBase = OperationContext.Current.Host
        For Each h As Host In Process.TheProcess.Hosts
            If h.WSHost Is serviceHost Then Return h
        Next
        Return Nothing
    End Function

    Friend Shared Function HandleMessage(ByVal host As Host, ByVal sMessage As String) As String
        Dim ok As Boolean
        Dim xmldoc As XmlDocument = XmlHelper.ToXmlDocument(sMessage, ok)
        If Not ok OrElse xmldoc Is Nothing Then Return XmlHelper.GetNoValidXMLResponse()
        If host Is Nothing Then Return XmlHelper.GetFehlerResponse()

        Dim partner As CommunicationDataItem = Nothing
        If Not host.CheckUser(xmldoc, partner) Then Return XmlHelper.GetUserNotValidResponse()

        Dim addOn As ISQDataChannelAddOn = host.AddOn
        If addOn Is Nothing Then
            Log.WarnFormat("{0}: no add-on could be loaded from '{1}'", host.Name, host.AddOnPath)
            Return XmlHelper.GetFehlerResponse()
        End If
        Try
            Return addOn.MessageReceived(xmldoc, partner)
        Finally
            host.ReleaseAddon(addOn)
        End Try
    End Function
End Class
