' Defines the XML data types for a contract-data response in the "urn:msv3:v2" namespace: a fault
' payload, order windows, special days and order-type settings. VertragsdatenAntwort is the
' top-level object, and it holds arrays and single instances of the other types. The XML layout
' follows from the attributes: element order is fixed with Order, arrays are written as repeated
' sibling elements, and the "time" and "date" types keep only part of a Date. Each class that
' inherits directly from Object implements INotifyPropertyChanged itself. Every property setter
' stores the value first and then raises PropertyChanged with the property's name.
Option Strict On
Option Explicit On

Imports Msv3.Services
Imports System


Namespace Global.Msv3.V2VertragsdatenAbfragenService
    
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
    Partial Public Class Msv3FaultInfo
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing field for ErrorCode. The XmlInclude list on the class lets XmlSerializer write
        ''' and read instances of the five named types wherever a value is declared as
        ''' Msv3FaultInfo; it marks each one with xsi:type.
        ''' </summary>
        Private errorCodeField As String
        
        Private endanwenderFehlertextField As String
        
        Private technischerFehlertextField As String
        
        ''' <summary>
        ''' Order 0, 1 and 2 fix the element sequence as ErrorCode, EndanwenderFehlertext,
        ''' TechnischerFehlertext. Once one element of a type uses Order, XmlSerializer requires
        ''' Order on every element of that type, so a new element here needs its own Order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ErrorCode() As String
            Get
                Return Me.errorCodeField
            End Get
            Set
                Me.errorCodeField = value
                ' The setter raises PropertyChanged on every assignment, even when the new value
                ' equals the old one, so listeners can get notifications that change nothing. A
                ' Nothing string is stored as it is, and the serializer then writes no element for
                ' it.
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
        
        ''' <summary>
        ''' Handlers attached here receive the property name as a plain string. A listener that
        ''' filters by name depends on the literals passed to RaisePropertyChanged staying the same
        ''' as the property names.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so that the setters, and any type deriving from this class, report changes
        ''' through this single event. The name is a literal in each caller, so renaming a property
        ''' also requires updating the string its setter passes.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' In Visual Basic, RaiseEvent does nothing when no handler is attached, so setters
            ' need no null check. The sender passed is always the instance whose property changed.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Partial Public Class SondertagBestellfenster
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds one order window for a special day as two times of day. Nothing here checks that
        ''' Hauptbestellzeit falls before Endezeit or that the two relate in any other way.
        ''' </summary>
        Private endezeitField As Date
        
        Private hauptbestellzeitField As Date
        
        ''' <summary>
        ''' DataType "time" makes XmlSerializer write only the time of day. A value whose time is
        ''' 17:30 on any date is written as a time starting 17:30:00, and its date part is lost on a
        ''' round trip, so compare only TimeOfDay after reading.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="time", Order:=0)>  _
        Public Property Endezeit() As Date
            Get
                Return Me.endezeitField
            End Get
            Set
                Me.endezeitField = value
                Me.RaisePropertyChanged("Endezeit")
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized in the same time-only form as Endezeit and placed after it (Order 1). Any
        ''' date carried in the Date value is dropped on output.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="time", Order:=1)>  _
        Public Property Hauptbestellzeit() As Date
            Get
                Return Me.hauptbestellzeitField
            End Get
            Set
                Me.hauptbestellzeitField = value
                Me.RaisePropertyChanged("Hauptbestellzeit")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Partial Public Class TypSondertag
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' One special day: a date, written as an attribute, plus any number of order windows for
        ''' that date, written as child elements.
        ''' </summary>
        Private bestellfensterField() As SondertagBestellfenster
        
        Private datumField As Date
        
        ''' <summary>
        ''' Because the element name is given on an array property, each array entry becomes its own
        ''' Bestellfenster element directly under the parent, with no wrapper element. Both a
        ''' Nothing array and a zero-length array write no elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Bestellfenster", Order:=0)>  _
        Public Property Bestellfenster() As SondertagBestellfenster()
            Get
                Return Me.bestellfensterField
            End Get
            Set
                Me.bestellfensterField = value
                Me.RaisePropertyChanged("Bestellfenster")
            End Set
        End Property
        
        ''' <summary>
        ''' Written as an attribute of type "date", so only the calendar day is kept. A value of
        ''' 14:00 on some day is written as that day alone, and the time of day is lost on a round
        ''' trip.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="date")>  _
        Public Property Datum() As Date
            Get
                Return Me.datumField
            End Get
            Set
                Me.datumField = value
                Me.RaisePropertyChanged("Datum")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(VertragsdatenAuftragsart)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(VertragsdatenAuftragsartVersand))>  _
    Partial Public Class VertragsdatenAuftragsartNormal
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing field for MaxAnzahlFreieAuftragskennungen. This class is the base of a
        ''' three-level hierarchy, and its XmlInclude list names both subtypes, so a member declared
        ''' as this type can carry either subtype in XML.
        ''' </summary>
        Private maxAnzahlFreieAuftragskennungenField As Integer
        
        ''' <summary>
        ''' Written as an XML attribute. Because it is an Integer with no companion "Specified"
        ''' flag, the attribute is always emitted, with 0 written as "0". No range is enforced, so
        ''' negative values are accepted and serialized.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property MaxAnzahlFreieAuftragskennungen() As Integer
            Get
                Return Me.maxAnzahlFreieAuftragskennungenField
            End Get
            Set
                Me.maxAnzahlFreieAuftragskennungenField = value
                Me.RaisePropertyChanged("MaxAnzahlFreieAuftragskennungen")
            End Set
        End Property
        
        ''' <summary>
        ''' The event and RaisePropertyChanged are declared only on this base class. The subclasses
        ''' raise notifications through the inherited method, so a single subscription sees the
        ''' names of both base and derived properties.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(VertragsdatenAuftragsartVersand))>  _
    Partial Public Class VertragsdatenAuftragsart
        Inherits VertragsdatenAuftragsartNormal
        
        ''' <summary>
        ''' Adds the Vereinbart flag to the base's attribute. Each attribute of the base class is
        ''' written on the same element, so a VertragsdatenAuftragsart element carries two
        ''' attributes.
        ''' </summary>
        Private vereinbartField As Boolean
        
        ''' <summary>
        ''' A Boolean attribute is always emitted, with "true" or "false". An unset value is
        ''' therefore indistinguishable in the XML from an explicit False.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Vereinbart() As Boolean
            Get
                Return Me.vereinbartField
            End Get
            Set
                Me.vereinbartField = value
                Me.RaisePropertyChanged("Vereinbart")
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Partial Public Class VertragsdatenAuftragsartVersand
        Inherits VertragsdatenAuftragsart
        
        ''' <summary>
        ''' The deepest level of the hierarchy. An instance carries MaxAnzahlFreieAuftragskennungen,
        ''' Vereinbart and NurKompletteGebinde, and all three are written as attributes of one
        ''' element.
        ''' </summary>
        Private nurKompletteGebindeField As Boolean
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property NurKompletteGebinde() As Boolean
            Get
                Return Me.nurKompletteGebindeField
            End Get
            Set
                Me.nurKompletteGebindeField = value
                Me.RaisePropertyChanged("NurKompletteGebinde")
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Partial Public Class VertragsdatenHauptbestellzeit
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Pairs a Tag element (Order 0) with a Zeitpunkt time (Order 1). It is used as the nested
        ''' Hauptbestellzeit of VertragsdatenBestellfenster.
        ''' </summary>
        Private tagField As VertragsdatenTag
        
        Private zeitpunktField As Date
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Tag() As VertragsdatenTag
            Get
                Return Me.tagField
            End Get
            Set
                Me.tagField = value
                Me.RaisePropertyChanged("Tag")
            End Set
        End Property
        
        ''' <summary>
        ''' Time-only like the other "time" properties: the date part of Zeitpunkt is neither
        ''' written nor restored.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="time", Order:=1)>  _
        Public Property Zeitpunkt() As Date
            Get
                Return Me.zeitpunktField
            End Get
            Set
                Me.zeitpunktField = value
                Me.RaisePropertyChanged("Zeitpunkt")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Partial Public Class VertragsdatenBestellfenster
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' One regular order window: the Tag (Order 0), an end time (Order 1) and a nested
        ''' Hauptbestellzeit object (Order 2). The nested object has its own Tag.
        ''' </summary>
        Private tagField As VertragsdatenTag
        
        Private endezeitField As Date
        
        Private hauptbestellzeitField As VertragsdatenHauptbestellzeit
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Tag() As VertragsdatenTag
            Get
                Return Me.tagField
            End Get
            Set
                Me.tagField = value
                Me.RaisePropertyChanged("Tag")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="time", Order:=1)>  _
        Public Property Endezeit() As Date
            Get
                Return Me.endezeitField
            End Get
            Set
                Me.endezeitField = value
                Me.RaisePropertyChanged("Endezeit")
            End Set
        End Property
        
        ''' <summary>
        ''' A reference property. When it is Nothing, no Hauptbestellzeit element is written. The
        ''' Tag inside the nested object is stored separately from this window's Tag, and no code
        ''' keeps the two equal.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Hauptbestellzeit() As VertragsdatenHauptbestellzeit
            Get
                Return Me.hauptbestellzeitField
            End Get
            Set
                Me.hauptbestellzeitField = value
                Me.RaisePropertyChanged("Hauptbestellzeit")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Partial Public Class VertragsdatenAntwort
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing field for Bestellfenster. The Order values 0 to 9 below fix the sequence of
        ''' child elements of a VertragsdatenAntwort; the two attribute properties are outside that
        ''' sequence.
        ''' </summary>
        Private bestellfensterField() As VertragsdatenBestellfenster
        
        Private auftragsartNormalField As VertragsdatenAuftragsartNormal
        
        Private auftragsartStapelField As VertragsdatenAuftragsart
        
        Private auftragsartSonderField As VertragsdatenAuftragsart
        
        Private auftragsartVersandField As VertragsdatenAuftragsartVersand
        
        Private substitutionsvereinbarungField As Boolean
        
        Private verfuegbarkeitEinzelnSpezifischeRueckmeldungVereinbartField As Boolean
        
        Private verfuegbarkeitBulkVereinbartField As Boolean
        
        Private ruecknahmeangebotVereinbartField As Boolean
        
        Private sondertagField() As TypSondertag
        
        Private automatischerAbrufField As Boolean
        
        Private kundenKennungField As String
        
        ''' <summary>
        ''' Flattened like the other element-named arrays: each window is a separate Bestellfenster
        ''' element, and a Nothing or empty array produces none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Bestellfenster", Order:=0)>  _
        Public Property Bestellfenster() As VertragsdatenBestellfenster()
            Get
                Return Me.bestellfensterField
            End Get
            Set
                Me.bestellfensterField = value
                Me.RaisePropertyChanged("Bestellfenster")
            End Set
        End Property
        
        ''' <summary>
        ''' Declared as the base type, so thanks to the base class's XmlInclude list it may hold a
        ''' VertragsdatenAuftragsart or a VertragsdatenAuftragsartVersand. The serializer then adds
        ''' xsi:type and the extra attributes of that type.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property AuftragsartNormal() As VertragsdatenAuftragsartNormal
            Get
                Return Me.auftragsartNormalField
            End Get
            Set
                Me.auftragsartNormalField = value
                Me.RaisePropertyChanged("AuftragsartNormal")
            End Set
        End Property
        
        ''' <summary>
        ''' AuftragsartStapel and AuftragsartSonder share the type VertragsdatenAuftragsart, whose
        ''' own XmlInclude allows a VertragsdatenAuftragsartVersand instance here too. Each one left
        ''' as Nothing is omitted from the output.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property AuftragsartStapel() As VertragsdatenAuftragsart
            Get
                Return Me.auftragsartStapelField
            End Get
            Set
                Me.auftragsartStapelField = value
                Me.RaisePropertyChanged("AuftragsartStapel")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property AuftragsartSonder() As VertragsdatenAuftragsart
            Get
                Return Me.auftragsartSonderField
            End Get
            Set
                Me.auftragsartSonderField = value
                Me.RaisePropertyChanged("AuftragsartSonder")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property AuftragsartVersand() As VertragsdatenAuftragsartVersand
            Get
                Return Me.auftragsartVersandField
            End Get
            Set
                Me.auftragsartVersandField = value
                Me.RaisePropertyChanged("AuftragsartVersand")
            End Set
        End Property
        
        ''' <summary>
        ''' Elements 5 to 8 are plain Booleans with no "Specified" companions, so each one is always
        ''' written as "true" or "false", including when it was never assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property Substitutionsvereinbarung() As Boolean
            Get
                Return Me.substitutionsvereinbarungField
            End Get
            Set
                Me.substitutionsvereinbarungField = value
                Me.RaisePropertyChanged("Substitutionsvereinbarung")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property VerfuegbarkeitEinzelnSpezifischeRueckmeldungVereinbart() As Boolean
            Get
                Return Me.verfuegbarkeitEinzelnSpezifischeRueckmeldungVereinbartField
            End Get
            Set
                Me.verfuegbarkeitEinzelnSpezifischeRueckmeldungVereinbartField = value
                Me.RaisePropertyChanged("VerfuegbarkeitEinzelnSpezifischeRueckmeldungVereinbart")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property VerfuegbarkeitBulkVereinbart() As Boolean
            Get
                Return Me.verfuegbarkeitBulkVereinbartField
            End Get
            Set
                Me.verfuegbarkeitBulkVereinbartField = value
                Me.RaisePropertyChanged("VerfuegbarkeitBulkVereinbart")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property RuecknahmeangebotVereinbart() As Boolean
            Get
                Return Me.ruecknahmeangebotVereinbartField
            End Get
            Set
                Me.ruecknahmeangebotVereinbartField = value
                Me.RaisePropertyChanged("RuecknahmeangebotVereinbart")
            End Set
        End Property
        
        ''' <summary>
        ''' The last child element (Order 9). Each TypSondertag becomes one Sondertag element
        ''' carrying its own Datum attribute and Bestellfenster children.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Sondertag", Order:=9)>  _
        Public Property Sondertag() As TypSondertag()
            Get
                Return Me.sondertagField
            End Get
            Set
                Me.sondertagField = value
                Me.RaisePropertyChanged("Sondertag")
            End Set
        End Property
        
        ''' <summary>
        ''' Written as an attribute on the VertragsdatenAntwort element itself, so Order does not
        ''' apply. Being a Boolean, it is always present in the output.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property AutomatischerAbruf() As Boolean
            Get
                Return Me.automatischerAbrufField
            End Get
            Set
                Me.automatischerAbrufField = value
                Me.RaisePropertyChanged("AutomatischerAbruf")
            End Set
        End Property
        
        ''' <summary>
        ''' A string attribute: when KundenKennung is Nothing the attribute is left out entirely,
        ''' while an assigned value is written as it is.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property KundenKennung() As String
            Get
                Return Me.kundenKennungField
            End Get
            Set
                Me.kundenKennungField = value
                Me.RaisePropertyChanged("KundenKennung")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Reused by every setter in this class. It behaves the same as the base-class versions
        ''' above: it fires on each assignment and does nothing when no handler is attached.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
