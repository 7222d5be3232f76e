Option Strict Off
Option Explicit On

' Message contracts and fault details of the service, written from the client beside them.
Namespace V2Lieferavis
    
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
     System.ServiceModel.MessageContractAttribute(WrapperName:="lieferavisAbfrageNeu", WrapperNamespace:="urn:msv3:v2", IsWrapped:=true)>  _
    Partial Public Class lieferavisAbfrageNeuRequest
        
        ''' <summary>
        ''' lieferavisAbfrageNeu carries only this one element, so the request holds no further data
        ''' beyond clientSoftwareKennung.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:msv3:v2", Order:=0)>  _
        Public clientSoftwareKennung As String
    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="lieferavisAbfrageNeuResponse", WrapperNamespace:="urn:msv3:v2", IsWrapped:=true)>  _
    Partial Public Class lieferavisAbfrageNeuResponse
        
        ''' <summary>
        ''' The reply is an array. With XmlElementAttribute("return") on an array member, each item
        ''' is written as its own return element directly inside lieferavisAbfrageNeuResponse, with
        ''' no enclosing list element. A reply with three entries therefore shows three sibling
        ''' return elements.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:msv3:v2", Order:=0), System.Xml.Serialization.XmlElementAttribute("return")>  _
        Public [return] As Msv3.Services.V2Lieferavis.LieferavisAbfragenAntwortLieferavis()
    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="lieferavisBestaetigen", WrapperNamespace:="urn:msv3:v2", IsWrapped:=true)>  _
    Partial Public Class lieferavisBestaetigenRequest
        
        ''' <summary>
        ''' clientSoftwareKennung is Order 0 of lieferavisBestaetigen, and the strings at Order 1
        ''' follow it in the same wrapper. The response class below has no members, so its reply is
        ''' just an empty lieferavisBestaetigenResponse wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:msv3:v2", Order:=0)>  _
        Public clientSoftwareKennung As String
        
        ''' <summary>
        ''' Each string of the array becomes a separate sibling element named
        ''' lieferavisBestaetigenType after clientSoftwareKennung. For example, an array of two
        ''' strings yields two such elements, and an empty array yields none.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:msv3:v2", Order:=1), System.Xml.Serialization.XmlElementAttribute("lieferavisBestaetigenType")>  _
        Public lieferavisBestaetigenType As System.String()
    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="lieferavisBestaetigenResponse", WrapperNamespace:="urn:msv3:v2", IsWrapped:=true)>  _
    Partial Public Class lieferavisBestaetigenResponse
    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="lieferavisAbfrageHist", WrapperNamespace:="urn:msv3:v2", IsWrapped:=true)>  _
    Partial Public Class lieferavisAbfrageHistRequest
        
        ''' <summary>
        ''' clientSoftwareKennung again comes first, here inside the lieferavisAbfrageHist wrapper.
        ''' The reply class for this request shares the array shape of the lieferavisAbfrageNeu
        ''' reply.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:msv3:v2", Order:=0)>  _
        Public clientSoftwareKennung As String
        
        ''' <summary>
        ''' Unlike lieferavisAbfrageNeu, the history request carries a second element: a single
        ''' LieferavisAbfrageHistAbfrage object. The object's own fields make up the content of that
        ''' element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:msv3:v2", Order:=1)>  _
        Public lieferavisAbfrageHistAbfrage As Msv3.Services.V2Lieferavis.LieferavisAbfrageHistAbfrage
    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="lieferavisAbfrageHistResponse", WrapperNamespace:="urn:msv3:v2", IsWrapped:=true)>  _
    Partial Public Class lieferavisAbfrageHistResponse
        
        ''' <summary>
        ''' This reply uses the same element type and the same flat return layout as the
        ''' lieferavisAbfrageNeu reply, so code that reads one reply can read the other. Only the
        ''' wrapper, lieferavisAbfrageHistResponse, differs.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:msv3:v2", Order:=0), System.Xml.Serialization.XmlElementAttribute("return")>  _
        Public [return] As Msv3.Services.V2Lieferavis.LieferavisAbfragenAntwortLieferavis()
    End Class
End Namespace
