' Declares a client for the bulk call of V2VerfuegbarkeitAnfragenBulk and a set of
' XML-serializable data classes in the urn:msv3:v2 namespace. In the client, the two-argument
' overload wraps its inputs in a request object and passes it through the contract interface to
' the channel that ClientBase supplies. It then returns only the response's [return] member. Each
' data class keeps one private field per property. Each setter stores the new value and then
' raises PropertyChanged, so a listener sees the value already updated. XmlElement Order values
' fix the element sequence on the wire, and Id, RTyp and Bedarf are written as XML attributes
' instead of child elements.
Option Strict On
Option Explicit On

Imports System


Namespace V2VerfuegbarkeitAnfragenBulk
    
    ''' <summary>
    ''' Typed proxy over ClientBase for the Msv3VerfuegbarkeitAnfragenBulk contract. The
    ''' constructors only choose where the endpoint settings come from, and each call goes through
    ''' the Channel property that ClientBase manages.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class Msv3VerfuegbarkeitAnfragenBulkClient
        Inherits System.ServiceModel.ClientBase(Of Msv3.Services.V2VerfuegbarkeitAnfragenBulk.Msv3VerfuegbarkeitAnfragenBulk)
        Implements Msv3.Services.V2VerfuegbarkeitAnfragenBulk.Msv3VerfuegbarkeitAnfragenBulk
        
        ''' <summary>
        ''' With no arguments, ClientBase looks up the endpoint for this contract in application
        ''' configuration, so construction fails unless exactly one matching endpoint is configured.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' The address given here replaces the address stored in the named configuration entry,
        ''' while binding and behaviours still come from that entry.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration file at all, because the binding and address are passed in
        ''' directly.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Contract implementation that forwards the request unchanged to the channel. It is marked
        ''' Advanced so that editor completion favours the two-argument overload below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function verfuegbarkeitAnfragenBulk(ByVal request As Msv3.Services.V2VerfuegbarkeitAnfragenBulk.verfuegbarkeitAnfragenBulkRequest) As Msv3.Services.V2VerfuegbarkeitAnfragenBulk.verfuegbarkeitAnfragenBulkResponse Implements Msv3.Services.V2VerfuegbarkeitAnfragenBulk.Msv3VerfuegbarkeitAnfragenBulk.verfuegbarkeitAnfragenBulk
            Return MyBase.Channel.verfuegbarkeitAnfragenBulk(request)
        End Function
        
        ''' <summary>
        ''' Convenience overload that hides the request and response wrapper types. The caller
        ''' passes the Kennung string and the bulk object, gets back the Antwort object, and never
        ''' builds a request by hand.
        ''' </summary>
        Public Function verfuegbarkeitAnfragenBulk(ByVal clientSoftwareKennung As String, ByVal verfuegbarkeitsanfrageBulk As Msv3.Services.V2VerfuegbarkeitAnfragenBulk.VerfuegbarkeitsanfrageBulk) As Msv3.Services.V2VerfuegbarkeitAnfragenBulk.VerfuegbarkeitsanfrageBulkAntwort
            ' A fresh request is built on every call, so nothing from an earlier call is carried
            ' over.
            Dim inValue As Msv3.Services.V2VerfuegbarkeitAnfragenBulk.verfuegbarkeitAnfragenBulkRequest = New Msv3.Services.V2VerfuegbarkeitAnfragenBulk.verfuegbarkeitAnfragenBulkRequest()
            inValue.clientSoftwareKennung = clientSoftwareKennung
            inValue.verfuegbarkeitsanfrageBulk = verfuegbarkeitsanfrageBulk
            ' The cast to the contract interface sends the call through the explicit
            ' implementation above and so on to the channel. Faults and communication errors from
            ' the channel are not caught here and reach the caller unchanged.
            Dim retVal As Msv3.Services.V2VerfuegbarkeitAnfragenBulk.verfuegbarkeitAnfragenBulkResponse = CType(Me,Msv3.Services.V2VerfuegbarkeitAnfragenBulk.Msv3VerfuegbarkeitAnfragenBulk).verfuegbarkeitAnfragenBulk(inValue)
            ' The brackets are needed because Return is a VB keyword. If the call yields Nothing,
            ' reading this member throws NullReferenceException.
            Return retVal.[return]
        End Function
    End Class
End Namespace

Namespace V2VerfuegbarkeitAnfragen
    
    ''' <summary>
    ''' Base type for the five fault-info classes named in the XmlInclude attributes. Those
    ''' attributes let XmlSerializer accept and write any of the derived types wherever
    ''' Msv3FaultInfo is declared, marking the actual type with xsi:type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Msv3.Services.V2VerfuegbarkeitAnfragen.LieferscheinOderBarcodeUnbekanntFaultInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Msv3.Services.V2VerfuegbarkeitAnfragen.AuthorizationFaultInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Msv3.Services.V2VerfuegbarkeitAnfragen.DenialOfServiceFault)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Msv3.Services.V2VerfuegbarkeitAnfragen.ValidationFaultInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Msv3.Services.V2VerfuegbarkeitAnfragen.ServerFaultInfo)),  _
     System.Serializable(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Class Msv3FaultInfo
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private errorCodeField As String
        
        Private endanwenderFehlertextField As String
        
        Private technischerFehlertextField As String
        
        ''' <summary>
        ''' Order 0 to 2 makes ErrorCode, EndanwenderFehlertext and TechnischerFehlertext appear in
        ''' that sequence. XmlSerializer rejects a class where some serialized members carry an
        ''' explicit Order and others do not, so any new property here needs an Order too.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ErrorCode() As String
            Get
                Return Me.errorCodeField
            End Get
            Set
                ' The event fires on every assignment, even when the new value equals the old one.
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
        ''' PropertyChangedEvent is the hidden delegate field that VB creates for the
        ''' PropertyChanged event. Copying it into a local first means a handler removed on another
        ''' thread between the check and the call cannot cause a call through Nothing. The method is
        ''' Protected so that derived classes can reuse it.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Holds one Menge together with its Typ, Lieferzeitpunkt, Tour, Grund and Tourabweichung.
    ''' Several of these make up the Anteile of one VerfuegbarkeitsantwortArtikel.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Serializable(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Class VerfuegbarkeitAnteil
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private mengeField As System.Nullable(Of Integer)
        
        Private typField As VerfuegbarkeitRueckmeldungTyp
        
        Private lieferzeitpunktField As System.Nullable(Of Date)
        
        Private tourField As String
        
        Private grundField As VerfuegbarkeitDefektgrund
        
        Private tourabweichungField As Boolean
        
        ''' <summary>
        ''' With IsNullable true, a Menge of Nothing is written as an empty element marked
        ''' xsi:nil="true" instead of being left out. Reading that element back yields Nothing
        ''' again.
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
        
        ''' <summary>
        ''' Typ, Grund and Tourabweichung are value types, so they are always written. A new
        ''' instance carries their default values (the enum member with value 0, and False) until
        ''' they are set.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Typ() As VerfuegbarkeitRueckmeldungTyp
            Get
                Return Me.typField
            End Get
            Set
                Me.typField = value
                Me.RaisePropertyChanged("Typ")
            End Set
        End Property
        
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
        ''' Tour is a plain string without IsNullable, so a value of Nothing leaves the element out
        ''' entirely.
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
        Public Property Grund() As VerfuegbarkeitDefektgrund
            Get
                Return Me.grundField
            End Get
            Set
                Me.grundField = value
                Me.RaisePropertyChanged("Grund")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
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
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Describes a substitution with a reason, a Grund and a LieferPzn. All three are value types,
    ''' so each one is always serialized; an unset LieferPzn goes out as 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Serializable(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Class VerfuegbarkeitSubstitution
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private substitutionsgrundField As Substitutionsgrund
        
        Private grundField As VerfuegbarkeitDefektgrund
        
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
        Public Property Grund() As VerfuegbarkeitDefektgrund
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
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Answer for one requested Pzn and quantity. It holds an optional Substitution and the Anteile
    ''' into which the answer is split.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Serializable(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Class VerfuegbarkeitsantwortArtikel
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private anfrageMengeField As Integer
        
        Private anfragePznField As Long
        
        Private substitutionField As VerfuegbarkeitSubstitution
        
        Private anteileField() As VerfuegbarkeitAnteil
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property AnfrageMenge() As Integer
            Get
                Return Me.anfrageMengeField
            End Get
            Set
                Me.anfrageMengeField = value
                Me.RaisePropertyChanged("AnfrageMenge")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property AnfragePzn() As Long
            Get
                Return Me.anfragePznField
            End Get
            Set
                Me.anfragePznField = value
                Me.RaisePropertyChanged("AnfragePzn")
            End Set
        End Property
        
        ''' <summary>
        ''' When Substitution is Nothing, the element is omitted.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Substitution() As VerfuegbarkeitSubstitution
            Get
                Return Me.substitutionField
            End Get
            Set
                Me.substitutionField = value
                Me.RaisePropertyChanged("Substitution")
            End Set
        End Property
        
        ''' <summary>
        ''' Naming the array element "Anteile" writes each item as its own repeated Anteile element,
        ''' with no wrapping container. For example, two items give two sibling Anteile elements.
        ''' Nothing and an empty array both give no Anteile elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Anteile", Order:=3)>  _
        Public Property Anteile() As VerfuegbarkeitAnteil()
            Get
                Return Me.anteileField
            End Get
            Set
                ' PropertyChanged fires only when a whole array is assigned. Replacing or editing
                ' items inside the array raises nothing here.
                Me.anteileField = value
                Me.RaisePropertyChanged("Anteile")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Answer for one request, listing one or more Artikel. Id and RTyp are attributes, so they sit
    ''' on the enclosing element and not in its element sequence.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Serializable(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Class VerfuegbarkeitsanfrageEinzelneAntwort
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private artikelField() As VerfuegbarkeitsantwortArtikel
        
        Private idField As String
        
        Private rTypField As VerfuegbarkeitTyp
        
        ''' <summary>
        ''' Each item becomes its own repeated Artikel element, as with Anteile above.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Artikel", Order:=0)>  _
        Public Property Artikel() As VerfuegbarkeitsantwortArtikel()
            Get
                Return Me.artikelField
            End Get
            Set
                Me.artikelField = value
                Me.RaisePropertyChanged("Artikel")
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
        ''' RTyp is an enum value type, so the attribute is always written and a new instance sends
        ''' the enum member with value 0.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RTyp() As VerfuegbarkeitTyp
            Get
                Return Me.rTypField
            End Get
            Set
                Me.rTypField = value
                Me.RaisePropertyChanged("RTyp")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Pair of Pzn and Menge. It serves as the base of VerfuegbarkeitsanfrageEinzelneArtikel and
    ''' supplies the PropertyChanged event and RaisePropertyChanged used there.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Serializable(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Class ArtikelMenge
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Both fields are value types, so an unset Pzn or Menge is serialized as 0 and not left
        ''' out.
        ''' </summary>
        Private pznField As Long
        
        Private mengeField As Integer
        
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
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Request counterpart of VerfuegbarkeitsanfrageEinzelneAntwort. Each Artikel is written as its
    ''' own repeated element, and Id is written as an attribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Serializable(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Class VerfuegbarkeitsanfrageEinzelne
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private artikelField() As VerfuegbarkeitsanfrageEinzelneArtikel
        
        Private idField As String
        
        <System.Xml.Serialization.XmlElementAttribute("Artikel", Order:=0)>  _
        Public Property Artikel() As VerfuegbarkeitsanfrageEinzelneArtikel()
            Get
                Return Me.artikelField
            End Get
            Set
                Me.artikelField = value
                Me.RaisePropertyChanged("Artikel")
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
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' With AnonymousType set, this type has no named schema type and is described inline where it
    ''' is used. Because it inherits ArtikelMenge, Pzn and Menge are written as elements before
    ''' anything it adds, and it raises notifications through the base class's protected method.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Serializable(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:msv3:v2")>  _
    Public Class VerfuegbarkeitsanfrageEinzelneArtikel
        Inherits ArtikelMenge
        
        Private bedarfField As VerfuegbarkeitsanfrageEinzelneArtikelBedarf
        
        ''' <summary>
        ''' Bedarf is written as an attribute. Being an enum value type, it is always present, with
        ''' the member valued 0 unless set.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Bedarf() As VerfuegbarkeitsanfrageEinzelneArtikelBedarf
            Get
                Return Me.bedarfField
            End Get
            Set
                ' The notification goes through ArtikelMenge's RaisePropertyChanged, so listeners
                ' on the base event receive Bedarf changes as well.
                Me.bedarfField = value
                Me.RaisePropertyChanged("Bedarf")
            End Set
        End Property
    End Class
End Namespace
