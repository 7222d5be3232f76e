' Defines the message types and client proxy for a second SOAP service. bestellungApotheke sends
' wawiKennung, kdBestellNummer, btmNummer and an array of BestellungApothekeArtikelRequest items,
' while ueberpruefeBestellungApotheke sends the same three values without items; both return a
' BestellungApothekeResponse. That response nests BestellungApothekeArtikelResponse items, and
' each holds an array of BestellungApothekeArtikelNiederlassungResponse items. The data classes
' mirror the Bestandsabfrage types member for member but are separate classes in a different SOAP
' namespace, so objects of one set cannot be passed to the other client. Each setter stores its
' value and then raises PropertyChanged.
Namespace SolraroBestellung
    
    ''' <summary>
    ''' Request item for bestellungApotheke. Its SoapTypeAttribute namespace ends in bstl.dto rather
    ''' than baa.dto, which keeps it a distinct wire type from the query request even though the
    ''' members are identical.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="java:de.solraro.webservice.server.interfaces.bstl.dto")>  _
    Public Class BestellungApothekeArtikelRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Plain Integer with default 0, so an item added to the array without setting it is sent
        ''' with wunschMenge 0.
        ''' </summary>
        Private wunschMengeField As Integer
        
        ''' <summary>
        ''' Plain Long with default 0, like the query request's pzn. No range check happens here, so
        ''' any Long value is sent as given.
        ''' </summary>
        Private pznField As Long
        
        '''<remarks/>
        Public Property wunschMenge() As Integer
            Get
                Return Me.wunschMengeField
            End Get
            Set
                ' Example: setting wunschMenge to 3 stores 3, then raises PropertyChanged with the
                ' name "wunschMenge". That string must match the property name, because binding
                ' code matches on it.
                Me.wunschMengeField = value
                Me.RaisePropertyChanged("wunschMenge")
            End Set
        End Property
        
        '''<remarks/>
        Public Property pzn() As Long
            Get
                Return Me.pznField
            End Get
            Set
                Me.pznField = value
                Me.RaisePropertyChanged("pzn")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' A handler that throws propagates out of the setter after the field is already
            ' updated, so the new value stays stored even though the assignment appears to fail.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="java:de.solraro.webservice.server.interfaces.bstl.dto")>  _
    Public Class BestellungApothekeArtikelNiederlassungResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Plain Boolean, so an unset or missing value reads as False rather than unknown.
        ''' </summary>
        Private istStammNlField As Boolean
        
        Private nlNameField As String
        
        ''' <summary>
        ''' Nullable, so a nil nlId stays Nothing; use HasValue before Value.
        ''' </summary>
        Private nlIdField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' IsNullable String. Nothing is written as a nil element, and a nil element read back
        ''' gives Nothing rather than an empty string.
        ''' </summary>
        Private tourField As String
        
        ''' <summary>
        ''' Plain Integer with no nil form, defaulting to 0 when absent.
        ''' </summary>
        Private verfuegbareMengeField As Integer
        
        '''<remarks/>
        Public Property istStammNl() As Boolean
            Get
                Return Me.istStammNlField
            End Get
            Set
                Me.istStammNlField = value
                Me.RaisePropertyChanged("istStammNl")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property nlName() As String
            Get
                Return Me.nlNameField
            End Get
            Set
                Me.nlNameField = value
                Me.RaisePropertyChanged("nlName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property nlId() As System.Nullable(Of Integer)
            Get
                Return Me.nlIdField
            End Get
            Set
                Me.nlIdField = value
                Me.RaisePropertyChanged("nlId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property tour() As String
            Get
                Return Me.tourField
            End Get
            Set
                Me.tourField = value
                Me.RaisePropertyChanged("tour")
            End Set
        End Property
        
        '''<remarks/>
        Public Property verfuegbareMenge() As Integer
            Get
                Return Me.verfuegbareMengeField
            End Get
            Set
                Me.verfuegbareMengeField = value
                Me.RaisePropertyChanged("verfuegbareMenge")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="java:de.solraro.webservice.server.interfaces.bstl.dto")>  _
    Public Class BestellungApothekeArtikelResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' defektText and defektGrundId are both IsNullable and independent, so either may be
        ''' Nothing while the other is set.
        ''' </summary>
        Private defektTextField As String
        
        ''' <summary>
        ''' Nullable(Of Integer), so 0 and nil stay distinguishable through HasValue.
        ''' </summary>
        Private defektGrundIdField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' Nested per-entry array. It is Nothing when sent as nil, so guard before For Each.
        ''' </summary>
        Private niederlassungsArtikelInfosField() As BestellungApothekeArtikelNiederlassungResponse
        
        Private wunschMengeField As Integer
        
        Private pznField As Long
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property defektText() As String
            Get
                Return Me.defektTextField
            End Get
            Set
                Me.defektTextField = value
                Me.RaisePropertyChanged("defektText")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property defektGrundId() As System.Nullable(Of Integer)
            Get
                Return Me.defektGrundIdField
            End Get
            Set
                Me.defektGrundIdField = value
                Me.RaisePropertyChanged("defektGrundId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property niederlassungsArtikelInfos() As BestellungApothekeArtikelNiederlassungResponse()
            Get
                ' Hands out the stored array itself. Element edits change this object silently,
                ' and only reassigning the property raises PropertyChanged.
                Return Me.niederlassungsArtikelInfosField
            End Get
            Set
                Me.niederlassungsArtikelInfosField = value
                Me.RaisePropertyChanged("niederlassungsArtikelInfos")
            End Set
        End Property
        
        '''<remarks/>
        Public Property wunschMenge() As Integer
            Get
                Return Me.wunschMengeField
            End Get
            Set
                Me.wunschMengeField = value
                Me.RaisePropertyChanged("wunschMenge")
            End Set
        End Property
        
        '''<remarks/>
        Public Property pzn() As Long
            Get
                Return Me.pznField
            End Get
            Set
                Me.pznField = value
                Me.RaisePropertyChanged("pzn")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="java:de.solraro.webservice.server.interfaces.bstl.dto")>  _
    Public Class BestellungApothekeResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Top-level article array of the response. It may be Nothing, so check before indexing or
        ''' looping.
        ''' </summary>
        Private artikelField() As BestellungApothekeArtikelResponse
        
        ''' <summary>
        ''' Integer, the same type as the kdBestellNummer parameter of both client operations, so
        ''' the two compare without conversion.
        ''' </summary>
        Private kdBestellNrField As Integer
        
        ''' <summary>
        ''' Nullable(Of Date) keeps a nil bestellDatum as Nothing instead of Date.MinValue.
        ''' </summary>
        Private bestellDatumField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' Long, the same type as the btmNummer parameter passed to both operations.
        ''' </summary>
        Private btmNummerField As Long
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property artikel() As BestellungApothekeArtikelResponse()
            Get
                Return Me.artikelField
            End Get
            Set
                Me.artikelField = value
                Me.RaisePropertyChanged("artikel")
            End Set
        End Property
        
        '''<remarks/>
        Public Property kdBestellNr() As Integer
            Get
                Return Me.kdBestellNrField
            End Get
            Set
                Me.kdBestellNrField = value
                Me.RaisePropertyChanged("kdBestellNr")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property bestellDatum() As System.Nullable(Of Date)
            Get
                Return Me.bestellDatumField
            End Get
            Set
                Me.bestellDatumField = value
                Me.RaisePropertyChanged("bestellDatum")
            End Set
        End Property
        
        '''<remarks/>
        Public Property btmNummer() As Long
            Get
                Return Me.btmNummerField
            End Get
            Set
                Me.btmNummerField = value
                Me.RaisePropertyChanged("btmNummer")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    
    ''' <summary>
    ''' Client proxy for WebServiceBestellungApothekePort, built on ClientBase. Each instance owns
    ''' one channel; close it when done, or abort it after a fault, because a faulted channel cannot
    ''' be reused.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class WebServiceBestellungApothekePortClient
        Inherits System.ServiceModel.ClientBase(Of Global.WholesalePlugin.SolraroBestellung.WebServiceBestellungApothekePort)
        Implements Global.WholesalePlugin.SolraroBestellung.WebServiceBestellungApothekePort
        
        ''' <summary>
        ''' Reads the single endpoint configured for this contract. It throws at construction when
        ''' the configuration has none or more than one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Picks the endpoint element by name from the configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Keeps the named element's binding but sends to the URI given as a string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string overload, but takes an EndpointAddress, which can also carry identity
        ''' and headers.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client purely from the caller's binding and address, without reading the
        ''' configuration.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        Public Function bestellungApotheke(ByVal wawiKennung As Integer, ByVal kdBestellNummer As Integer, ByVal btmNummer As Long, ByVal bestellungApothekeArtikelRequests() As Global.WholesalePlugin.SolraroBestellung.BestellungApothekeArtikelRequest) As Global.WholesalePlugin.SolraroBestellung.BestellungApothekeResponse Implements Global.WholesalePlugin.SolraroBestellung.WebServiceBestellungApothekePort.bestellungApotheke
            ' Passes all four arguments through unchanged. The request array may be any length,
            ' since nothing here checks it, and failures arrive as exceptions from the channel.
            Return MyBase.Channel.bestellungApotheke(wawiKennung, kdBestellNummer, btmNummer, bestellungApothekeArtikelRequests)
        End Function
        
        Public Function ueberpruefeBestellungApotheke(ByVal wawiKennung As Integer, ByVal kdBestellNummer As Integer, ByVal btmNummer As Long) As Global.WholesalePlugin.SolraroBestellung.BestellungApothekeResponse Implements Global.WholesalePlugin.SolraroBestellung.WebServiceBestellungApothekePort.ueberpruefeBestellungApotheke
            ' Sends the same three identifiers as bestellungApotheke but no items, and returns the
            ' same BestellungApothekeResponse type, so one routine can read results from both
            ' operations.
            Return MyBase.Channel.ueberpruefeBestellungApotheke(wawiKennung, kdBestellNummer, btmNummer)
        End Function
        
        Public Function getVersion() As String Implements Global.WholesalePlugin.SolraroBestellung.WebServiceBestellungApothekePort.getVersion
            ' Returns the service's string reply as received, without parsing it.
            Return MyBase.Channel.getVersion
        End Function
        
        Public Sub ping() Implements Global.WholesalePlugin.SolraroBestellung.WebServiceBestellungApothekePort.ping
            ' Returns nothing, so success is known only by the absence of an exception.
            MyBase.Channel.ping
        End Sub
    End Class
End Namespace
