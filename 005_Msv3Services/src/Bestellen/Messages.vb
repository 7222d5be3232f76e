Option Strict Off
Option Explicit On

' Message contracts and fault details of the service, written from the client beside them.
Namespace Bestellen
    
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
     System.ServiceModel.MessageContractAttribute(WrapperName:="bestellen", WrapperNamespace:="urn:msv3:v1", IsWrapped:=true)>  _
    Partial Public Class bestellenRequest
        
        ''' <summary>
        ''' Order 0 makes clientSoftwareKennung the first element inside the bestellen wrapper. Both
        ''' the wrapper and this element are qualified with urn:msv3:v1, so changing the Order
        ''' values would change the order of the elements on the wire.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:msv3:v1", Order:=0)>  _
        Public clientSoftwareKennung As String
        
        ''' <summary>
        ''' bestellung is the second and last element in the wrapper, after clientSoftwareKennung.
        ''' Its element name comes from the field name, so renaming the field also renames the XML
        ''' element unless a Name is added to the attribute.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:msv3:v1", Order:=1)>  _
        Public bestellung As Msv3.Services.Bestellen.Bestellung
    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="bestellenResponse", WrapperNamespace:="urn:msv3:v1", IsWrapped:=true)>  _
    Partial Public Class bestellenResponse
        
        ''' <summary>
        ''' The reply body is read from a bestellenResponse wrapper in urn:msv3:v1. The field is
        ''' written [return] because return is a reserved word in Visual Basic, so the member keeps
        ''' the same name as the XML element it maps to.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:msv3:v1", Order:=0)>  _
        Public [return] As Msv3.Services.Bestellen.BestellungAntwort
    End Class
End Namespace
