' Declares XmlSerializer-mapped data classes in the XML namespace urn:msv3:v2 and a WCF client,
' Msv3BestellenClient, that sends a Bestellung and returns a BestellungAntwort. Bestellung holds
' an array of BestellungAuftrag, and each of those holds an array of BestellungPosition. These
' objects become the bestellung field of a bestellenRequest, which ClientBase's channel sends. The
' V2BestellstatusAbfragen classes carry the reply side: BestellungAntwortPosition holds
' BestellungAnteil entries, an optional BestellungSubstitution, and Msv3FaultInfo error details.
' Each class keeps its data in private backing fields and raises PropertyChanged from every
' setter, so bound views see each assignment.
Option Strict On
Option Explicit On


Namespace V2Bestellen
    
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over these accessors. XmlType places the type in
    ''' urn:msv3:v2, which is the namespace the service's XML must use for the serializer to map it
    ''' back onto this class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Class BestellungAuftrag
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Stays Nothing until it is assigned. Nothing in this class creates or checks the array,
        ''' so callers that read Positionen must handle Nothing.
        ''' </summary>
        Private positionenField() As BestellungPosition
        
        Private idField As String
        
        ''' <summary>
        ''' Auftragsart is an enum and has no companion Specified member, so the serializer always
        ''' writes this attribute. If no value is assigned, it writes the enum member whose
        ''' underlying value is zero.
        ''' </summary>
        Private auftragsartField As Auftragsart
        
        Private auftragskennungField As String
        
        Private gebindeIdField As String
        
        ''' <summary>
        ''' Integer attributes have no "absent" state here: an unset AuftragsSupportID is written as
        ''' 0, and a missing attribute reads back as 0.
        ''' </summary>
        Private auftragsSupportIDField As Integer
        
        ''' <summary>
        ''' XmlElement with a name on an array means the items are written unwrapped, as repeated
        ''' sibling elements named Positionen, with no container element. Order:=0 places them
        ''' before any later-ordered elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Positionen", Order:=0)>  _
        Public Property Positionen() As BestellungPosition()
            Get
                Return Me.positionenField
            End Get
            Set
                ' Replaces the whole array reference. Changing single items inside the array does
                ' not go through this setter, so it raises no PropertyChanged.
                Me.positionenField = value
                Me.RaisePropertyChanged("Positionen")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlAttribute writes Id as an attribute of the element rather than as a child element. A
        ''' Nothing string is left out of the XML entirely.
        ''' </summary>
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
        
        ''' <summary>
        ''' Like every setter here, this one stores the value first and then raises the event, with
        ''' no equality check. Assigning the same value again still notifies listeners.
        ''' </summary>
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
        
        ''' <summary>
        ''' This implements INotifyPropertyChanged. The setters are its only source, so the event
        ''' fires only when code goes through a property, never when code writes a backing field
        ''' directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Shared by all setters. The string passed in must match the property's name exactly,
        ''' because binding engines compare it by name. A misspelt literal in a setter would
        ''' silently stop updates for that property.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' In VB, RaiseEvent does nothing when no handler is attached, so setters are harmless
            ' on objects that no one listens to, such as those built during deserialization.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Top-level message object that callers build and pass to Msv3BestellenClient.bestellen.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Class Bestellung
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Each BestellungAuftrag in this array carries its own Positionen array, giving the
        ''' two-level nesting Bestellung, then Auftraege, then Positionen.
        ''' </summary>
        Private auftraegeField() As BestellungAuftrag
        
        Private idField As String
        
        Private bestellSupportIdField As Integer
        
        ''' <summary>
        ''' Serialized like Positionen: each BestellungAuftrag becomes a sibling element named
        ''' Auftraege. For example, two entries and Id "B1" produce Id="B1" BestellSupportId="0" as
        ''' attributes, followed by two Auftraege children.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Auftraege", Order:=0)>  _
        Public Property Auftraege() As BestellungAuftrag()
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
        
        ''' <summary>
        ''' Always written, as 0 if not set, for the same reason as AuftragsSupportID.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property BestellSupportId() As Integer
            Get
                Return Me.bestellSupportIdField
            End Get
            Set
                Me.bestellSupportIdField = value
                Me.RaisePropertyChanged("BestellSupportId")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Typed WCF proxy. ClientBase(Of Msv3Bestellen) owns the channel, opens it on first use, and
    ''' must be closed or aborted by the caller. Constructor arguments decide where the endpoint
    ''' settings come from.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class Msv3BestellenClient
        Inherits System.ServiceModel.ClientBase(Of Msv3.Services.V2Bestellen.Msv3Bestellen)
        Implements Msv3.Services.V2Bestellen.Msv3Bestellen
        
        ''' <summary>
        ''' Takes binding and address from the configuration endpoint declared for the Msv3Bestellen
        ''' contract.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects a named endpoint entry from configuration when more than one entry exists for
        ''' this contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Uses the named configuration entry's binding but replaces its address with the given URI
        ''' string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client entirely in code, with no configuration lookup, from the supplied
        ''' binding and address.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Interface-level call that takes the wrapped request message. It is hidden from
        ''' IntelliSense as Advanced so that the two-argument overload below is the normal entry
        ''' point.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function bestellen(ByVal request As Msv3.Services.V2Bestellen.bestellenRequest) As Msv3.Services.V2Bestellen.bestellenResponse Implements Msv3.Services.V2Bestellen.Msv3Bestellen.bestellen
            ' MyBase.Channel is the ClientBase proxy. The call blocks until the reply arrives, and
            ' any service fault or communication failure comes back as an exception from this
            ' line.
            Return MyBase.Channel.bestellen(request)
        End Function
        
        ''' <summary>
        ''' Convenience overload: it packs the two values into a bestellenRequest, runs the call
        ''' through the contract method above, and unwraps the single result.
        ''' </summary>
        Public Function bestellen(ByVal clientSoftwareKennung As String, ByVal bestellung As Msv3.Services.V2Bestellen.Bestellung) As Msv3.Services.V2Bestellen.BestellungAntwort
            ' For example, clientSoftwareKennung "X" and a Bestellung b become a request whose
            ' clientSoftwareKennung field is "X" and whose bestellung field is b. Both values go
            ' in by reference, with no validation.
            Dim inValue As Msv3.Services.V2Bestellen.bestellenRequest = New Msv3.Services.V2Bestellen.bestellenRequest()
            inValue.clientSoftwareKennung = clientSoftwareKennung
            inValue.bestellung = bestellung
            ' Casting Me to the contract interface sends the call through the Implements method
            ' above rather than through this overload, so both entry points share one channel
            ' call.
            Dim retVal As Msv3.Services.V2Bestellen.bestellenResponse = CType(Me,Msv3.Services.V2Bestellen.Msv3Bestellen).bestellen(inValue)
            ' Return is a VB keyword, so the response's field named return must be written in
            ' square brackets. The result is whatever BestellungAntwort the service sent back.
            Return retVal.[return]
        End Function
    End Class
End Namespace

Namespace V2BestellstatusAbfragen
    
    ''' <summary>
    ''' Base type for fault details. The XmlInclude entries register the listed derived types with
    ''' the serializer, so any of them can appear where Msv3FaultInfo is declared and is told apart
    ''' by xsi:type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ServerFaultInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DenialOfServiceFault)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AuthorizationFaultInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(LieferscheinOderBarcodeUnbekanntFaultInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ValidationFaultInfo))>  _
    Public Class Msv3FaultInfo
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The three strings are child elements in Order 0 to 2. Derived fault types inherit them
        ''' ahead of their own members.
        ''' </summary>
        Private errorCodeField As String
        
        Private endanwenderFehlertextField As String
        
        Private technischerFehlertextField As String
        
        ''' <summary>
        ''' Order numbers must stay unique and consistent across the element members. XmlSerializer
        ''' rejects a type where only some element members give an Order.
        ''' </summary>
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
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' One part of an answered position: an amount, its kind (Typ), and optional delivery and tour
    ''' details.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Class BestellungAnteil
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Nullable, so the XML can say that no amount was given. Reading the value from Menge
        ''' needs a HasValue check first.
        ''' </summary>
        Private mengeField As System.Nullable(Of Integer)
        
        Private typField As BestellungRueckmeldungTyp
        
        Private lieferzeitpunktField As System.Nullable(Of Date)
        
        Private tourField As String
        
        Private grundField As BestellungDefektgrund
        
        Private tourIdField As String
        
        Private tourabweichungField As Boolean
        
        ''' <summary>
        ''' IsNullable:=true makes Nothing serialize as an element marked xsi:nil="true" instead of
        ''' being left out. For example, Nothing gives Menge with xsi:nil="true", and 5 gives Menge
        ''' with text 5.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=0)>  _
        Public Property Menge() As System.Nullable(Of Integer)
            Get
                Return Me.mengeField
            End Get
            Set
                Me.mengeField = value
                Me.RaisePropertyChanged("Menge")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Typ() As BestellungRueckmeldungTyp
            Get
                Return Me.typField
            End Get
            Set
                Me.typField = value
                Me.RaisePropertyChanged("Typ")
            End Set
        End Property
        
        ''' <summary>
        ''' Same nil handling as Menge. Nothing means no delivery time was sent, which is different
        ''' from a default Date.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=2)>  _
        Public Property Lieferzeitpunkt() As System.Nullable(Of Date)
            Get
                Return Me.lieferzeitpunktField
            End Get
            Set
                Me.lieferzeitpunktField = value
                Me.RaisePropertyChanged("Lieferzeitpunkt")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property Tour() As String
            Get
                Return Me.tourField
            End Get
            Set
                Me.tourField = value
                Me.RaisePropertyChanged("Tour")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property Grund() As BestellungDefektgrund
            Get
                Return Me.grundField
            End Get
            Set
                Me.grundField = value
                Me.RaisePropertyChanged("Grund")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property TourId() As String
            Get
                Return Me.tourIdField
            End Get
            Set
                Me.tourIdField = value
                Me.RaisePropertyChanged("TourId")
            End Set
        End Property
        
        ''' <summary>
        ''' A plain Boolean with no Specified member, so it is always written, as false when unset.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property Tourabweichung() As Boolean
            Get
                Return Me.tourabweichungField
            End Get
            Set
                Me.tourabweichungField = value
                Me.RaisePropertyChanged("Tourabweichung")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Describes a replacement delivery: Substitutionsgrund, a BestellungDefektgrund, and the Pzn
    ''' actually delivered.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Class BestellungSubstitution
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private substitutionsgrundField As Substitutionsgrund
        
        Private grundField As BestellungDefektgrund
        
        ''' <summary>
        ''' Held as Long rather than String, so any leading zeros in the XML text are not kept after
        ''' reading.
        ''' </summary>
        Private lieferPznField As Long
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Substitutionsgrund() As Substitutionsgrund
            Get
                Return Me.substitutionsgrundField
            End Get
            Set
                Me.substitutionsgrundField = value
                Me.RaisePropertyChanged("Substitutionsgrund")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Grund() As BestellungDefektgrund
            Get
                Return Me.grundField
            End Get
            Set
                Me.grundField = value
                Me.RaisePropertyChanged("Grund")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property LieferPzn() As Long
            Get
                Return Me.lieferPznField
            End Get
            Set
                Me.lieferPznField = value
                Me.RaisePropertyChanged("LieferPzn")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Answer for one ordered position. It repeats BestellPzn, BestellMenge and
    ''' BestellLiefervorgabe from the request and adds the Substitution and the Anteile that split
    ''' up the outcome.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Class BestellungAntwortPosition
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private bestellPznField As Long
        
        Private bestellMengeField As Integer
        
        Private bestellLiefervorgabeField As Liefervorgabe
        
        ''' <summary>
        ''' An object reference with no IsNullable flag, so the element is left out when it is
        ''' Nothing, and a missing element reads back as Nothing.
        ''' </summary>
        Private substitutionField As BestellungSubstitution
        
        Private anteileField() As BestellungAnteil
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property BestellPzn() As Long
            Get
                Return Me.bestellPznField
            End Get
            Set
                Me.bestellPznField = value
                Me.RaisePropertyChanged("BestellPzn")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property BestellMenge() As Integer
            Get
                Return Me.bestellMengeField
            End Get
            Set
                Me.bestellMengeField = value
                Me.RaisePropertyChanged("BestellMenge")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property BestellLiefervorgabe() As Liefervorgabe
            Get
                Return Me.bestellLiefervorgabeField
            End Get
            Set
                Me.bestellLiefervorgabeField = value
                Me.RaisePropertyChanged("BestellLiefervorgabe")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property Substitution() As BestellungSubstitution
            Get
                Return Me.substitutionField
            End Get
            Set
                Me.substitutionField = value
                Me.RaisePropertyChanged("Substitution")
            End Set
        End Property
        
        ''' <summary>
        ''' Unwrapped like Positionen: each BestellungAnteil appears as a sibling element named
        ''' Anteile after Substitution (Order 4). A position whose amount is split two ways
        ''' therefore carries two Anteile elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Anteile", Order:=4)>  _
        Public Property Anteile() As BestellungAnteil()
            Get
                Return Me.anteileField
            End Get
            Set
                Me.anteileField = value
                Me.RaisePropertyChanged("Anteile")
            End Set
        End Property
        
        ''' <summary>
        ''' The same notification pattern as the other classes. Listeners on a
        ''' BestellungAntwortPosition are not told about changes inside its Substitution or Anteile
        ''' objects, only about reassigning those properties.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
