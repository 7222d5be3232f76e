' Defines the XML data contract for an order exchange in namespace urn:msv3:v1. A request
' Bestellung holds an array of BestellungAuftrag, each holding an array of BestellungPosition. The
' reply BestellungAntwort mirrors that shape with BestellungAntwortAuftrag and
' BestellungAntwortPosition, and each reply position may carry a BestellungSubstitution and an
' array of BestellungAnteil. Every class is a property bag read and written by XmlSerializer,
' where attributes on each property decide whether a value becomes an XML attribute or an ordered
' child element. Every setter stores its value and then raises PropertyChanged through the class's
' own RaisePropertyChanged, and the three fault classes at the end add no members to
' Msv3FaultInfo.
Imports System.ComponentModel
Imports System.ServiceModel

Namespace Bestellen

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
 Public Class Bestellung
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Backing array for Auftraege, which is written as repeated Auftraege child elements with no
    ''' wrapping element; the array reference is stored as given, so replacing an entry in place
    ''' changes what gets serialized without raising PropertyChanged.
    ''' </summary>
    Private auftraegeField() As BestellungAuftrag
    
    ''' <summary>
    ''' A Nothing Id leaves the attribute out of the output, and an incoming element without the
    ''' attribute reads back as Nothing.
    ''' </summary>
    Private idField As String
    
    ''' <summary>
    ''' An Integer attribute with no matching Specified flag is always written, so an order whose
    ''' BestellSupportId was never assigned serializes it as 0, and a missing attribute reads back
    ''' as 0.
    ''' </summary>
    Private bestellSupportIdField As Integer
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Auftraege", Order:=0)>  _
    Public Property Auftraege() As BestellungAuftrag()
        Get
            ' Returns the stored array itself rather than a copy, so the caller and this object
            ' share the same elements.
            Return Me.auftraegeField
        End Get
        Set
            Me.auftraegeField = value
            ' The event fires after the field is written, so a handler that reads Auftraege
            ' already sees the new array; it also fires when the same array is assigned again,
            ' since no old-versus-new comparison is made.
            Me.RaisePropertyChanged("Auftraege")
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
            ' The name string must match the property name exactly, because listeners that refresh
            ' by property name would otherwise miss the change.
            Me.RaisePropertyChanged("Id")
        End Set
    End Property
    
    '''<remarks/>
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
    
    ''' <summary>
    ''' Visual Basic stores the handlers in the hidden field PropertyChangedEvent, which
    ''' RaisePropertyChanged reads and which stays Nothing until the first handler is added.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Protected so a derived class can notify for its own properties; each setter in this class
    ''' calls it only after storing the new value.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' Copying the delegate into a local first means that a handler removed on another thread
        ' between the check and the call cannot turn the invocation into a NullReferenceException.
        Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        ' With no subscribers the call is skipped, so setting properties on an unbound instance,
        ' as happens during deserialization, costs only the field write.
        If (Not (propertyChanged) Is Nothing) Then
            ' Passing Me as sender lets a single handler attached to many orders tell which
            ' instance changed.
            propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
 Public Class BestellungAuftrag
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' One Auftrag inside a Bestellung: Positionen becomes repeated Positionen child elements, and
    ''' Id, Auftragsart, Auftragskennung, GebindeId and AuftragsSupportID become attributes on the
    ''' Auftrag element itself.
    ''' </summary>
    Private positionenField() As BestellungPosition
    
    Private idField As String
    
    ''' <summary>
    ''' BestellungAntwortAuftrag declares the same Auftragsart, Auftragskennung, GebindeId and
    ''' AuftragsSupportID attributes, so a reply Auftrag can mirror a request Auftrag field for
    ''' field.
    ''' </summary>
    Private auftragsartField As Auftragsart
    
    Private auftragskennungField As String
    
    ''' <summary>
    ''' As with Id and Auftragskennung, a Nothing value drops this attribute from the output, and an
    ''' absent attribute reads back as Nothing.
    ''' </summary>
    Private gebindeIdField As String
    
    ''' <summary>
    ''' Always emitted because it is a non-nullable Integer, and it reads back as 0 when the
    ''' incoming element omits it.
    ''' </summary>
    Private auftragsSupportIDField As Integer
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Positionen", Order:=0)>  _
    Public Property Positionen() As BestellungPosition()
        Get
            Return Me.positionenField
        End Get
        Set
            Me.positionenField = value
            ' Raised only when the whole Positionen array is replaced; changing a property of a
            ' BestellungPosition inside the array raises that position's own event instead.
            Me.RaisePropertyChanged("Positionen")
        End Set
    End Property
    
    '''<remarks/>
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
    
    '''<remarks/>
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
    
    '''<remarks/>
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
    
    '''<remarks/>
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
    
    '''<remarks/>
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
    ''' Each class carries its own copy of this helper because the classes share no base type beyond
    ''' Object.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChanged) Is Nothing) Then
            propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
 Public Class BestellungPosition
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' One order line, written entirely as child elements; the Order values 0, 1 and 2 fix the
    ''' sequence Pzn, Menge, Liefervorgabe in which the serializer writes them.
    ''' </summary>
    Private pznField As Long
    
    ''' <summary>
    ''' Menge is a plain Integer with no range check in this class, so zero or negative quantities
    ''' are stored and serialized unchanged.
    ''' </summary>
    Private mengeField As Integer
    
    Private liefervorgabeField As Liefervorgabe
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
    Public Property Pzn() As Long
        Get
            ' Because Pzn is held as a Long, leading zeros in the XML text are not kept: an
            ' incoming Pzn element with text 0123 becomes 123 and is written back as 123.
            Return Me.pznField
        End Get
        Set
            Me.pznField = value
            Me.RaisePropertyChanged("Pzn")
        End Set
    End Property
    
    '''<remarks/>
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
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
    Public Property Liefervorgabe() As Liefervorgabe
        Get
            Return Me.liefervorgabeField
        End Get
        Set
            Me.liefervorgabeField = value
            ' Liefervorgabe holds the last position, Order 2, so any element added to this class
            ' needs Order 3 or higher to keep the existing sequence.
            Me.RaisePropertyChanged("Liefervorgabe")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChanged) Is Nothing) Then
            propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
 Public Class BestellungAntwort
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' The reply counterpart of Bestellung, with the same Auftraege, Id and BestellSupportId
    ''' layout. Each entry is a BestellungAntwortAuftrag, and a NachtBetrieb attribute is added.
    ''' </summary>
    Private auftraegeField() As BestellungAntwortAuftrag
    
    Private idField As String
    
    Private bestellSupportIdField As Integer
    
    ''' <summary>
    ''' The Boolean attribute is always written, as the text true or false, and it stays False when
    ''' the incoming attribute is absent.
    ''' </summary>
    Private nachtBetriebField As Boolean
    
    '''<remarks/>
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
    
    '''<remarks/>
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
    
    '''<remarks/>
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
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property NachtBetrieb() As Boolean
        Get
            Return Me.nachtBetriebField
        End Get
        Set
            Me.nachtBetriebField = value
            ' Assigning False over False still raises PropertyChanged, because no setter here
            ' compares the old and new values.
            Me.RaisePropertyChanged("NachtBetrieb")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChanged) Is Nothing) Then
            propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
 Public Class BestellungAntwortAuftrag
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Per-Auftrag reply: Positionen comes first as repeated elements, followed by at most one
    ''' Auftragsfehler element, while the identifying values are attributes on the element, as in
    ''' BestellungAuftrag.
    ''' </summary>
    Private positionenField() As BestellungAntwortPosition
    
    ''' <summary>
    ''' Holds a Msv3FaultInfo for the whole Auftrag; when it is left Nothing, no Auftragsfehler
    ''' element is written.
    ''' </summary>
    Private auftragsfehlerField As Msv3FaultInfo
    
    Private idField As String
    
    Private auftragsartField As Auftragsart
    
    Private auftragskennungField As String
    
    Private gebindeIdField As String
    
    ''' <summary>
    ''' Keeps the capital ID spelling used in BestellungAuftrag, so the attribute name is the same
    ''' in request and reply.
    ''' </summary>
    Private auftragsSupportIDField As Integer
    
    '''<remarks/>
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
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
    Public Property Auftragsfehler() As Msv3FaultInfo
        Get
            Return Me.auftragsfehlerField
        End Get
        Set
            Me.auftragsfehlerField = value
            ' Setting Auftragsfehler does not clear Positionen, so one object can carry both a
            ' fault and reply lines.
            Me.RaisePropertyChanged("Auftragsfehler")
        End Set
    End Property
    
    '''<remarks/>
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
    
    '''<remarks/>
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
    
    '''<remarks/>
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
    
    '''<remarks/>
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
    
    '''<remarks/>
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
        Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChanged) Is Nothing) Then
            propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
 Public Class BestellungAntwortPosition
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Reply line: BestellPzn, BestellMenge and BestellLiefervorgabe hold the ordered values,
    ''' followed by an optional Substitution and the Anteile breakdown, written in element Order 0
    ''' to 4.
    ''' </summary>
    Private bestellPznField As Long
    
    Private bestellMengeField As Integer
    
    Private bestellLiefervorgabeField As Liefervorgabe
    
    ''' <summary>
    ''' Nothing means no Substitution element is written; a non-null value is written as a nested
    ''' element with its own ordered children.
    ''' </summary>
    Private substitutionField As BestellungSubstitution
    
    ''' <summary>
    ''' Each BestellungAnteil becomes a separate Anteile element directly under the position; this
    ''' class does not check that the Anteil quantities add up to BestellMenge.
    ''' </summary>
    Private anteileField() As BestellungAnteil
    
    '''<remarks/>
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
    
    '''<remarks/>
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
    
    '''<remarks/>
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
    
    '''<remarks/>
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
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Anteile", Order:=4)>  _
    Public Property Anteile() As BestellungAnteil()
        Get
            Return Me.anteileField
        End Get
        Set
            Me.anteileField = value
            ' Replacing Anteile raises one notification for the whole array, however many
            ' BestellungAnteil entries it holds.
            Me.RaisePropertyChanged("Anteile")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChanged) Is Nothing) Then
            propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
 Public Class BestellungSubstitution
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Describes a replacement on a reply line: Substitutionsgrund, Grund and LieferPzn are written
    ''' as child elements in that order.
    ''' </summary>
    Private substitutionsgrundField As Substitutionsgrund
    
    ''' <summary>
    ''' Uses the same BestellungDefektgrund type as BestellungAnteil.Grund, so one reason type
    ''' serves both substitutions and Anteile.
    ''' </summary>
    Private grundField As BestellungDefektgrund
    
    ''' <summary>
    ''' A Long like BestellPzn, so the two can be compared numerically; a LieferPzn that was never
    ''' set is still written, with the value 0.
    ''' </summary>
    Private lieferPznField As Long
    
    '''<remarks/>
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
    
    '''<remarks/>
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
    
    '''<remarks/>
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
        Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChanged) Is Nothing) Then
            propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
 Public Class BestellungAnteil
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Nullable together with IsNullable:=true, so a Menge of Nothing is still written, as an empty
    ''' Menge element marked xsi:nil="true" rather than dropped, and that form reads back as
    ''' Nothing.
    ''' </summary>
    Private mengeField As System.Nullable(Of Integer)
    
    Private typField As BestellungRueckmeldungTyp
    
    ''' <summary>
    ''' Gets the same nil handling as Menge, and a set value is written as XML dateTime text.
    ''' </summary>
    Private lieferzeitpunktField As System.Nullable(Of Date)
    
    ''' <summary>
    ''' Tour and TourId are plain strings without IsNullable, so a Nothing value omits the element
    ''' entirely, unlike Menge and Lieferzeitpunkt, which are written as nil.
    ''' </summary>
    Private tourField As String
    
    Private grundField As BestellungDefektgrund
    
    Private tourIdField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=0)>  _
    Public Property Menge() As System.Nullable(Of Integer)
        Get
            Return Me.mengeField
        End Get
        Set
            Me.mengeField = value
            ' Also raised when a number is replaced by Nothing, so listeners reading Menge must
            ' allow for HasValue being False.
            Me.RaisePropertyChanged("Menge")
        End Set
    End Property
    
    '''<remarks/>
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
    
    '''<remarks/>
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
    
    '''<remarks/>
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
    
    '''<remarks/>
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
    
    '''<remarks/>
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
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' When the serializer fills an Anteil while reading, each property setter runs through this
    ''' helper, although nothing has subscribed to a freshly created instance yet.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChanged) Is Nothing) Then
            propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
Public Class AuthorizationFaultInfo
    Inherits Msv3FaultInfo
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
Public Class DenialOfServiceFault
    Inherits Msv3FaultInfo
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
Public Class ValidationFaultInfo
    Inherits Msv3FaultInfo
End Class

End Namespace
