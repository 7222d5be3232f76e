' Declares the v2 bulk availability-query contract and an enum for choosing between element names.
' The operation carries one fault type more than the single-item availability query,
' AuthorizationFaultInfo.
Option Strict On
Option Explicit On


Namespace V2VerfuegbarkeitAnfragenBulk
    
    ''' <summary>
    ''' IncludeInSchema false keeps this enum out of exported XML schemas. When the XmlSerializer
    ''' uses an enum as a choice identifier, each member name must equal an element name, so
    ''' renaming Pzn or PznBlock would break that match.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2", IncludeInSchema:=false)>  _
    Public Enum ItemsChoiceType
        Pzn = 0
        PznBlock = 1
    End Enum
    
    ''' <summary>
    ''' Endpoint entries bind to this contract by this exact ConfigurationName.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="urn:msv3:v2", ConfigurationName:="Services.V2VerfuegbarkeitAnfragenBulk.Msv3VerfuegbarkeitAnfragenBulk")>  _
    Public Interface Msv3VerfuegbarkeitAnfragenBulk
        
        ''' <summary>
        ''' Of the operations declared in these contracts, only this one lists
        ''' AuthorizationFaultInfo. An authorization failure therefore surfaces as a typed
        ''' FaultException only here.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:msv3:v2:Msv3:verfuegbarkeitAnfragenBulk", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(ServerFaultInfo), Action:="urn:msv3:v2:Msv3:verfuegbarkeitAnfragenBulk", Name:="ServerFaultInfo"),  _
         System.ServiceModel.FaultContractAttribute(GetType(ValidationFaultInfo), Action:="urn:msv3:v2:Msv3:verfuegbarkeitAnfragenBulk", Name:="ValidationFault"),  _
         System.ServiceModel.FaultContractAttribute(GetType(DenialOfServiceFault), Action:="urn:msv3:v2:Msv3:verfuegbarkeitAnfragenBulk", Name:="DenialOfServiceFault"),  _
         System.ServiceModel.FaultContractAttribute(GetType(AuthorizationFaultInfo), Action:="urn:msv3:v2:Msv3:verfuegbarkeitAnfragenBulk", Name:="AuthorizationFaultInfo"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Msv3FaultInfo))>  _
        Function verfuegbarkeitAnfragenBulk(ByVal request As verfuegbarkeitAnfragenBulkRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> verfuegbarkeitAnfragenBulkResponse
    End Interface
End Namespace
