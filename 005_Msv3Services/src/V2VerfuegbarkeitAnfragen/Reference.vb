' Declares the v2 availability-query contract and the enums that appear in its request and reply,
' under urn:msv3:v2. The defect-reason enum here does not line up numerically with the ordering
' one, so values must be mapped by name. ArtikelMenge and Msv3FaultInfo are registered as known
' types on the operation.
Option Strict On
Option Explicit On


Namespace V2VerfuegbarkeitAnfragen
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="urn:msv3:v2", ConfigurationName:="Services.V2VerfuegbarkeitAnfragen.Msv3VerfuegbarkeitAnfragen")>  _
    Public Interface Msv3VerfuegbarkeitAnfragen
        
        ''' <summary>
        ''' The two ServiceKnownType entries add ArtikelMenge and Msv3FaultInfo to the operation's
        ''' serializer, so it can handle instances of those types where its exact type is not
        ''' otherwise declared.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:msv3:v2:Msv3:verfuegbarkeitAnfragen", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(ServerFaultInfo), Action:="urn:msv3:v2:Msv3:verfuegbarkeitAnfragen", Name:="ServerFaultInfo"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DenialOfServiceFault), Action:="urn:msv3:v2:Msv3:verfuegbarkeitAnfragen", Name:="DenialOfServiceFault"),  _
         System.ServiceModel.FaultContractAttribute(GetType(ValidationFaultInfo), Action:="urn:msv3:v2:Msv3:verfuegbarkeitAnfragen", Name:="ValidationFault"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Msv3FaultInfo)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ArtikelMenge))>  _
        Function verfuegbarkeitAnfragen(ByVal request As verfuegbarkeitAnfragenRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> verfuegbarkeitAnfragenResponse
    End Interface
    
    ''' <summary>
    ''' This is a separate type from the Substitutionsgrund enums of the ordering namespaces,
    ''' although its members and numbers match.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Enum Substitutionsgrund
        Nachfolgeprodukt = 0
        ReUndParallelImport = 1
        Vorschlag = 2
    End Enum
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Enum VerfuegbarkeitDefektgrund
        KeineAngabe = 0
        FehltZurzeit = 1
        HerstellerNichtLieferbar = 2
        NurDirekt = 3
        NichtGefuehrt = 4
        ArtikelNrUnbekannt = 5
        AusserHandel = 6
        KeinBezug = 7
        ''' <summary>
        ''' Teildefekt is inserted at 8, which pushes Transportausschluss to 9. In
        ''' BestellungDefektgrund, Transportausschluss is 8, so a numeric CType from that enum turns
        ''' it into Teildefekt here, and only mapping by name preserves it.
        ''' </summary>
        Teildefekt = 8
        Transportausschluss = 9
    End Enum
    
    ''' <summary>
    ''' This enum has only five members. NichtLieferbar is 4 here but 8 in
    ''' BestellungRueckmeldungTyp, where 4 is KeineLieferungAberNormalMoeglich, so the two must not
    ''' be converted by number.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Enum VerfuegbarkeitRueckmeldungTyp
        Normal = 0
        Verbund = 1
        Nachlieferung = 2
        Dispo = 3
        NichtLieferbar = 4
    End Enum
    
    ''' <summary>
    ''' Spezifisch is 0, so an unassigned field of this type holds it.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Enum VerfuegbarkeitTyp
        Spezifisch = 0
        Unspezifisch = 1
    End Enum
    
    ''' <summary>
    ''' AnonymousType maps this enum to an unnamed simple type nested in its element's schema
    ''' definition. The lower-case member names are written verbatim, so changing their case changes
    ''' the XML.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:msv3:v2")>  _
    Public Enum VerfuegbarkeitsanfrageEinzelneArtikelBedarf
        direkt = 0
        einsAusN = 1
        unspezifisch = 2
    End Enum
End Namespace
