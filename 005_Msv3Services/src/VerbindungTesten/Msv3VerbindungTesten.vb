' Defines the fault detail contract of the urn:msv3:v1 namespace and a client proxy for the
' connection-test operation. DataContractSerializer reads and writes Msv3FaultInfo, which
' announces four derived fault types so their details can be deserialized; its setters notify
' listeners only when a different string instance is assigned. The client's verbindungTesten wraps
' the client software identifier in a request body and sends it through the interface-typed method
' that forwards to the ClientBase channel. It discards the response, so returning without an
' exception is the only success signal.
Option Strict Off
Option Explicit On

Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports System.CodeDom.Compiler
Imports System.Xml.Serialization


Namespace VerbindungTesten
	
	''' <summary>
	''' The KnownType entries let the serializer accept a fault detail whose xsi:type names one of
	''' these four subclasses wherever Msv3FaultInfo is declared.
	''' </summary>
	<System.SerializableAttribute(),  _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.Runtime.Serialization.DataContractAttribute(Name:="Msv3FaultInfo", [Namespace]:="urn:msv3:v1"),  _
	 System.Runtime.Serialization.KnownTypeAttribute(GetType(Msv3.Services.VerbindungTesten.ValidationFaultInfo)),  _
	 System.Runtime.Serialization.KnownTypeAttribute(GetType(Msv3.Services.VerbindungTesten.DenialOfServiceFault)),  _
	 System.Runtime.Serialization.KnownTypeAttribute(GetType(Msv3.Services.VerbindungTesten.AuthorizationFaultInfo)),  _
	 System.Runtime.Serialization.KnownTypeAttribute(GetType(Msv3.Services.VerbindungTesten.ServerFaultInfo))>  _
	Public Class Msv3FaultInfo
		Inherits Object
		Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
		
		''' <summary>
		''' Holds XML elements the contract does not define, so they are kept when an instance is
		''' read and written back; NonSerialized keeps this field out of the runtime serialization
		''' enabled by Serializable.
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
		''' IsRequired makes deserialization fail when the element is absent; with EmitDefaultValue
		''' false, serializing while the value is Nothing throws rather than writing an empty
		''' element.
		''' </summary>
		<System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, EmitDefaultValue:=false)>  _
		Public Property ErrorCode() As String
			Get
				Return Me.ErrorCodeField
			End Get
			Set
				' Compares references, not text: assigning the same string instance raises no
				' event, while an equal string built separately, such as two concatenations giving
				' the same code, still raises PropertyChanged.
				If (Object.ReferenceEquals(Me.ErrorCodeField, value) <> true) Then
					Me.ErrorCodeField = value
					Me.RaisePropertyChanged("ErrorCode")
				End If
			End Set
		End Property
		
		''' <summary>
		''' Order 1 and 2 place the two text elements after ErrorCode, which has no Order and is
		''' therefore written first.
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
		
		Protected Sub RaisePropertyChanged(ByVal propertyName As String)
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End Sub
	End Class
	
	<System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
	Public Class Msv3VerbindungTestenClient
		Inherits System.ServiceModel.ClientBase(Of Msv3.Services.VerbindungTesten.Msv3VerbindungTesten)
		Implements Msv3.Services.VerbindungTesten.Msv3VerbindungTesten
		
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
		''' Given a distinct name so the public name verbindungTesten stays free for the simple Sub
		''' below; EditorBrowsable Advanced hides it from default completion lists.
		''' </summary>
		<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
		Public Function Services_VerbindungTesten_Msv3VerbindungTesten_verbindungTesten(ByVal request As verbindungTestenRequest) As verbindungTestenResponse Implements Msv3VerbindungTesten.verbindungTesten
			Return MyBase.Channel.verbindungTesten(request)
		End Function
		
		Public Sub verbindungTesten(ByVal clientSoftwareKennung As String)
			Dim inValue As verbindungTestenRequest = New verbindungTestenRequest
			inValue.Body = New verbindungTestenRequestBody
			inValue.Body.clientSoftwareKennung = clientSoftwareKennung
			' Goes through the contract interface to reach the renamed implementation above; its
			' response is dropped.
			CType(Me,Msv3.Services.VerbindungTesten.Msv3VerbindungTesten).verbindungTesten(inValue)
		End Sub
	End Class
End Namespace
