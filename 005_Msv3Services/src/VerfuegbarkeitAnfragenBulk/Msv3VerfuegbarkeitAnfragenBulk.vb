' Declares the XmlSerializer types of the bulk availability request in the urn:msv3:v1 namespace
' and a client proxy for it. VerfuegbarkeitsanfrageBulk sends a mixed list of Pzn and PznBlock
' numbers, whose element names come from a parallel choice array, plus an Id attribute.
' VerfuegbarkeitsanfrageBulkAntwort returns a flat list of Pzn numbers with its own Id, and
' Msv3FaultInfo is the base of four fault detail types. The client's two-argument method packs the
' identifier and the request into a message, sends it through the channel and returns only the
' unwrapped answer.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.ServiceModel
Imports System.CodeDom.Compiler


Namespace VerfuegbarkeitAnfragenBulk
    
    ''' <summary>
    ''' XmlInclude lets XmlSerializer read and write these four subclasses, marked by xsi:type,
    ''' wherever Msv3FaultInfo is declared.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Msv3.Services.VerfuegbarkeitAnfragenBulk.ValidationFaultInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Msv3.Services.VerfuegbarkeitAnfragenBulk.DenialOfServiceFault)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Msv3.Services.VerfuegbarkeitAnfragenBulk.AuthorizationFaultInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Msv3.Services.VerfuegbarkeitAnfragenBulk.ServerFaultInfo))>  _
    Public Class Msv3FaultInfo
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private errorCodeField As String
        
        Private endanwenderFehlertextField As String
        
        Private technischerFehlertextField As String
        
        ''' <summary>
        ''' The Order values 0 to 2 fix the element sequence ErrorCode, EndanwenderFehlertext,
        ''' TechnischerFehlertext; once one member has an Order, XmlSerializer requires it on every
        ''' serialized member.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ErrorCode() As String
            Get
                Return Me.errorCodeField
            End Get
            Set
                ' Every assignment raises PropertyChanged, even when the new value equals the old
                ' one.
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
    Public Class VerfuegbarkeitsanfrageBulkAntwort
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Each number becomes its own Pzn element directly inside the answer, with no wrapping
        ''' list element; Nothing and an empty array both produce no Pzn elements.
        ''' </summary>
        Private pznField() As Long
        
        Private idField As String
        
        <System.Xml.Serialization.XmlElementAttribute("Pzn", Order:=0)>  _
        Public Property Pzn() As Long()
            Get
                Return Me.pznField
            End Get
            Set
                Me.pznField = value
                Me.RaisePropertyChanged("Pzn")
            End Set
        End Property
        
        ''' <summary>
        ''' Written as an Id attribute on the answer element rather than as a child element.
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
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
    Public Class VerfuegbarkeitsanfrageBulk
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' itemsField and itemsElementNameField are parallel: the entry at index i of the choice
        ''' array decides whether Items(i) is written as Pzn or PznBlock, so both arrays must have
        ''' the same length and stay aligned when entries are added or removed.
        ''' </summary>
        Private itemsField() As Long
        
        Private itemsElementNameField() As ItemsChoiceType
        
        Private idField As String
        
        ''' <summary>
        ''' Both element names carry a Long at the same position, so XmlChoiceIdentifier names the
        ''' member that tells them apart. For example, Items = {1234567, 42} with a choice array
        ''' whose second entry selects PznBlock yields a Pzn element holding 1234567 followed by a
        ''' PznBlock element holding 42; reading such XML fills both arrays in the same order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Pzn", GetType(Long), Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("PznBlock", GetType(Long), Order:=0),  _
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")>  _
        Public Property Items() As Long()
            Get
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
                Me.RaisePropertyChanged("Items")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this array out of the XML itself; the serializer only consults it to
        ''' name each Items entry and fills it when reading, so callers building a request must set
        ''' it together with Items.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ItemsElementName", Order:=1),  _
         System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemsElementName() As ItemsChoiceType()
            Get
                Return Me.itemsElementNameField
            End Get
            Set
                Me.itemsElementNameField = value
                Me.RaisePropertyChanged("ItemsElementName")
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
        
        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so instances can be filled without
        ''' subscribers.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class Msv3VerfuegbarkeitAnfragenBulkClient
        Inherits System.ServiceModel.ClientBase(Of Msv3.Services.VerfuegbarkeitAnfragenBulk.Msv3VerfuegbarkeitAnfragenBulk)
        Implements Msv3.Services.VerfuegbarkeitAnfragenBulk.Msv3VerfuegbarkeitAnfragenBulk
        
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
        ''' Sends a fully built request message through the ClientBase channel; EditorBrowsable
        ''' Advanced hides this overload from default completion lists in favour of the one below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function verfuegbarkeitAnfragenBulk(ByVal request As verfuegbarkeitAnfragenBulkRequest) As verfuegbarkeitAnfragenBulkResponse Implements Msv3VerfuegbarkeitAnfragenBulk.verfuegbarkeitAnfragenBulk
            Return MyBase.Channel.verfuegbarkeitAnfragenBulk(request)
        End Function
        
        ''' <summary>
        ''' The caller passes only the identifier and the bulk request and gets back the answer
        ''' object, never the message wrapper.
        ''' </summary>
        Public Function verfuegbarkeitAnfragenBulk(ByVal clientSoftwareKennung As String, ByVal verfuegbarkeitsanfrageBulk As Msv3.Services.VerfuegbarkeitAnfragenBulk.VerfuegbarkeitsanfrageBulk) As VerfuegbarkeitsanfrageBulkAntwort
            Dim inValue As verfuegbarkeitAnfragenBulkRequest = New verfuegbarkeitAnfragenBulkRequest
            inValue.clientSoftwareKennung = clientSoftwareKennung
            inValue.verfuegbarkeitsanfrageBulk = verfuegbarkeitsanfrageBulk
            ' Calls through the contract interface so that the message overload above performs the
            ' send; faults and transport errors arrive here as exceptions.
            Dim retVal As verfuegbarkeitAnfragenBulkResponse = CType(Me,Msv3.Services.VerfuegbarkeitAnfragenBulk.Msv3VerfuegbarkeitAnfragenBulk).verfuegbarkeitAnfragenBulk(inValue)
            ' Return is a keyword, so the response member is bracketed as [return].
            Return retVal.[return]
        End Function
    End Class
End Namespace
