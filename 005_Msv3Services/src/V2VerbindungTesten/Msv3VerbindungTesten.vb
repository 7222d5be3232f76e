Option Strict On
Option Explicit On


Namespace V2VerbindungTesten
    
    ''' <summary>
    ''' Declares the WCF service contract for a single request-reply operation under the urn:msv3:v2
    ''' namespace. It takes a verbindungTestenRequest and returns a verbindungTestenResponse, and
    ''' incoming messages are matched on the v2 Action. ReplyAction "*" lets the reply carry any
    ''' action value. All three declared faults reuse the request Action. The ValidationFaultInfo
    ''' detail travels under the name ValidationFault. Endpoint configuration finds the contract
    ''' through its ConfigurationName.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="urn:msv3:v2", ConfigurationName:="Services.V2VerbindungTesten.Msv3VerbindungTesten")>  _
    Public Interface Msv3VerbindungTesten
        
        ''' <summary>
        ''' Unlike the other v2 contracts, this one has no XmlSerializerFormat, so WCF's default
        ''' DataContractSerializer handles its messages and faults.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:msv3:v2:Msv3:verbindungTesten", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(ServerFaultInfo), Action:="urn:msv3:v2:Msv3:verbindungTesten", Name:="ServerFaultInfo"),  _
         System.ServiceModel.FaultContractAttribute(GetType(ValidationFaultInfo), Action:="urn:msv3:v2:Msv3:verbindungTesten", Name:="ValidationFault"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DenialOfServiceFault), Action:="urn:msv3:v2:Msv3:verbindungTesten", Name:="DenialOfServiceFault")>  _
        Function verbindungTesten(ByVal request As verbindungTestenRequest) As verbindungTestenResponse
    End Interface
End Namespace
