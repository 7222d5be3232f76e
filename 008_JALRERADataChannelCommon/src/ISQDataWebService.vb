Imports System.IO
Imports System.ServiceModel
Imports System.ServiceModel.Web

''' <summary>
''' Interface for webservices
''' </summary>
<ServiceContract()>
Public Interface ISQDataWebService

  ''' <summary>
  ''' Used, to send an existing xmlMEssage
  ''' </summary>
  ''' <param name="data">stream containing the xml</param>
  ''' <returns>Receives a stream containing an answer xml.</returns>
  <OperationContract()>
  <WebInvoke(Method:="POST", UriTemplate:="/Message", BodyStyle:=WebMessageBodyStyle.Bare, ResponseFormat:=WebMessageFormat.Json, RequestFormat:=WebMessageFormat.Json)>
  Function Message(data As Stream) As Stream

End Interface
