' Declares the WCF service contract through which a client sends a logon parameter to the single
' sign-on service and gets back an application URL answer.
Option Strict On
Option Explicit On

Imports System
Imports System.Xml.Serialization

Namespace SsoService
    
    ''' <summary>
    ''' ConfigurationName must match the contract named in the client endpoint configuration, or the
    ''' endpoint settings cannot be found for this contract.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://www.sso-portal.example/SingleSignOn/", ConfigurationName:="SsoService.ISingleSignOnService")>  _
    Public Interface ISingleSignOnService
        
        ''' <summary>
        ''' Action and ReplyAction must equal the service's SOAP action strings exactly. A
        ''' server-side fault arrives as FaultException(Of ExceptionDetail).
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.sso-portal.example/SingleSignOn/ISingleSignOnService/GetApplicationUrl", ReplyAction:="http://www.sso-portal.example/SingleSignOn/ISingleSignOnService/GetApplicationUrlResp"& _ 
            "onse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(System.ServiceModel.FaultException(Of System.ServiceModel.ExceptionDetail)), Action:="http://www.sso-portal.example/SingleSignOn/ISingleSignOnService/GetApplicationUrlFaultExceptio"& _ 
            "nOf_ExceptionDetailFault", Name:="FaultExceptionOfExceptionDetail5kw_S335K", [Namespace]:="http://schemas.datacontract.org/2004/07/System.ServiceModel")>  _
        Function GetApplicationUrl(ByVal logon As LogonParameter) As ApplicationUrlAnswerParameter
        
    End Interface
    
End Namespace
