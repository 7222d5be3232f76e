' Provides a client proxy for a single availability-request operation. The constructors only
' choose how ClientBase finds its endpoint. The two-argument verfuegbarkeitAnfragen packs its
' arguments into a request message and sends it through the interface-typed overload, which
' forwards to the ClientBase channel. It then returns only the unwrapped answer.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization
Imports System.ServiceModel
Imports System.CodeDom.Compiler


Namespace V2VerfuegbarkeitAnfragen
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute()>  _
	Public Class Msv3VerfuegbarkeitAnfragenClient
		Inherits System.ServiceModel.ClientBase(Of Msv3.Services.V2VerfuegbarkeitAnfragen.Msv3VerfuegbarkeitAnfragen)
		Implements Msv3.Services.V2VerfuegbarkeitAnfragen.Msv3VerfuegbarkeitAnfragen
		
		Public Sub New()
			MyBase.New
		End Sub
		
		''' <summary>
		''' Selects a named client endpoint from the application configuration; the two-argument
		''' forms below keep that endpoint's binding but replace its address.
		''' </summary>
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
		
		<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
		Public Function verfuegbarkeitAnfragen(ByVal request As verfuegbarkeitAnfragenRequest) As verfuegbarkeitAnfragenResponse Implements Msv3VerfuegbarkeitAnfragen.verfuegbarkeitAnfragen
			' Channel is the proxy ClientBase built for the chosen endpoint; a SOAP fault or
			' transport failure surfaces here as an exception, not as a response.
			Return MyBase.Channel.verfuegbarkeitAnfragen(request)
		End Function
		
		Public Function verfuegbarkeitAnfragen(ByVal clientSoftwareKennung As String, ByVal verfuegbarkeitsanfrage As VerfuegbarkeitsanfrageEinzelne) As VerfuegbarkeitsanfrageEinzelneAntwort
			Dim inValue As verfuegbarkeitAnfragenRequest = New verfuegbarkeitAnfragenRequest
			inValue.clientSoftwareKennung = clientSoftwareKennung
			inValue.verfuegbarkeitsanfrage = verfuegbarkeitsanfrage
			' Calls through the contract interface so that the message overload performs the send.
			Dim retVal As verfuegbarkeitAnfragenResponse = CType(Me,Msv3.Services.V2VerfuegbarkeitAnfragen.Msv3VerfuegbarkeitAnfragen).verfuegbarkeitAnfragen(inValue)
			Return retVal.[return]
		End Function
	End Class
End Namespace
