' Defines the XML shape of an order-status answer in the urn:msv3:v1 namespace, as read and
' written by XmlSerializer. BestellstatusAntwort holds an array of BestellungAntwortAuftrag. Each
' of those holds BestellungAntwortPosition entries, and each position carries an optional
' BestellungSubstitution and an array of BestellungAnteil. Problems at order level are reported
' through Msv3FaultInfo. Every class follows one pattern: a private backing field, a property
' whose XmlElement Order or XmlAttribute mapping fixes its place in the XML, and a setter that
' stores the value and then raises PropertyChanged so bound views see the update.
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace BestellstatusAbfragen
    
    ''' <summary>
    ''' Shared shape of error details: a code, a text meant for end users and a technical text. The
    ''' XmlInclude list registers four derived fault types with the serializer, so a member typed as
    ''' Msv3FaultInfo can hold any of them, marked with xsi:type in the XML. A new derived fault
    ''' type must be added to this list, or XmlSerializer throws when it meets an instance of it.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Msv3.Services.BestellstatusAbfragen.AuthorizationFaultInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Msv3.Services.BestellstatusAbfragen.DenialOfServiceFault)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Msv3.Services.BestellstatusAbfragen.ValidationFaultInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Msv3.Services.BestellstatusAbfragen.ServerFaultInfo)),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
    Public Class Msv3FaultInfo
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' XmlSerializer fills these fields through the public properties, so reading an instance
        ''' from XML also raises PropertyChanged once for each member read.
        ''' </summary>
        Private errorCodeField As String
        
        Private endanwenderFehlertextField As String
        
        Private technischerFehlertextField As String
        
        ''' <summary>
        ''' Order values 0 to 2 fix the element sequence. XmlSerializer requires that either every
        ''' element member of a class has an Order or none does, so a new element property needs an
        ''' Order too.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ErrorCode() As String
            Get
                Return Me.errorCodeField
            End Get
            Set
                Me.errorCodeField = value
                ' The string must match the property name exactly; a misspelt name still compiles,
                ' but listeners bound to ErrorCode are never told of the change.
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
        ''' The event fires on every set, even when the new value equals the old one.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached, so setters can run before
            ' anyone subscribes.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' One entry of BestellungAntwortPosition.Anteile, holding a quantity, a feedback type, an
    ''' optional delivery time, tour details and a defect reason.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
    Public Class BestellungAnteil
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Nullable so that a missing quantity stays distinct from 0. With IsNullable true, Nothing
        ''' is written as an element marked xsi:nil rather than being left out.
        ''' </summary>
        Private mengeField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' Enum-typed fields have no matching Specified member, so XmlSerializer always writes
        ''' them, even when they were never set.
        ''' </summary>
        Private typField As BestellungRueckmeldungTyp
        
        Private lieferzeitpunktField As System.Nullable(Of Date)
        
        Private tourField As String
        
        Private grundField As BestellungDefektgrund
        
        Private tourIdField As String
        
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
        ''' Written as an xs:dateTime element, or as an xsi:nil element when Nothing.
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
        ''' A Nothing string element is left out of the XML rather than written empty.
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
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Substitution details for a position: a Substitutionsgrund, a defect reason and a second PZN,
    ''' LieferPzn, held next to the position's BestellPzn.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
    Public Class BestellungSubstitution
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private substitutionsgrundField As Substitutionsgrund
        
        Private grundField As BestellungDefektgrund
        
        ''' <summary>
        ''' This is a non-nullable Long, so 0 is written when it was never set.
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
    ''' Answer for one ordered line. It holds the requested PZN, quantity and delivery preference,
    ''' an optional substitution and the list of shares.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
    Public Class BestellungAntwortPosition
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private bestellPznField As Long
        
        Private bestellMengeField As Integer
        
        Private bestellLiefervorgabeField As Liefervorgabe
        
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
        
        ''' <summary>
        ''' Stays Nothing unless set, in which case no Substitution element is written.
        ''' </summary>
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
        ''' Naming the element on an array property makes XmlSerializer write each item as its own
        ''' Anteile element directly inside the position, with no wrapping container element. A
        ''' Nothing array writes no Anteile elements at all.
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
    ''' One order within the answer. Its positions and an optional order-level error are child
    ''' elements, and five identifying values are XML attributes on the order element.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
    Public Class BestellungAntwortAuftrag
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private positionenField() As BestellungAntwortPosition
        
        Private auftragsfehlerField As Msv3FaultInfo
        
        Private idField As String
        
        Private auftragsartField As Auftragsart
        
        Private auftragskennungField As String
        
        Private gebindeIdField As String
        
        Private auftragsSupportIDField As Integer
        
        ''' <summary>
        ''' Like Anteile, this is written as repeated sibling elements without a wrapper.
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
        
        ''' <summary>
        ''' Declared as the base fault type, so an instance of any type registered through
        ''' XmlInclude on Msv3FaultInfo can be stored here.
        ''' </summary>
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
        ''' Attribute members carry no Order because attribute order has no meaning in XML; a
        ''' Nothing string attribute is simply omitted.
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
        ''' An Integer attribute is always written, as 0 when never set, unlike the nullable
        ''' BestellSupportId of BestellstatusAntwort.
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
    ''' Top of the answer tree: an optional support id, the list of orders, and the id and status as
    ''' attributes.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
    Public Class BestellstatusAntwort
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private bestellSupportIdField As System.Nullable(Of Integer)
        
        Private auftraegeField() As BestellungAntwortAuftrag
        
        Private idField As String
        
        Private statusField As Bestellstatus
        
        ''' <summary>
        ''' With IsNullable true, Nothing is written as an xsi:nil element, while a value such as 42
        ''' is written as an element containing 42.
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
        ''' Each BestellungAntwortAuftrag becomes a separate Auftraege element, so two orders give
        ''' two sibling Auftraege elements, each with its own Positionen inside.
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
        
        ''' <summary>
        ''' This enum attribute has no Specified member and is written on every serialization.
        ''' </summary>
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
    
End Namespace
