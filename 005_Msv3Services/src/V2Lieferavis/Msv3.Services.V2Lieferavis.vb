' Defines the XML data classes for the urn:msv3:v2 namespace, which XmlSerializer maps to and from
' SOAP message bodies. Msv3FaultInfo carries three error texts and names five related fault types
' the serializer must recognise. LieferavisAbfragenAntwortLieferavis holds an array of Zeile
' objects. Each Zeile holds arrays of Anteil and Fehlmenge objects. LieferavisAbfrageHistAbfrage
' carries two lookup keys as attributes. Every property setter stores the value and then raises
' PropertyChanged, so bound views see each assignment.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.ServiceModel
Imports System.Xml.Serialization

Namespace V2Lieferavis
    
    ''' <summary>
    ''' XmlInclude lists the other types the serializer may meet where a Msv3FaultInfo is declared.
    ''' An instance of a listed type is written with an xsi:type marker and read back as that type.
    ''' Any type that is not listed makes serialization throw, so a new fault type needs its own
    ''' XmlInclude line here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AuthorizationFaultInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DenialOfServiceFault)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ServerFaultInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(LieferscheinOderBarcodeUnbekanntFaultInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ValidationFaultInfo)),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class Msv3FaultInfo
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The three string fields stay Nothing until set. The serializer leaves out the element
        ''' for a field that is Nothing, so an empty fault writes no child elements at all.
        ''' </summary>
        Private errorCodeField As String
        
        Private endanwenderFehlertextField As String
        
        Private technischerFehlertextField As String
        
        ''' <summary>
        ''' Once one XmlElement in a class has an Order, every XmlElement in that class must have
        ''' one. Otherwise the serializer refuses to build the mapping. The elements are written in
        ''' Order sequence: ErrorCode, EndanwenderFehlertext, TechnischerFehlertext.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ErrorCode() As String
            Get
                Return Me.errorCodeField
            End Get
            Set
                Me.errorCodeField = value
                ' The new value is stored before the event is raised, so a handler that reads the
                ' property sees the new value. The setter does not compare old and new values, so
                ' assigning the same string again still raises the event.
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
        ''' RaiseEvent in Visual Basic does nothing when no handler is attached, so setters are safe
        ''' to call before anyone subscribes.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' The method is Protected, so only this class and classes derived from it can raise the
        ''' event with any property name. Each class in this file declares its own copy, and none of
        ''' them share it.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' AnonymousType means this class gets no named type in the schema. Its element is described
    ''' inline inside its parent, so it cannot be picked by xsi:type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:msv3:v2")>  _
    Public Class LieferavisAbfragenAntwortLieferavis
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The array is kept by reference. Replacing or editing its entries in place raises no
        ''' PropertyChanged; only assigning a new array through Zeile does.
        ''' </summary>
        Private zeileField() As LieferavisAbfragenAntwortLieferavisZeile
        
        Private dokumentIdField As String
        
        Private lieferscheinnummerField As String
        
        Private barcodeReferenzField As String
        
        Private auftragsartField As Auftragsart
        
        Private auftragskennungField As String
        
        ''' <summary>
        ''' Belegdatum has no Specified partner, so the serializer always writes it. If it is never
        ''' set, it goes out as 0001-01-01.
        ''' </summary>
        Private belegdatumField As Date
        
        Private lieferzeitpunktField As Date
        
        ''' <summary>
        ''' This flag decides whether Lieferzeitpunkt appears in the XML at all. Setting
        ''' Lieferzeitpunkt does not change the flag.
        ''' </summary>
        Private lieferzeitpunktFieldSpecified As Boolean
        
        Private tourField As String
        
        Private fehlmengenEnthaltenField As Boolean
        
        ''' <summary>
        ''' Because XmlElement names the array, each entry becomes its own sibling Zeile element
        ''' with no wrapping container. Order 0 places all of them before DokumentId.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Zeile", Order:=0)>  _
        Public Property Zeile() As LieferavisAbfragenAntwortLieferavisZeile()
            Get
                Return Me.zeileField
            End Get
            Set
                Me.zeileField = value
                Me.RaisePropertyChanged("Zeile")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property DokumentId() As String
            Get
                Return Me.dokumentIdField
            End Get
            Set
                Me.dokumentIdField = value
                Me.RaisePropertyChanged("DokumentId")
            End Set
        End Property
        
        ''' <summary>
        ''' Attributes sit on the element that represents this object and are not part of the
        ''' element order. A Nothing string attribute is left out when writing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Lieferscheinnummer() As String
            Get
                Return Me.lieferscheinnummerField
            End Get
            Set
                Me.lieferscheinnummerField = value
                Me.RaisePropertyChanged("Lieferscheinnummer")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property BarcodeReferenz() As String
            Get
                Return Me.barcodeReferenzField
            End Get
            Set
                Me.barcodeReferenzField = value
                Me.RaisePropertyChanged("BarcodeReferenz")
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
        
        ''' <summary>
        ''' DataType date writes only the calendar date, as yyyy-MM-dd. Any time of day is dropped,
        ''' and a value read back has a time of midnight.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="date")>  _
        Public Property Belegdatum() As Date
            Get
                Return Me.belegdatumField
            End Get
            Set
                Me.belegdatumField = value
                Me.RaisePropertyChanged("Belegdatum")
            End Set
        End Property
        
        ''' <summary>
        ''' Without a DataType this attribute is written as a full dateTime, including the time. It
        ''' appears only while LieferzeitpunktSpecified is True. For example, setting
        ''' Lieferzeitpunkt alone and leaving the flag False produces no attribute at all.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Lieferzeitpunkt() As Date
            Get
                Return Me.lieferzeitpunktField
            End Get
            Set
                Me.lieferzeitpunktField = value
                Me.RaisePropertyChanged("Lieferzeitpunkt")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer pairs it with
        ''' Lieferzeitpunkt by the name pattern MemberSpecified and sets it to True when the
        ''' attribute is read. Renaming either property breaks that pairing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property LieferzeitpunktSpecified() As Boolean
            Get
                Return Me.lieferzeitpunktFieldSpecified
            End Get
            Set
                Me.lieferzeitpunktFieldSpecified = value
                Me.RaisePropertyChanged("LieferzeitpunktSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Tour() As String
            Get
                Return Me.tourField
            End Get
            Set
                Me.tourField = value
                Me.RaisePropertyChanged("Tour")
            End Set
        End Property
        
        ''' <summary>
        ''' A Boolean attribute is always written, as "true" or "false". An unset value goes out as
        ''' false.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property FehlmengenEnthalten() As Boolean
            Get
                Return Me.fehlmengenEnthaltenField
            End Get
            Set
                Me.fehlmengenEnthaltenField = value
                Me.RaisePropertyChanged("FehlmengenEnthalten")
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
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:msv3:v2")>  _
    Public Class LieferavisAbfragenAntwortLieferavisZeile
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' An array of Anteil entries for this line. It is held by reference, like Zeile in the
        ''' parent class.
        ''' </summary>
        Private anteilField() As LieferavisAbfragenAntwortLieferavisZeileAnteil
        
        ''' <summary>
        ''' An array of Fehlmenge entries. With Order 1 they are written after every Anteil entry.
        ''' </summary>
        Private fehlmengeField() As LieferavisAbfragenAntwortLieferavisZeileFehlmenge
        
        Private pZNField As Long
        
        Private artikelbezeichnungField As String
        
        Private gebindeIdField As String
        
        ''' <summary>
        ''' Each Anteil entry becomes a separate Anteil child element. Order 0 puts them first in
        ''' the line.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Anteil", Order:=0)>  _
        Public Property Anteil() As LieferavisAbfragenAntwortLieferavisZeileAnteil()
            Get
                Return Me.anteilField
            End Get
            Set
                Me.anteilField = value
                Me.RaisePropertyChanged("Anteil")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("Fehlmenge", Order:=1)>  _
        Public Property Fehlmenge() As LieferavisAbfragenAntwortLieferavisZeileFehlmenge()
            Get
                Return Me.fehlmengeField
            End Get
            Set
                Me.fehlmengeField = value
                Me.RaisePropertyChanged("Fehlmenge")
            End Set
        End Property
        
        ''' <summary>
        ''' PZN is a Long with no Specified partner, so it is always written. An unset value goes
        ''' out as 0. A value read from the XML that does not fit a Long makes deserialization fail.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property PZN() As Long
            Get
                Return Me.pZNField
            End Get
            Set
                Me.pZNField = value
                Me.RaisePropertyChanged("PZN")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Artikelbezeichnung() As String
            Get
                Return Me.artikelbezeichnungField
            End Get
            Set
                Me.artikelbezeichnungField = value
                Me.RaisePropertyChanged("Artikelbezeichnung")
            End Set
        End Property
        
        ''' <summary>
        ''' GebindeId, like Artikelbezeichnung above it, is a string attribute that is omitted while
        ''' it is Nothing.
        ''' </summary>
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
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:msv3:v2")>  _
    Public Class LieferavisAbfragenAntwortLieferavisZeileAnteil
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private auftragsIDField As String
        
        Private mengeGeliefertField As Integer
        
        Private packstuecknummerField As String
        
        Private chargeField As String
        
        Private verfalldatumField As Date
        
        Private verfalldatumFieldSpecified As Boolean
        
        ''' <summary>
        ''' AuftragsID is a plain string attribute. Nothing here ties it to an AuftragsID in the
        ''' Fehlmenge class.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property AuftragsID() As String
            Get
                Return Me.auftragsIDField
            End Get
            Set
                Me.auftragsIDField = value
                Me.RaisePropertyChanged("AuftragsID")
            End Set
        End Property
        
        ''' <summary>
        ''' An Integer attribute is always written, as 0 if unset. The setter accepts any value,
        ''' including negative ones.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property MengeGeliefert() As Integer
            Get
                Return Me.mengeGeliefertField
            End Get
            Set
                Me.mengeGeliefertField = value
                Me.RaisePropertyChanged("MengeGeliefert")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Packstuecknummer() As String
            Get
                Return Me.packstuecknummerField
            End Get
            Set
                Me.packstuecknummerField = value
                Me.RaisePropertyChanged("Packstuecknummer")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Charge() As String
            Get
                Return Me.chargeField
            End Get
            Set
                Me.chargeField = value
                Me.RaisePropertyChanged("Charge")
            End Set
        End Property
        
        ''' <summary>
        ''' Verfalldatum is a date-only attribute, written as yyyy-MM-dd. It appears only while
        ''' VerfalldatumSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="date")>  _
        Public Property Verfalldatum() As Date
            Get
                Return Me.verfalldatumField
            End Get
            Set
                Me.verfalldatumField = value
                Me.RaisePropertyChanged("Verfalldatum")
            End Set
        End Property
        
        ''' <summary>
        ''' The serializer sets this flag to True when it reads a Verfalldatum attribute. It stays
        ''' False when the attribute is absent, so readers should check it before trusting
        ''' Verfalldatum.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property VerfalldatumSpecified() As Boolean
            Get
                Return Me.verfalldatumFieldSpecified
            End Get
            Set
                Me.verfalldatumFieldSpecified = value
                Me.RaisePropertyChanged("VerfalldatumSpecified")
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
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:msv3:v2")>  _
    Public Class LieferavisAbfragenAntwortLieferavisZeileFehlmenge
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private auftragsIDField As String
        
        Private mengeField As Integer
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property AuftragsID() As String
            Get
                Return Me.auftragsIDField
            End Get
            Set
                Me.auftragsIDField = value
                Me.RaisePropertyChanged("AuftragsID")
            End Set
        End Property
        
        ''' <summary>
        ''' Menge is always written, so a Fehlmenge entry created without a value goes out with
        ''' Menge="0".
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Menge() As Integer
            Get
                Return Me.mengeField
            End Get
            Set
                Me.mengeField = value
                Me.RaisePropertyChanged("Menge")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' This is a named type in urn:msv3:v2, not an anonymous one. It has only attributes, so no
    ''' element Order is needed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Class LieferavisAbfrageHistAbfrage
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private lieferscheinnummerField As String
        
        Private barcodeReferenzField As String
        
        ''' <summary>
        ''' Each key is written only when it is not Nothing. Either key, both, or neither may appear
        ''' in the XML; this class does not require one of them.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Lieferscheinnummer() As String
            Get
                Return Me.lieferscheinnummerField
            End Get
            Set
                Me.lieferscheinnummerField = value
                Me.RaisePropertyChanged("Lieferscheinnummer")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property BarcodeReferenz() As String
            Get
                Return Me.barcodeReferenzField
            End Get
            Set
                Me.barcodeReferenzField = value
                Me.RaisePropertyChanged("BarcodeReferenz")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
