Option Strict Off
Option Explicit On

' Message contracts and fault details of the service, written from the client beside them.
Namespace VerfuegbarkeitAnfragenBulk
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
    Partial Public Class AuthorizationFaultInfo
        Inherits Msv3FaultInfo
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
    Partial Public Class DenialOfServiceFault
        Inherits Msv3FaultInfo
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
    Partial Public Class ValidationFaultInfo
        Inherits Msv3FaultInfo
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
    Partial Public Class ServerFaultInfo
        Inherits Msv3FaultInfo
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="verfuegbarkeitAnfragenBulk", WrapperNamespace:="urn:msv3:v1", IsWrapped:=true)>  _
    Partial Public Class verfuegbarkeitAnfragenBulkRequest
        
        ''' <summary>
        ''' This is the first child of the wrapper element verfuegbarkeitAnfragenBulk in
        ''' urn:msv3:v1. The wrapper has the same name as the v2 bulk contract and differs only in
        ''' namespace, so the namespace alone decides which service version the request matches.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:msv3:v1", Order:=0)>  _
        Public clientSoftwareKennung As String
        
        ''' <summary>
        ''' This is the second child, after clientSoftwareKennung, as the Order values require. Its
        ''' type comes from this v1 VerfuegbarkeitAnfragenBulk namespace, not from
        ''' V2VerfuegbarkeitAnfragenBulk, so the two bulk requests cannot take each other's data
        ''' objects.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:msv3:v1", Order:=1)>  _
        Public verfuegbarkeitsanfrageBulk As Msv3.Services.VerfuegbarkeitAnfragenBulk.VerfuegbarkeitsanfrageBulk
    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="verfuegbarkeitAnfragenBulkResponse", WrapperNamespace:="urn:msv3:v1", IsWrapped:=true)>  _
    Partial Public Class verfuegbarkeitAnfragenBulkResponse
        
        ''' <summary>
        ''' The answer is read from the element return inside verfuegbarkeitAnfragenBulkResponse in
        ''' urn:msv3:v1. The brackets let the keyword serve as a field name without changing the
        ''' element name. Its type is the v1 VerfuegbarkeitsanfrageBulkAntwort.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:msv3:v1", Order:=0)>  _
        Public [return] As Msv3.Services.VerfuegbarkeitAnfragenBulk.VerfuegbarkeitsanfrageBulkAntwort
    End Class
End Namespace
