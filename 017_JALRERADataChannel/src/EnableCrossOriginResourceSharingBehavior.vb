Imports System.ServiceModel.Channels
Imports System.ServiceModel.Description
Imports System.ServiceModel.Dispatcher

''' <summary>
''' Lets browser pages of other origins call the host's web service (CORS answer headers).
''' </summary>
Public Class EnableCrossOriginResourceSharingBehavior
    Implements IEndpointBehavior

    ''' <summary>
    ''' No binding parameters are needed, because the behavior acts only on dispatched replies.
    ''' </summary>
    Public Sub AddBindingParameters(endpoint As ServiceEndpoint, bindingParameters As BindingParameterCollection) Implements IEndpointBehavior.AddBindingParameters
    End Sub

    ''' <summary>
    ''' Left empty because the behavior changes only service-side replies, not clients.
    ''' </summary>
    Public Sub ApplyClientBehavior(endpoint As ServiceEndpoint, clientRuntime As ClientRuntime) Implements IEndpointBehavior.ApplyClientBehavior
    End Sub

    Public Sub ApplyDispatchBehavior(endpoint As ServiceEndpoint, endpointDispatcher As EndpointDispatcher) Implements IEndpointBehavior.ApplyDispatchBehavior
        ' Every reply dispatched through this endpoint passes the inspector, so each answer gets
        ' the CORS headers.
        endpointDispatcher.DispatchRuntime.MessageInspectors.Add(New CorsHeaderInspector())
    End Sub

    Public Sub Validate(endpoint As ServiceEndpoint) Implements IEndpointBehavior.Validate
    End Sub

    ''' <summary>
    ''' Leaves requests untouched and adds the three CORS headers to each outgoing reply.
    ''' </summary>
    Private Class CorsHeaderInspector
        Implements IDispatchMessageInspector

        Public Function AfterReceiveRequest(ByRef request As Message, channel As System.ServiceModel.IClientChannel, instanceContext As System.ServiceModel.InstanceContext) As Object Implements IDispatchMessageInspector.AfterReceiveRequest
            ' No correlation state is needed, so BeforeSendReply receives Nothing.
            Return Nothing
        End Function

        Public Sub BeforeSendReply(ByRef reply As Message, correlationState As Object) Implements IDispatchMessageInspector.BeforeSendReply
            ' Without a reply message there are no headers to add.
            If reply Is Nothing Then Return
            Dim prop As HttpResponseMessageProperty = Nothing
            ' An existing HTTP property is reused so that headers and status already set on it
            ' stay. Otherwise a new one is attached, without which the headers would not reach the
            ' HTTP answer.
            If reply.Properties.ContainsKey(HttpResponseMessageProperty.Name) Then
                prop = TryCast(reply.Properties(HttpResponseMessageProperty.Name), HttpResponseMessageProperty)
            Else
                prop = New HttpResponseMessageProperty()
                reply.Properties.Add(HttpResponseMessageProperty.Name, prop)
            End If
            ' Allows every origin. The listed methods and headers cover browser preflight
            ' (OPTIONS) and POSTs with a Content-Type.
            prop.Headers.Add("Access-Control-Allow-Origin", "*")
            prop.Headers.Add("Access-Control-Allow-Methods", "POST, GET, OPTIONS")
            prop.Headers.Add("Access-Control-Allow-Headers", "Content-Type, Accept")
        End Sub
    End Class
End Class
