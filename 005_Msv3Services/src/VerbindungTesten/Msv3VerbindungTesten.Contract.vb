Option Strict On
Option Explicit On


Namespace VerbindungTesten
    
    ''' <summary>
    ''' Declares the v1 counterpart of the V2VerbindungTesten contract, with the same operation
    ''' signature, the same ReplyAction "*" and the same three faults, all under urn:msv3:v1. The
    ''' two interfaces share a name, so they coexist only because they sit in different namespaces
    ''' and carry different ConfigurationName values. That lets a host expose both endpoints side by
    ''' side, telling them apart by Action.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="urn:msv3:v1", ConfigurationName:="Services.VerbindungTesten.Msv3VerbindungTesten")>  _
    Public Interface Msv3VerbindungTesten
        
        ''' <summary>
        ''' This is the v1 Action. With no XmlSerializerFormat, WCF's default DataContractSerializer
        ''' handles messages and the three declared faults.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:msv3:v1:Msv3:verbindungTesten", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(ServerFaultInfo), Action:="urn:msv3:v1:Msv3:verbindungTesten", Name:="ServerFaultInfo"),  _
         System.ServiceModel.FaultContractAttribute(GetType(ValidationFaultInfo), Action:="urn:msv3:v1:Msv3:verbindungTesten", Name:="ValidationFault"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DenialOfServiceFault), Action:="urn:msv3:v1:Msv3:verbindungTesten", Name:="DenialOfServiceFault")>  _
        Function verbindungTesten(ByVal request As verbindungTestenRequest) As verbindungTestenResponse
    End Interface
End Namespace
