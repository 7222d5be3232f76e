' Declares the v1 ordering contract and the fixed value sets its messages carry, all bound to the
' XML namespace urn:msv3:v1. Msv3Bestellen has one operation, which is routed by its SOAP action
' and can fail with one of three typed faults. The enums are the vocabularies the XmlSerializer
' writes into those messages as member-name text.
Option Strict On
Option Explicit On


Namespace Bestellen
    
    ''' <summary>
    ''' XmlSerializer puts the member name, not the number, into the XML, so renaming NORMAL or any
    ''' sibling changes the wire value. The numbers only matter in-process, where an unassigned
    ''' field of this type holds 0, which is NORMAL.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
    Public Enum Auftragsart
        NORMAL = 0
        STAPEL = 1
        SONDER = 2
        VERSAND = 3
    End Enum
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
    Public Enum BestellungDefektgrund
        KeineAngabe = 0
        FehltZurzeit = 1
        ''' <summary>
        ''' At value 2 this v1 enum has NichtLieferbar, while the v2 enum of the same name has
        ''' HerstellerNichtLieferbar. Converting between the versions by name therefore fails for
        ''' this member, and only a conversion by number maps it.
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
    ''' Values 4 to 7 each sit exactly 4 above the plain case whose name they repeat. For example,
    ''' Verbund is 1 and KeineLieferungAberVerbundMoeglich is 5. Any arithmetic built on that offset
    ''' depends on this order.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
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
    ''' Members 1 to 3 end in the same words as BestellungRueckmeldungTyp values 1 to 3 and have the
    ''' same numbers, and Normal is 0 in both.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
    Public Enum Liefervorgabe
        Normal = 0
        MaxVerbund = 1
        MaxNachlieferung = 2
        MaxDispo = 3
    End Enum
    
    ''' <summary>
    ''' ConfigurationName is the contract name that endpoint entries in the application
    ''' configuration must reference. Changing it detaches configured clients from this interface.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="urn:msv3:v1", ConfigurationName:="Services.Bestellen.Msv3Bestellen")>  _
    Public Interface Msv3Bestellen
        
        ''' <summary>
        ''' The Action string, not the method name, identifies the message. ReplyAction "*" accepts
        ''' any reply action. SupportFaults lets the XmlSerializer handle the fault detail types
        ''' too, so callers can catch FaultException(Of ServerFaultInfo) and the other two. The
        ''' fault name ValidationFault differs from its type name.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:msv3:v1:Msv3:bestellen", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(ServerFaultInfo), Action:="urn:msv3:v1:Msv3:bestellen", Name:="ServerFaultInfo"),  _
         System.ServiceModel.FaultContractAttribute(GetType(ValidationFaultInfo), Action:="urn:msv3:v1:Msv3:bestellen", Name:="ValidationFault"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DenialOfServiceFault), Action:="urn:msv3:v1:Msv3:bestellen", Name:="DenialOfServiceFault"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function bestellen(ByVal request As bestellenRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> bestellenResponse
    End Interface
    
    ''' <summary>
    ''' An unassigned field of this type holds Nachfolgeprodukt (0), not an empty value.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
    Public Enum Substitutionsgrund
        Nachfolgeprodukt = 0
        ReUndParallelImport = 1
        Vorschlag = 2
    End Enum
End Namespace
