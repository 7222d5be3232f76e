Imports System.Collections.Generic
Imports System.ServiceModel
Imports System.ServiceModel.Web
''' <summary>
''' Implemented by SqServiceApi, and hosted through SqServiceHost using a ServiceHost built for that
''' type.
''' </summary>
<ServiceContract()>
Public Interface ISqServiceApi

#Region "ISqApi"
    ' NOTE: Add [OperationContract] to any methods that represent service operations.
    <WebGet(UriTemplate:="test")>
    <OperationContract()>
    Function Test() As String

    ''' <summary>
    ''' The {name} placeholder binds the URL path segment to the name parameter as a string.
    ''' </summary>
    <WebGet(UriTemplate:="GetPlugin/{name}")>
    <OperationContract()>
    Function GetPlugin(name As String) As SqsPlugin

    <WebGet(UriTemplate:="plugins")>
    <OperationContract()>
    Function GetAllPlugins() As List(Of SqsPlugin)

    ''' <summary>
    ''' This is the only POST operation, so the SqsPlugin argument arrives in the request body
    ''' rather than in the URL.
    ''' </summary>
    <WebInvoke(Method:="POST", UriTemplate:="InstallPlugin")>
    <OperationContract()>
    Function InstallPlugin(p As SqsPlugin) As String
#End Region
#Region "Control"
    ''' <summary>
    ''' The control operations use GET, so a plain request to /start, /stop or /pause triggers them.
    ''' </summary>
    <OperationContract()>
    <WebGet(UriTemplate:="/status")>
    Function Status() As String

    <OperationContract()>
    <WebGet(UriTemplate:="/start")>
    Function StartPlugins() As String

    <OperationContract()>
    <WebGet(UriTemplate:="/stop")>
    Function StopPlugins() As String

    <OperationContract()>
    <WebGet(UriTemplate:="/pause")>
    Function PausePlugins() As String

    <OperationContract()>
    <WebGet(UriTemplate:="/logfiles")>
    Function GetLogFileNames() As String()

    ''' <summary>
    ''' UriTemplate path variables bind only to string parameters, so nr arrives as text and the
    ''' implementation converts it.
    ''' </summary>
    <OperationContract()>
    <WebGet(UriTemplate:="/logfile/{nr}")>
    Function GetLogFile(nr As String) As String
#End Region
End Interface
