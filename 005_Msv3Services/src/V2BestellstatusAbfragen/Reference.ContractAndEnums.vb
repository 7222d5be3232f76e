' Declares the v2 contract for querying order status, together with the enums that appear in its
' reply, under urn:msv3:v2. The enums repeat those of V2Bestellen as separate types. The single
' operation is dispatched under an action name that differs from its method name.
Option Strict On
Option Explicit On


Namespace V2BestellstatusAbfragen
    
    ''' <summary>
    ''' This is separate from V2Bestellen.Auftragsart, so Option Strict On requires an explicit
    ''' CType between the two, which preserves the number.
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
    
    ''' <summary>
    ''' Same layout as the v1 Bestellstatus: an unassigned field holds KennungUnbekannt (0).
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Enum Bestellstatus
        KennungUnbekannt = 0
        BestellantwortNichtVerfuegbar = 1
        BestellantwortVerfuegbar = 2
    End Enum
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Enum BestellungDefektgrund
        KeineAngabe = 0
        FehltZurzeit = 1
        ''' <summary>
        ''' Matches V2Bestellen at every number, including HerstellerNichtLieferbar at 2. A CType
        ''' from that enum therefore keeps each meaning.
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
    ''' Identical in names and numbers to V2Bestellen.BestellungRueckmeldungTyp.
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
    ''' Numbers 1 to 3 line up with the same-named BestellungRueckmeldungTyp cases in this
    ''' namespace.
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
    ''' Endpoint configuration must reference this exact ConfigurationName to bind to the v2 status
    ''' contract.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="urn:msv3:v2", ConfigurationName:="Services.V2BestellstatusAbfragen.Msv3BestellstatusAbfragen")>  _
    Public Interface Msv3BestellstatusAbfragen
        
        ''' <summary>
        ''' The action ends in bestellantwortAbfragen, whereas the v1 status action ends in
        ''' bestellstatusAbfragen. The method keeps the v1 name. Dispatch follows the action, so
        ''' renaming the method is harmless, but editing the action string breaks the call.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:msv3:v2:Msv3:bestellantwortAbfragen", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(ServerFaultInfo), Action:="urn:msv3:v2:Msv3:bestellantwortAbfragen", Name:="ServerFaultInfo"),  _
         System.ServiceModel.FaultContractAttribute(GetType(ValidationFaultInfo), Action:="urn:msv3:v2:Msv3:bestellantwortAbfragen", Name:="ValidationFault"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DenialOfServiceFault), Action:="urn:msv3:v2:Msv3:bestellantwortAbfragen", Name:="DenialOfServiceFault"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function bestellstatusAbfragen(ByVal request As bestellstatusAbfragenRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> bestellstatusAbfragenResponse
    End Interface
    
    ''' <summary>
    ''' Same members as V2Bestellen.Substitutionsgrund, but a separate type.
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
