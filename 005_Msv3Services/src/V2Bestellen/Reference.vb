' Defines the XML data types of the urn:msv3:v2 ordering messages, shaped for XmlSerializer. A
' request line carries Pzn, Menge and Liefervorgabe. In the response tree a BestellungAntwort
' holds Auftraege, each Auftrag holds Positionen, and each Position holds an optional Substitution
' and a list of Anteile. All fault details share the base Msv3FaultInfo, whose include list lets a
' serialized fault carry its concrete subtype. Every class keeps its values in private fields
' behind properties whose setters assign and then raise PropertyChanged with the property's name,
' while serialization attributes fix element order and whether a value is an element or an
' attribute.
Option Strict Off
Option Explicit On

Namespace V2Bestellen
    
    ''' <summary>
    ''' Adds no members of its own; it lets the XML name this concrete fault type while carrying the
    ''' three base texts, and it is listed in the base's XmlInclude set so it can be read back where
    ''' a Msv3FaultInfo is declared.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ServerFaultInfo
        Inherits Msv3FaultInfo
    End Class
    
    ''' <summary>
    ''' The XmlInclude list tells XmlSerializer which subclasses may appear where this base type is
    ''' declared, such as in Auftragsfehler, and the concrete type is then written as xsi:type;
    ''' serializing a subclass not added here fails with InvalidOperationException.
    ''' </summary>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(LieferscheinOderBarcodeUnbekanntFaultInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AuthorizationFaultInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DenialOfServiceFault)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ValidationFaultInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ServerFaultInfo)),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Class Msv3FaultInfo
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' These backing fields are used only by the properties below, which is how each assignment
        ''' also raises PropertyChanged; writing a field directly would skip the notification.
        ''' </summary>
        Private errorCodeField As String
        
        Private endanwenderFehlertextField As String
        
        Private technischerFehlertextField As String
        
        ''' <summary>
        ''' The Order values 0 to 2 fix the element sequence on the wire; once one element member
        ''' has Order, XmlSerializer requires it on every element member of the class, so a new
        ''' property needs the next number, here 3.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ErrorCode() As String
            Get
                Return Me.errorCodeField
            End Get
            Set
                Me.errorCodeField = value
                ' The event fires on every set, even when the new value equals the old one,
                ' because the setter does no comparison; deserialization also goes through these
                ' setters.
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
        ''' All the setters share this method; RaiseEvent does nothing when no handler is attached,
        ''' so no null check is needed. Each setter passes its name as a string literal, which must
        ''' be updated when a property is renamed, or listeners will see the old name.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' One share of a response position, listed under BestellungAntwortPosition.Anteile; its seven
    ''' members are child elements in Order 0 to 6.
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
        ''' Nullable so that a missing quantity can be held; with IsNullable:=true on Menge, Nothing
        ''' is written as an element marked xsi:nil rather than being left out.
        ''' </summary>
        Private mengeField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' Typ and Grund are enum value types with no nil or Specified handling, so they are always
        ''' serialized, using the enum's default value when never set.
        ''' </summary>
        Private typField As BestellungRueckmeldungTyp
        
        Private lieferzeitpunktField As System.Nullable(Of Date)
        
        Private tourField As String
        
        Private grundField As BestellungDefektgrund
        
        Private tourIdField As String
        
        ''' <summary>
        ''' A plain Boolean, so the Tourabweichung element is always present and reads False unless
        ''' it was set.
        ''' </summary>
        Private tourabweichungField As Boolean
        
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
        ''' Same nil handling as Menge: an unset delivery time travels as an explicit nil element,
        ''' and reading one back gives Nothing.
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
        
        ''' <summary>
        ''' Tour is a string without IsNullable, so Nothing leaves the element out entirely instead
        ''' of sending nil.
        ''' </summary>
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
    ''' Substitution details attached to a response position; all three members are value types, so
    ''' each appears in every serialized Substitution.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Class BestellungSubstitution
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Both reason fields are enums, so they always appear, in the order Substitutionsgrund,
        ''' Grund, LieferPzn.
        ''' </summary>
        Private substitutionsgrundField As Substitutionsgrund
        
        Private grundField As BestellungDefektgrund
        
        ''' <summary>
        ''' A Long rather than a nullable, so an unset LieferPzn is sent as 0.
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
    ''' A response line, nested under BestellungAntwortAuftrag.Positionen, that carries the
    ''' requested values together with the optional Substitution and the Anteile list.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Class BestellungAntwortPosition
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' BestellPzn, BestellMenge and BestellLiefervorgabe have the same types as Pzn, Menge and
        ''' Liefervorgabe of BestellungPosition, so a request line's values map onto them one to
        ''' one.
        ''' </summary>
        Private bestellPznField As Long
        
        Private bestellMengeField As Integer
        
        Private bestellLiefervorgabeField As Liefervorgabe
        
        ''' <summary>
        ''' Substitution stays Nothing unless the XML holds a Substitution element, so code that
        ''' reads a position must check it before use.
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
        ''' XmlElementAttribute on an array writes the shares flat: each BestellungAnteil becomes
        ''' its own Anteile element directly inside the position, with no wrapping list element. For
        ''' example, an array of two shares is written as two consecutive Anteile elements after
        ''' Substitution.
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
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' One Auftrag of the response: its Positionen, an optional fault for the whole Auftrag, and
    ''' attributes that identify it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Class BestellungAntwortAuftrag
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private positionenField() As BestellungAntwortPosition
        
        ''' <summary>
        ''' Declared as the base fault type; a ServerFaultInfo or other included subclass stored
        ''' here is written with xsi:type and read back as that subclass.
        ''' </summary>
        Private auftragsfehlerField As Msv3FaultInfo
        
        Private idField As String
        
        Private auftragsartField As Auftragsart
        
        Private auftragskennungField As String
        
        Private gebindeIdField As String
        
        Private auftragsSupportIDField As Integer
        
        ''' <summary>
        ''' Positionen is flat like Anteile, with one Positionen element per array entry, written
        ''' before Auftragsfehler because of Order 0 and 1.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Positionen", Order:=0)>  _
        Public Property Positionen() As BestellungAntwortPosition()
            Get
                Return Me.positionenField
            End Get
            Set
                Me.positionenField = value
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
        
        ''' <summary>
        ''' Id and the four properties after it are XML attributes of the Auftrag element, not child
        ''' elements, so they carry no Order and their sequence does not matter to readers.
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
        
        ''' <summary>
        ''' The string attributes are left out when they are Nothing, but this enum attribute and
        ''' the Integer AuftragsSupportID are always written.
        ''' </summary>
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
        ''' An Integer with no Specified switch, so on reading, an absent attribute and an explicit
        ''' 0 both give 0.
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
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Top of the response tree: Auftraege holds one BestellungAntwortAuftrag per Auftrag as flat
    ''' Auftraege elements, while Id, BestellSupportId and NachtBetrieb are attributes of the
    ''' response element itself.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Class BestellungAntwort
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private auftraegeField() As BestellungAntwortAuftrag
        
        Private idField As String
        
        Private bestellSupportIdField As Integer
        
        ''' <summary>
        ''' NachtBetrieb is a Boolean attribute that is always written, as false unless it was set.
        ''' </summary>
        Private nachtBetriebField As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute("Auftraege", Order:=0)>  _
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
        Public Property BestellSupportId() As Integer
            Get
                Return Me.bestellSupportIdField
            End Get
            Set
                Me.bestellSupportIdField = value
                Me.RaisePropertyChanged("BestellSupportId")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property NachtBetrieb() As Boolean
            Get
                Return Me.nachtBetriebField
            End Get
            Set
                Me.nachtBetriebField = value
                Me.RaisePropertyChanged("NachtBetrieb")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' A single request line, whose Pzn, Menge and Liefervorgabe are child elements in that order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Class BestellungPosition
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Pzn and Menge are non-nullable numbers, so a line whose values were never assigned goes
        ''' out with 0 for both.
        ''' </summary>
        Private pznField As Long
        
        Private mengeField As Integer
        
        Private liefervorgabeField As Liefervorgabe
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Pzn() As Long
            Get
                Return Me.pznField
            End Get
            Set
                Me.pznField = value
                Me.RaisePropertyChanged("Pzn")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Menge() As Integer
            Get
                Return Me.mengeField
            End Get
            Set
                Me.mengeField = value
                Me.RaisePropertyChanged("Menge")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Liefervorgabe() As Liefervorgabe
            Get
                Return Me.liefervorgabeField
            End Get
            Set
                Me.liefervorgabeField = value
                Me.RaisePropertyChanged("Liefervorgabe")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
