' Declares the v2 delivery-notice contract with three operations, plus the order-type enum its
' messages use. All three share the server, denial-of-service and validation faults and the
' Msv3FaultInfo known type. Only the history query adds a fault for an unknown document or
' barcode.
Option Strict On
Option Explicit On


Namespace V2Lieferavis
    
    ''' <summary>
    ''' This is a separate type from the Auftragsart enums of the ordering namespaces, with the same
    ''' four names and numbers, so crossing between them needs an explicit CType.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Enum Auftragsart
        NORMAL = 0
        STAPEL = 1
        SONDER = 2
        VERSAND = 3
    End Enum
    
    ''' <summary>
    ''' All three operations share this one contract and configuration name, so a single configured
    ''' endpoint serves all of them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="urn:msv3:v2", ConfigurationName:="Services.V2Lieferavis.Msv3Lieferavis")>  _
    Public Interface Msv3Lieferavis
        
        ''' <summary>
        ''' The return value is mapped to the message part named "return", as in the other
        ''' contracts.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:msv3:v2:Msv3:lieferavisAbfrageNeu", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(ServerFaultInfo), Action:="urn:msv3:v2:Msv3:lieferavisAbfrageNeu", Name:="ServerFaultInfo"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DenialOfServiceFault), Action:="urn:msv3:v2:Msv3:lieferavisAbfrageNeu", Name:="DenialOfServiceFault"),  _
         System.ServiceModel.FaultContractAttribute(GetType(ValidationFaultInfo), Action:="urn:msv3:v2:Msv3:lieferavisAbfrageNeu", Name:="ValidationFault"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Msv3FaultInfo))>  _
        Function lieferavisAbfrageNeu(ByVal request As lieferavisAbfrageNeuRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> lieferavisAbfrageNeuResponse
        
        ''' <summary>
        ''' This operation has no MessageParameter attribute on its result. The reply part is
        ''' therefore named after the default for the operation rather than "return", so any code
        ''' that matches reply parts by name must allow for that difference.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:msv3:v2:Msv3:lieferavisBestaetigen", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(ServerFaultInfo), Action:="urn:msv3:v2:Msv3:lieferavisBestaetigen", Name:="ServerFaultInfo"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DenialOfServiceFault), Action:="urn:msv3:v2:Msv3:lieferavisBestaetigen", Name:="DenialOfServiceFault"),  _
         System.ServiceModel.FaultContractAttribute(GetType(ValidationFaultInfo), Action:="urn:msv3:v2:Msv3:lieferavisBestaetigen", Name:="ValidationFault"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Msv3FaultInfo))>  _
        Function lieferavisBestaetigen(ByVal request As lieferavisBestaetigenRequest) As lieferavisBestaetigenResponse
        
        ''' <summary>
        ''' This is the only operation here that declares LieferscheinOderBarcodeUnbekanntFaultInfo.
        ''' Callers of the other two will not receive that fault as a typed FaultException.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:msv3:v2:Msv3:lieferavisAbfrageHist", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(ServerFaultInfo), Action:="urn:msv3:v2:Msv3:lieferavisAbfrageHist", Name:="ServerFaultInfo"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DenialOfServiceFault), Action:="urn:msv3:v2:Msv3:lieferavisAbfrageHist", Name:="DenialOfServiceFault"),  _
         System.ServiceModel.FaultContractAttribute(GetType(ValidationFaultInfo), Action:="urn:msv3:v2:Msv3:lieferavisAbfrageHist", Name:="ValidationFault"),  _
         System.ServiceModel.FaultContractAttribute(GetType(LieferscheinOderBarcodeUnbekanntFaultInfo), Action:="urn:msv3:v2:Msv3:lieferavisAbfrageHist", Name:="LieferscheinOderBarcodeUnbekanntFaultInfo"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Msv3FaultInfo))>  _
        Function lieferavisAbfrageHist(ByVal request As lieferavisAbfrageHistRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> lieferavisAbfrageHistResponse
    End Interface
End Namespace
