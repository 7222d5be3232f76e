' Defines the XML shapes of an order-status reply in the urn:msv3:v2 namespace, along with a WCF
' client that fetches one. A caller passes a client software identifier and an order id to
' Msv3BestellstatusAbfragenClient.bestellstatusAbfragen. That overload wraps them in a request
' object, sends it through the channel, and unwraps the BestellstatusAntwort it gets back. The
' reply holds an array of BestellungAntwortAuftrag, and each of those carries its own positions
' and an optional fault. Every property setter stores the value and then raises PropertyChanged
' with the property's name, so bound views update after edits.
Imports System
Imports System.ComponentModel
Imports System.ServiceModel
Imports System.Xml.Serialization


Namespace V2BestellstatusAbfragen
    
    ''' <summary>
    ''' One order inside a status reply. Child data (positions and fault) are written as XML
    ''' elements in a fixed order, and the identifying scalars are written as attributes on the same
    ''' element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Class BestellungAntwortAuftrag
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Written as repeated Positionen elements directly inside the order, with no wrapping
        ''' element; a Nothing array writes no Positionen elements at all.
        ''' </summary>
        Private positionenField() As BestellungAntwortPosition
        
        ''' <summary>
        ''' Holds the order-level fault when one is reported; its Order of 1 places it after all
        ''' Positionen elements in the XML.
        ''' </summary>
        Private auftragsfehlerField As Msv3FaultInfo
        
        Private idField As String
        
        Private auftragsartField As Auftragsart
        
        Private auftragskennungField As String
        
        Private gebindeIdField As String
        
        ''' <summary>
        ''' This is a value type with no companion Specified flag, so the attribute is always
        ''' written, as 0 when it was never set.
        ''' </summary>
        Private auftragsSupportIDField As Integer
        
        <System.Xml.Serialization.XmlElementAttribute("Positionen", Order:=0)>  _
        Public Property Positionen() As BestellungAntwortPosition()
            Get
                Return Me.positionenField
            End Get
            Set
                Me.positionenField = value
                ' The setter does no comparison, so the event fires even when the new value equals
                ' the old one.
                Me.RaisePropertyChanged("Positionen")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Auftragsfehler() As Msv3FaultInfo
            Get
                Return Me.auftragsfehlerField
            End Get
            Set
                Me.auftragsfehlerField = value
                Me.RaisePropertyChanged("Auftragsfehler")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                Me.RaisePropertyChanged("Id")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Auftragsart() As Auftragsart
            Get
                Return Me.auftragsartField
            End Get
            Set
                Me.auftragsartField = value
                Me.RaisePropertyChanged("Auftragsart")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Auftragskennung() As String
            Get
                Return Me.auftragskennungField
            End Get
            Set
                Me.auftragskennungField = value
                Me.RaisePropertyChanged("Auftragskennung")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property GebindeId() As String
            Get
                Return Me.gebindeIdField
            End Get
            Set
                Me.gebindeIdField = value
                Me.RaisePropertyChanged("GebindeId")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property AuftragsSupportID() As Integer
            Get
                Return Me.auftragsSupportIDField
            End Get
            Set
                Me.auftragsSupportIDField = value
                Me.RaisePropertyChanged("AuftragsSupportID")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Shared by every setter; RaiseEvent does nothing when no handler is attached, so an
        ''' instance with no subscribers raises no error.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Top-level status reply: the order id and status are attributes, followed by an optional
    ''' support id element and the list of orders.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Class BestellstatusAntwort
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Nullable, so an absent support id can be told apart from 0.
        ''' </summary>
        Private bestellSupportIdField As System.Nullable(Of Integer)
        
        Private auftraegeField() As BestellungAntwortAuftrag
        
        Private idField As String
        
        Private statusField As Bestellstatus
        
        ''' <summary>
        ''' IsNullable makes a Nothing value serialize as an empty element marked xsi:nil instead of
        ''' being left out.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=0)>  _
        Public Property BestellSupportId() As System.Nullable(Of Integer)
            Get
                Return Me.bestellSupportIdField
            End Get
            Set
                Me.bestellSupportIdField = value
                Me.RaisePropertyChanged("BestellSupportId")
            End Set
        End Property
        
        ''' <summary>
        ''' Each BestellungAntwortAuftrag becomes its own Auftraege element, and Order 1 places them
        ''' after BestellSupportId.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Auftraege", Order:=1)>  _
        Public Property Auftraege() As BestellungAntwortAuftrag()
            Get
                Return Me.auftraegeField
            End Get
            Set
                Me.auftraegeField = value
                Me.RaisePropertyChanged("Auftraege")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                Me.RaisePropertyChanged("Id")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Status() As Bestellstatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
                Me.RaisePropertyChanged("Status")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    
    ''' <summary>
    ''' The constructors map straight onto ClientBase. With no argument, the client uses the single
    ''' endpoint configured for this contract. A name selects a named configured endpoint, and a
    ''' remote address overrides that endpoint's address. A binding plus an address needs no
    ''' configuration at all.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class Msv3BestellstatusAbfragenClient
        Inherits System.ServiceModel.ClientBase(Of Msv3.Services.V2BestellstatusAbfragen.Msv3BestellstatusAbfragen)
        Implements Msv3.Services.V2BestellstatusAbfragen.Msv3BestellstatusAbfragen
        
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
        ''' Message-level form of the call, hidden from normal IntelliSense listings; it hands the
        ''' request object unchanged to the channel that ClientBase creates and returns the raw
        ''' response wrapper.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function bestellstatusAbfragen(ByVal request As Msv3.Services.V2BestellstatusAbfragen.bestellstatusAbfragenRequest) As Msv3.Services.V2BestellstatusAbfragen.bestellstatusAbfragenResponse Implements Msv3.Services.V2BestellstatusAbfragen.Msv3BestellstatusAbfragen.bestellstatusAbfragen
            Return MyBase.Channel.bestellstatusAbfragen(request)
        End Function
        
        ''' <summary>
        ''' Convenience form that builds the request from the two values, so callers never handle
        ''' the wrapper types.
        ''' </summary>
        Public Function bestellstatusAbfragen(ByVal clientSoftwareKennung As String, ByVal bestellId As String) As Msv3.Services.V2BestellstatusAbfragen.BestellstatusAntwort
            Dim inValue As Msv3.Services.V2BestellstatusAbfragen.bestellstatusAbfragenRequest = New Msv3.Services.V2BestellstatusAbfragen.bestellstatusAbfragenRequest()
            inValue.clientSoftwareKennung = clientSoftwareKennung
            inValue.bestellId = bestellId
            ' The cast to the interface routes the call to the member implemented above, which
            ' forwards it to the channel; SOAP faults and transport errors from the channel
            ' surface here as exceptions.
            Dim retVal As Msv3.Services.V2BestellstatusAbfragen.bestellstatusAbfragenResponse = CType(Me,Msv3.Services.V2BestellstatusAbfragen.Msv3BestellstatusAbfragen).bestellstatusAbfragen(inValue)
            ' The brackets escape the keyword Return; the member holds the BestellstatusAntwort
            ' carried in the response wrapper.
            Return retVal.[return]
        End Function
    End Class
End Namespace
