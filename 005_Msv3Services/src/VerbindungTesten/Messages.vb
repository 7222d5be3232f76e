Option Strict Off
Option Explicit On

' Message contracts and fault details of the service, written from the client beside them.
Namespace VerbindungTesten
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="AuthorizationFaultInfo", [Namespace]:="urn:msv3:v1"),  _
     System.SerializableAttribute()>  _
    Partial Public Class AuthorizationFaultInfo
        Inherits Msv3FaultInfo
    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="DenialOfServiceFault", [Namespace]:="urn:msv3:v1"),  _
     System.SerializableAttribute()>  _
    Partial Public Class DenialOfServiceFault
        Inherits Msv3FaultInfo
    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ValidationFaultInfo", [Namespace]:="urn:msv3:v1"),  _
     System.SerializableAttribute()>  _
    Partial Public Class ValidationFaultInfo
        Inherits Msv3FaultInfo
    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ServerFaultInfo", [Namespace]:="urn:msv3:v1"),  _
     System.SerializableAttribute()>  _
    Partial Public Class ServerFaultInfo
        Inherits Msv3FaultInfo
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class verbindungTestenRequest
        
        ''' <summary>
        ''' IsWrapped is false, so there is no wrapper element and this single member is the whole
        ''' body. It is written as the element verbindungTesten in urn:msv3:v1, because Name
        ''' overrides the field name Body. Its content comes from the data contract
        ''' verbindungTestenRequestBody. The response is wrapped and declares no members, so a reply
        ''' consists only of an empty verbindungTestenResponse element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="verbindungTesten", [Namespace]:="urn:msv3:v1", Order:=0)>  _
        Public Body As Msv3.Services.VerbindungTesten.verbindungTestenRequestBody
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="urn:msv3:v1")>  _
    Partial Public Class verbindungTestenRequestBody
        
        ''' <summary>
        ''' EmitDefaultValue false leaves the element out when the field is Nothing, rather than
        ''' sending it as nil. An empty string is not the default value, so it is still written. No
        ''' Name or Order is given, so the element is named after the field and takes the
        ''' urn:msv3:v1 namespace from the class's data contract.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public clientSoftwareKennung As String
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="verbindungTestenResponse", WrapperNamespace:="urn:msv3:v1", IsWrapped:=true)>  _
    Partial Public Class verbindungTestenResponse
    End Class
End Namespace
