' Defines the XML shapes for fetching a document by id in the urn:msv3:v2 namespace, the fault
' base type those calls use, and a WCF client for the call. A caller fills a DokumentAbfragenType
' with the wanted DokumentId and passes it, with a client software identifier, to
' Msv3DokumentAbfragenClient.dokumentAbfragen. That method wraps both in a request, sends it over
' the channel, and returns the DokumentAbfragenAntwort holding the document bytes. Each setter
' stores its value and then raises PropertyChanged with the property name.
Imports System
Imports System.ComponentModel
Imports System.ServiceModel
Imports System.Xml.Serialization


Namespace V2DokumentAbfragen
    
    ''' <summary>
    ''' The XmlInclude list lets the serializer read and write the five listed subtypes wherever
    ''' this base type is expected, telling them apart by xsi:type; an instance of a derived type
    ''' not in the list cannot be serialized.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(LieferscheinOderBarcodeUnbekanntFaultInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AuthorizationFaultInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DenialOfServiceFault)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ValidationFaultInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ServerFaultInfo))>  _
    Public Class Msv3FaultInfo
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Machine-readable code, written first; the two texts that follow separate the message
        ''' meant for the end user from the technical detail, in that element order.
        ''' </summary>
        Private errorCodeField As String
        
        Private endanwenderFehlertextField As String
        
        Private technischerFehlertextField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ErrorCode() As String
            Get
                Return Me.errorCodeField
            End Get
            Set
                Me.errorCodeField = value
                Me.RaisePropertyChanged("ErrorCode")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property EndanwenderFehlertext() As String
            Get
                Return Me.endanwenderFehlertextField
            End Get
            Set
                Me.endanwenderFehlertextField = value
                Me.RaisePropertyChanged("EndanwenderFehlertext")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property TechnischerFehlertext() As String
            Get
                Return Me.technischerFehlertextField
            End Get
            Set
                Me.technischerFehlertextField = value
                Me.RaisePropertyChanged("TechnischerFehlertext")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Shared by every setter; with no handler attached, RaiseEvent does nothing.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply carrying one document, with DokumentId as an attribute and its content as the Data
    ''' element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Class DokumentAbfragenAntwort
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The base64Binary data type turns these bytes into Base64 text in the XML and back again,
        ''' so every 3 bytes take 4 characters; a 300-byte document, for example, becomes 400
        ''' characters.
        ''' </summary>
        Private dataField() As Byte
        
        Private dokumentIdField As String
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", Order:=0)>  _
        Public Property Data() As Byte()
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
                Me.RaisePropertyChanged("Data")
            End Set
        End Property
        
        ''' <summary>
        ''' A Nothing string is left out as an attribute rather than written empty.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DokumentId() As String
            Get
                Return Me.dokumentIdField
            End Get
            Set
                Me.dokumentIdField = value
                Me.RaisePropertyChanged("DokumentId")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Request body naming the document to fetch; its only content is the DokumentId attribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Class DokumentAbfragenType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private dokumentIdField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DokumentId() As String
            Get
                Return Me.dokumentIdField
            End Get
            Set
                ' Setting the id raises PropertyChanged even when the value is unchanged, because
                ' no comparison is made.
                Me.dokumentIdField = value
                Me.RaisePropertyChanged("DokumentId")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    
    ''' <summary>
    ''' The constructors pass straight through to ClientBase: endpoint taken from configuration (the
    ''' single one, or one by name), optionally with a replaced address, or an explicit binding and
    ''' address without configuration.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class Msv3DokumentAbfragenClient
        Inherits System.ServiceModel.ClientBase(Of Msv3.Services.V2DokumentAbfragen.Msv3DokumentAbfragen)
        Implements Msv3.Services.V2DokumentAbfragen.Msv3DokumentAbfragen
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Message-level form, hidden from normal IntelliSense listings; it forwards the request
        ''' wrapper unchanged to the channel that ClientBase opens.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function dokumentAbfragen(ByVal request As Msv3.Services.V2DokumentAbfragen.dokumentAbfragenRequest) As Msv3.Services.V2DokumentAbfragen.dokumentAbfragenResponse Implements Msv3.Services.V2DokumentAbfragen.Msv3DokumentAbfragen.dokumentAbfragen
            Return MyBase.Channel.dokumentAbfragen(request)
        End Function
        
        ''' <summary>
        ''' Convenience form that takes the identifier and the request body separately and hides the
        ''' wrapper types from callers.
        ''' </summary>
        Public Function dokumentAbfragen(ByVal clientSoftwareKennung As String, ByVal dokumentAbfragenType As Msv3.Services.V2DokumentAbfragen.DokumentAbfragenType) As Msv3.Services.V2DokumentAbfragen.DokumentAbfragenAntwort
            Dim inValue As Msv3.Services.V2DokumentAbfragen.dokumentAbfragenRequest = New Msv3.Services.V2DokumentAbfragen.dokumentAbfragenRequest()
            inValue.clientSoftwareKennung = clientSoftwareKennung
            inValue.dokumentAbfragenType = dokumentAbfragenType
            ' The cast to the interface reaches the implemented member above, so the call goes out
            ' through the channel; faults and communication errors are thrown from here.
            Dim retVal As Msv3.Services.V2DokumentAbfragen.dokumentAbfragenResponse = CType(Me,Msv3.Services.V2DokumentAbfragen.Msv3DokumentAbfragen).dokumentAbfragen(inValue)
            ' The bracketed name escapes the Return keyword; it yields the DokumentAbfragenAntwort
            ' from the response wrapper.
            Return retVal.[return]
        End Function
    End Class
End Namespace
