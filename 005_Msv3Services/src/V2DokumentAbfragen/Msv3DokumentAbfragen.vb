' Declares the v2 document-query contract: one operation with three typed faults and an extra
' known type for fault details.
Option Strict On
Option Explicit On


Namespace V2DokumentAbfragen
    
    ''' <summary>
    ''' Endpoint configuration binds to this contract by the ConfigurationName shown.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="urn:msv3:v2", ConfigurationName:="Services.V2DokumentAbfragen.Msv3DokumentAbfragen")>  _
    Public Interface Msv3DokumentAbfragen
        
        ''' <summary>
        ''' ServiceKnownType registers Msv3FaultInfo with this operation's serializer, so that a
        ''' value of that type can be read where its exact type is not otherwise declared. The fault
        ''' contracts are listed in a different order from the ordering contracts, which has no
        ''' effect on matching.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:msv3:v2:Msv3:dokumentAbfragen", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(ServerFaultInfo), Action:="urn:msv3:v2:Msv3:dokumentAbfragen", Name:="ServerFaultInfo"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DenialOfServiceFault), Action:="urn:msv3:v2:Msv3:dokumentAbfragen", Name:="DenialOfServiceFault"),  _
         System.ServiceModel.FaultContractAttribute(GetType(ValidationFaultInfo), Action:="urn:msv3:v2:Msv3:dokumentAbfragen", Name:="ValidationFault"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Msv3FaultInfo))>  _
        Function dokumentAbfragen(ByVal request As dokumentAbfragenRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> dokumentAbfragenResponse
    End Interface
End Namespace
