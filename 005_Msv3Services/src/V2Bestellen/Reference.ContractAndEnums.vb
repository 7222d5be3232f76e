' Declares the v2 ordering contract and its enums under urn:msv3:v2. The shapes mirror v1, but the
' changed XML namespace means v1 and v2 messages cannot stand in for each other even where member
' names match. The operation keeps the same three fault contracts as in v1.
Option Strict On
Option Explicit On


Namespace V2Bestellen
    
    ''' <summary>
    ''' The namespace urn:msv3:v2 makes this a different XML type from the v1 Auftragsart. A v1
    ''' document therefore will not deserialize into this enum even though all four names agree.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Enum Auftragsart
        NORMAL = 0
        STAPEL = 1
        SONDER = 2
        VERSAND = 3
    End Enum
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Enum BestellungDefektgrund
        KeineAngabe = 0
        FehltZurzeit = 1
        ''' <summary>
        ''' Value 2 is renamed from the v1 NichtLieferbar. Converting v1 to v2 by number maps it
        ''' here, while Enum.Parse on the v1 name throws.
        ''' </summary>
        HerstellerNichtLieferbar = 2
        NurDirekt = 3
        NichtGefuehrt = 4
        ArtikelNrUnbekannt = 5
        AusserHandel = 6
        KeinBezug = 7
        Transportausschluss = 8
    End Enum
    
    ''' <summary>
    ''' The names and numbers 0 to 8 are unchanged from v1, and values 4 to 7 still sit 4 above the
    ''' plain case they name.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Enum BestellungRueckmeldungTyp
        Normal = 0
        Verbund = 1
        Nachlieferung = 2
        Dispo = 3
        KeineLieferungAberNormalMoeglich = 4
        KeineLieferungAberVerbundMoeglich = 5
        KeineLieferungAberNachlieferungMoeglich = 6
        KeineLieferungAberDispoMoeglich = 7
        NichtLieferbar = 8
    End Enum
    
    ''' <summary>
    ''' This enum is identical to the v1 Liefervorgabe apart from its XML namespace.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Enum Liefervorgabe
        Normal = 0
        MaxVerbund = 1
        MaxNachlieferung = 2
        MaxDispo = 3
    End Enum
    
    ''' <summary>
    ''' The configuration name carries the V2Bestellen segment. It is what separates this contract
    ''' from the v1 Msv3Bestellen, which has the same interface name in a different .NET namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="urn:msv3:v2", ConfigurationName:="Services.V2Bestellen.Msv3Bestellen")>  _
    Public Interface Msv3Bestellen
        
        ''' <summary>
        ''' Only the version segment of the Action differs from v1. A v1 endpoint will reject this
        ''' message because dispatch matches the full action string.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:msv3:v2:Msv3:bestellen", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(ServerFaultInfo), Action:="urn:msv3:v2:Msv3:bestellen", Name:="ServerFaultInfo"),  _
         System.ServiceModel.FaultContractAttribute(GetType(ValidationFaultInfo), Action:="urn:msv3:v2:Msv3:bestellen", Name:="ValidationFault"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DenialOfServiceFault), Action:="urn:msv3:v2:Msv3:bestellen", Name:="DenialOfServiceFault"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function bestellen(ByVal request As bestellenRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> bestellenResponse
    End Interface
    
    ''' <summary>
    ''' The member set matches the v1 enum.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Enum Substitutionsgrund
        Nachfolgeprodukt = 0
        ReUndParallelImport = 1
        Vorschlag = 2
    End Enum
End Namespace
