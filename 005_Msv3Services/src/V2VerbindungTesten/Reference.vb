' Data contract and client proxy for the connection-test service in namespace urn:msv3:v2.
' Msv3FaultInfo carries an error code plus end-user and technical error texts for a service fault.
' It lists its fault subclasses as known types, so the DataContractSerializer can read any of them
' where the base type is declared. Msv3VerbindungTestenClient is a WCF ClientBase proxy whose
' single operation wraps clientSoftwareKennung in a request body, sends it through the channel and
' drops the reply.
Imports System.ServiceModel

Namespace V2VerbindungTesten
    
    ''' <summary>
    ''' Each KnownType entry lets fault detail that arrives as one of these subclasses deserialize
    ''' into its real type; a further subclass needs an entry here too, or it cannot be read through
    ''' this base type.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Msv3FaultInfo", [Namespace]:="urn:msv3:v2"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(Msv3.Services.V2VerbindungTesten.ValidationFaultInfo)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(Msv3.Services.V2VerbindungTesten.DenialOfServiceFault)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(Msv3.Services.V2VerbindungTesten.AuthorizationFaultInfo)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(Msv3.Services.V2VerbindungTesten.LieferscheinOderBarcodeUnbekanntFaultInfo)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(Msv3.Services.V2VerbindungTesten.ServerFaultInfo))>  _
    Public Class Msv3FaultInfo
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Collects elements the contract does not define, so they survive a read-then-write round
        ''' trip; NonSerialized keeps it out of the binary serialization enabled by the Serializable
        ''' attribute.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private ErrorCodeField As String
        
        Private EndanwenderFehlertextField As String
        
        Private TechnischerFehlertextField As String
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsRequired combined with EmitDefaultValue false makes serialization throw while the
        ''' value is Nothing, so all three texts must be set before an instance is written. Having
        ''' no Order, this member is written before the ordered ones.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, EmitDefaultValue:=false)>  _
        Public Property ErrorCode() As String
            Get
                Return Me.ErrorCodeField
            End Get
            Set
                ' The test is on reference identity. Assigning the same string instance again
                ' raises nothing, but an equal string held in a different instance counts as a
                ' change and raises the event.
                If (Object.ReferenceEquals(Me.ErrorCodeField, value) <> true) Then
                    Me.ErrorCodeField = value
                    Me.RaisePropertyChanged("ErrorCode")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Order 1 here and Order 2 on TechnischerFehlertext fix the element sequence after
        ''' ErrorCode.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, EmitDefaultValue:=false, Order:=1)>  _
        Public Property EndanwenderFehlertext() As String
            Get
                Return Me.EndanwenderFehlertextField
            End Get
            Set
                If (Object.ReferenceEquals(Me.EndanwenderFehlertextField, value) <> true) Then
                    Me.EndanwenderFehlertextField = value
                    Me.RaisePropertyChanged("EndanwenderFehlertext")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, EmitDefaultValue:=false, Order:=2)>  _
        Public Property TechnischerFehlertext() As String
            Get
                Return Me.TechnischerFehlertextField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TechnischerFehlertextField, value) <> true) Then
                    Me.TechnischerFehlertextField = value
                    Me.RaisePropertyChanged("TechnischerFehlertext")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so that fault subclasses can raise it; when no handler is attached, RaiseEvent
        ''' does nothing.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class Msv3VerbindungTestenClient
        Inherits System.ServiceModel.ClientBase(Of Msv3.Services.V2VerbindungTesten.Msv3VerbindungTesten)
        Implements Msv3.Services.V2VerbindungTesten.Msv3VerbindungTesten
        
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
        ''' The contract implementation, reached through the interface cast in verbindungTesten; it
        ''' passes the wrapped request to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function Services_V2VerbindungTesten_Msv3VerbindungTesten_verbindungTesten(ByVal request As Msv3.Services.V2VerbindungTesten.verbindungTestenRequest) As Msv3.Services.V2VerbindungTesten.verbindungTestenResponse Implements Msv3.Services.V2VerbindungTesten.Msv3VerbindungTesten.verbindungTesten
            Return MyBase.Channel.verbindungTesten(request)
        End Function
        
        Public Sub verbindungTesten(ByVal clientSoftwareKennung As String)
            Dim inValue As Msv3.Services.V2VerbindungTesten.verbindungTestenRequest = New Msv3.Services.V2VerbindungTesten.verbindungTestenRequest()
            ' This contract wraps its parameter in a separate Body object, which has to exist
            ' before the next line sets clientSoftwareKennung on it.
            inValue.Body = New Msv3.Services.V2VerbindungTesten.verbindungTestenRequestBody()
            inValue.Body.clientSoftwareKennung = clientSoftwareKennung
            ' The response is dropped, so a passed connection test shows only as a return without
            ' an exception.
            CType(Me,Msv3.Services.V2VerbindungTesten.Msv3VerbindungTesten).verbindungTesten(inValue)
        End Sub
    End Class
End Namespace
