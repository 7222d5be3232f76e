' Declares the v1 order-status query contract and its enums under urn:msv3:v1. The enums repeat
' those of the ordering contract member for member, but they live in their own .NET namespace and
' are therefore separate types. Msv3BestellstatusAbfragen exposes one operation with the same
' three fault contracts as ordering.
Option Strict On
Option Explicit On


Namespace BestellstatusAbfragen
    
    ''' <summary>
    ''' This type is distinct from Bestellen.Auftragsart even though the values are identical. Under
    ''' Option Strict On, moving a value between the two needs an explicit CType, which carries the
    ''' number across.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
    Public Enum Auftragsart
        NORMAL = 0
        STAPEL = 1
        SONDER = 2
        VERSAND = 3
    End Enum
    
    ''' <summary>
    ''' KennungUnbekannt is 0, so a status field that was never assigned reads as that member rather
    ''' than as anything else.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
    Public Enum Bestellstatus
        KennungUnbekannt = 0
        BestellantwortNichtVerfuegbar = 1
        BestellantwortVerfuegbar = 2
    End Enum
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
    Public Enum BestellungDefektgrund
        KeineAngabe = 0
        FehltZurzeit = 1
        ''' <summary>
        ''' As in the ordering contract, value 2 is named NichtLieferbar here. The v2 status enum
        ''' names that slot HerstellerNichtLieferbar, so mapping between versions by name fails for
        ''' it.
        ''' </summary>
        NichtLieferbar = 2
        NurDirekt = 3
        NichtGefuehrt = 4
        ArtikelNrUnbekannt = 5
        AusserHandel = 6
        KeinBezug = 7
        Transportausschluss = 8
    End Enum
    
    ''' <summary>
    ''' The layout matches Bestellen.BestellungRueckmeldungTyp exactly, with the same names at the
    ''' same numbers 0 to 8. A CType between the two enums therefore keeps the meaning of every
    ''' member.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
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
    ''' Numbers 1 to 3 line up with the same-named cases of BestellungRueckmeldungTyp in this
    ''' namespace.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
    Public Enum Liefervorgabe
        Normal = 0
        MaxVerbund = 1
        MaxNachlieferung = 2
        MaxDispo = 3
    End Enum
    
    ''' <summary>
    ''' The configuration name differs from the ordering contract only in its middle segment.
    ''' Endpoint entries must use this exact string to bind to the status contract.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="urn:msv3:v1", ConfigurationName:="Services.BestellstatusAbfragen.Msv3BestellstatusAbfragen")>  _
    Public Interface Msv3BestellstatusAbfragen
        
        ''' <summary>
        ''' The action urn:msv3:v1:Msv3:bestellstatusAbfragen is what the service dispatches on. The
        ''' fault names here match those of the v1 ordering operation, so fault handling can be
        ''' shared by fault type.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:msv3:v1:Msv3:bestellstatusAbfragen", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(ServerFaultInfo), Action:="urn:msv3:v1:Msv3:bestellstatusAbfragen", Name:="ServerFaultInfo"),  _
         System.ServiceModel.FaultContractAttribute(GetType(ValidationFaultInfo), Action:="urn:msv3:v1:Msv3:bestellstatusAbfragen", Name:="ValidationFault"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DenialOfServiceFault), Action:="urn:msv3:v1:Msv3:bestellstatusAbfragen", Name:="DenialOfServiceFault"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function bestellstatusAbfragen(ByVal request As bestellstatusAbfragenRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> bestellstatusAbfragenResponse
    End Interface
    
    ''' <summary>
    ''' The member set and numbers are identical to Bestellen.Substitutionsgrund, but the type is
    ''' separate.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
    Public Enum Substitutionsgrund
        Nachfolgeprodukt = 0
        ReUndParallelImport = 1
        Vorschlag = 2
    End Enum
End Namespace
