' Declares the client-side WCF contract for a remote single sign-on service. It has one operation,
' GetApplicationUrl, which sends a LogonParameter and gets back an ApplicationUrlAnswerParameter.
' ConfigurationName ties the contract to a client endpoint entry in the application configuration.
Imports System.ServiceModel

Namespace SsoService

    ''' <summary>
    ''' The Client Proxy to pass a request to the from WinApo Security Service running SSO service
    ''' </summary>
    <ServiceContractAttribute(Namespace:="http://www.lauer-fischer.de/SingleSignOn/", ConfigurationName:="SsoService.ISingleSignOnService")>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>
    Public Interface ISingleSignOnService

        ''' <summary>
        ''' The Action and ReplyAction strings must match the remote service exactly, or the call is
        ''' rejected. Server-side failures come back as FaultException(Of ExceptionDetail) rather
        ''' than a plain fault.
        ''' </summary>
        <OperationContractAttribute(Action:="http://www.lauer-fischer.de/SingleSignOn/ISingleSignOnService/GetApplicationUrl", ReplyAction:="http://www.lauer-fischer.de/SingleSignOn/ISingleSignOnService/GetApplicationUrlResponse"), _
         FaultContractAttribute(GetType(System.ServiceModel.FaultException(Of System.ServiceModel.ExceptionDetail)), Action:="http://www.lauer-fischer.de/SingleSignOn/ISingleSignOnService/GetApplicationUrlFaultExceptionOf_ExceptionDetailFault", Name:="FaultExceptionOfExceptionDetail5kw_S335K", Namespace:="http://schemas.datacontract.org/2004/07/System.ServiceModel")>
        Function GetApplicationUrl(logon As LogonParameter) As ApplicationUrlAnswerParameter
    End Interface

End Namespace
