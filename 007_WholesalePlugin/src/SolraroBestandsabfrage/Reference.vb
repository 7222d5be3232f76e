' Defines the message types and the client proxy for a SOAP service. A caller fills an array of
' BestandsabfrageApothekeArtikelRequest items and passes it, with a Long value, to
' WebServiceBestandsabfrageApothekePortClient.bestandsabfrageApotheke. The reply is one
' BestandsabfrageApothekeResponse whose artikel array holds BestandsabfrageApothekeArtikelResponse
' items, and each of those nests an array of BestandsabfrageApothekeArtikelNiederlassungResponse
' items. Each data class keeps its values in private backing fields and raises PropertyChanged
' from every setter. The client keeps no state beyond what ClientBase holds and forwards each call
' unchanged to the WCF channel.
Namespace SolraroBestandsabfrage
    
    ''' <summary>
    ''' Request item for bestandsabfrageApotheke. SoapTypeAttribute puts it in the service's SOAP
    ''' type namespace, which must match the server's exactly for the item to be recognized.
    ''' Serializable permits runtime serialization, DebuggerStepThrough makes the debugger step over
    ''' its accessors, and DesignerCategory keeps it out of the visual designer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="java:de.solraro.webservice.server.interfaces.baa.dto")>  _
    Public Class BestandsabfrageApothekeArtikelRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing store for pzn. As a plain Long it starts at 0, so a request whose pzn was never
        ''' assigned is still sent, carrying 0.
        ''' </summary>
        Private pznField As Long
        
        ''' <summary>
        ''' Backing store for wunschMenge. It is not nullable, so it cannot be left out of the
        ''' message and reads 0 when unset.
        ''' </summary>
        Private wunschMengeField As Integer
        
        '''<remarks/>
        Public Property pzn() As Long
            Get
                Return Me.pznField
            End Get
            Set
                ' Stores first and raises afterwards, so a PropertyChanged handler that reads pzn
                ' sees the new value. There is no equality check, so assigning 5 twice raises two
                ' events.
                Me.pznField = value
                Me.RaisePropertyChanged("pzn")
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
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached, so no null check is needed.
            ' Handlers run synchronously on the setter's thread before the setter returns.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="java:de.solraro.webservice.server.interfaces.baa.dto")>  _
    Public Class BestandsabfrageApothekeArtikelNiederlassungResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Quantity for one entry of a niederlassungsArtikelInfos array. Unlike the String and nlId
        ''' members, it is a plain Integer with no IsNullable marking, so an absent value reads as 0
        ''' rather than Nothing.
        ''' </summary>
        Private verfuegbareMengeField As Integer
        
        ''' <summary>
        ''' tour is marked IsNullable, so a Nothing value is written as an explicit nil element, and
        ''' a nil element read back leaves it Nothing.
        ''' </summary>
        Private tourField As String
        
        ''' <summary>
        ''' Nullable(Of Integer) lets nlId tell a nil element (HasValue False) apart from an id of
        ''' 0. Check HasValue before reading Value, which throws otherwise.
        ''' </summary>
        Private nlIdField As System.Nullable(Of Integer)
        
        Private nlNameField As String
        
        Private istStammNlField As Boolean
        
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
        Public Property istStammNl() As Boolean
            Get
                Return Me.istStammNlField
            End Get
            Set
                Me.istStammNlField = value
                Me.RaisePropertyChanged("istStammNl")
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
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="java:de.solraro.webservice.server.interfaces.baa.dto")>  _
    Public Class BestandsabfrageApothekeArtikelResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Same pzn and wunschMenge pair as the request type, with the same Long and Integer types,
        ''' so values compare directly with the request items' values without conversion.
        ''' </summary>
        Private pznField As Long
        
        Private wunschMengeField As Integer
        
        ''' <summary>
        ''' Nested array of per-entry data. It is marked IsNullable, so it is Nothing when the
        ''' service sends nil, and callers must test for Nothing before looping over it.
        ''' </summary>
        Private niederlassungsArtikelInfosField() As BestandsabfrageApothekeArtikelNiederlassungResponse
        
        ''' <summary>
        ''' defektGrundId and defektText are both nullable, and each can be Nothing independently,
        ''' so code reading one should not assume the other is set.
        ''' </summary>
        Private defektGrundIdField As System.Nullable(Of Integer)
        
        Private defektTextField As String
        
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
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property niederlassungsArtikelInfos() As BestandsabfrageApothekeArtikelNiederlassungResponse()
            Get
                ' Returns the stored array reference, not a copy. Changing an element in place
                ' alters this object without raising PropertyChanged; only assigning a new array
                ' through the setter notifies.
                Return Me.niederlassungsArtikelInfosField
            End Get
            Set
                Me.niederlassungsArtikelInfosField = value
                Me.RaisePropertyChanged("niederlassungsArtikelInfos")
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
        Public Property defektText() As String
            Get
                Return Me.defektTextField
            End Get
            Set
                Me.defektTextField = value
                Me.RaisePropertyChanged("defektText")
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
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="java:de.solraro.webservice.server.interfaces.baa.dto")>  _
    Public Class BestandsabfrageApothekeResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private btmNummerField As Long
        
        ''' <summary>
        ''' Nullable(Of Date) keeps a nil abfrageDatum as Nothing instead of Date.MinValue, the
        ''' default a plain Date would take.
        ''' </summary>
        Private abfrageDatumField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' Top-level array of BestandsabfrageApothekeArtikelResponse items. It is Nothing when the
        ''' reply sends nil, so iterate only after a Nothing check.
        ''' </summary>
        Private artikelField() As BestandsabfrageApothekeArtikelResponse
        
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
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property abfrageDatum() As System.Nullable(Of Date)
            Get
                Return Me.abfrageDatumField
            End Get
            Set
                Me.abfrageDatumField = value
                Me.RaisePropertyChanged("abfrageDatum")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(IsNullable:=true)>  _
        Public Property artikel() As BestandsabfrageApothekeArtikelResponse()
            Get
                Return Me.artikelField
            End Get
            Set
                Me.artikelField = value
                Me.RaisePropertyChanged("artikel")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    
    ''' <summary>
    ''' Client proxy for WebServiceBestandsabfrageApothekePort. ClientBase builds the channel from
    ''' the configuration or binding given to the constructor. Close an instance after use, or abort
    ''' it if it has faulted, because a faulted channel rejects further calls.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class WebServiceBestandsabfrageApothekePortClient
        Inherits System.ServiceModel.ClientBase(Of Global.WholesalePlugin.SolraroBestandsabfrage.WebServiceBestandsabfrageApothekePort)
        Implements Global.WholesalePlugin.SolraroBestandsabfrage.WebServiceBestandsabfrageApothekePort
        
        ''' <summary>
        ''' Uses the endpoint configured for this contract in the application configuration.
        ''' Construction fails if none is found or if several match.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects a named endpoint element, which is needed when more than one endpoint exists for
        ''' the contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes the binding from the named configuration element but replaces its address with the
        ''' given URI string, so one configuration can target several servers.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration; the binding and address come entirely from the caller.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Forwards longVal and the request array unchanged. The first use of Channel opens the
        ''' channel, the call blocks until the reply is deserialized, and faults, timeouts and
        ''' transport errors surface as exceptions, not as a Nothing result.
        ''' </summary>
        Public Function bestandsabfrageApotheke(ByVal longVal As Long, ByVal bestandsabfrageApothekeArtikelRequests() As Global.WholesalePlugin.SolraroBestandsabfrage.BestandsabfrageApothekeArtikelRequest) As Global.WholesalePlugin.SolraroBestandsabfrage.BestandsabfrageApothekeResponse Implements Global.WholesalePlugin.SolraroBestandsabfrage.WebServiceBestandsabfrageApothekePort.bestandsabfrageApotheke
            Return MyBase.Channel.bestandsabfrageApotheke(longVal, bestandsabfrageApothekeArtikelRequests)
        End Function
        
        Public Function getVersion() As String Implements Global.WholesalePlugin.SolraroBestandsabfrage.WebServiceBestandsabfrageApothekePort.getVersion
            Return MyBase.Channel.getVersion
        End Function
        
        Public Sub ping() Implements Global.WholesalePlugin.SolraroBestandsabfrage.WebServiceBestandsabfrageApothekePort.ping
            ' Has no return value, so a failure shows only as an exception thrown by the channel.
            MyBase.Channel.ping
        End Sub
    End Class
End Namespace
