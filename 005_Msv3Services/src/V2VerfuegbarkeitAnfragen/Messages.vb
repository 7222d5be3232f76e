Option Strict Off
Option Explicit On

' Message contracts and fault details of the service, written from the client beside them.
Namespace V2VerfuegbarkeitAnfragen
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Partial Public Class AuthorizationFaultInfo
        Inherits Msv3FaultInfo
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Partial Public Class DenialOfServiceFault
        Inherits Msv3FaultInfo
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Partial Public Class ValidationFaultInfo
        Inherits Msv3FaultInfo
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Partial Public Class ServerFaultInfo
        Inherits Msv3FaultInfo
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Partial Public Class LieferscheinOderBarcodeUnbekanntFaultInfo
        Inherits Msv3FaultInfo
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="verfuegbarkeitAnfragen", WrapperNamespace:="urn:msv3:v2", IsWrapped:=true)>  _
    Partial Public Class verfuegbarkeitAnfragenRequest
        
        ''' <summary>
        ''' clientSoftwareKennung is the first element of the verfuegbarkeitAnfragen wrapper. It is
        ''' qualified with urn:msv3:v2, like the wrapper itself.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:msv3:v2", Order:=0)>  _
        Public clientSoftwareKennung As String
        
        ''' <summary>
        ''' The request carries one VerfuegbarkeitsanfrageEinzelne object, not an array, as its
        ''' second element, named verfuegbarkeitsanfrage. Its internal layout is defined by that
        ''' class, while this line fixes only the element's name, namespace and position.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:msv3:v2", Order:=1)>  _
        Public verfuegbarkeitsanfrage As Msv3.Services.V2VerfuegbarkeitAnfragen.VerfuegbarkeitsanfrageEinzelne
    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="verfuegbarkeitAnfragenResponse", WrapperNamespace:="urn:msv3:v2", IsWrapped:=true)>  _
    Partial Public Class verfuegbarkeitAnfragenResponse
        
        ''' <summary>
        ''' The reply holds a single VerfuegbarkeitsanfrageEinzelneAntwort under the element return
        ''' inside verfuegbarkeitAnfragenResponse. The escaped [return] is the reserved word used as
        ''' a field name, so the member name and the element name agree without an explicit Name.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:msv3:v2", Order:=0)>  _
        Public [return] As Msv3.Services.V2VerfuegbarkeitAnfragen.VerfuegbarkeitsanfrageEinzelneAntwort
    End Class
End Namespace
