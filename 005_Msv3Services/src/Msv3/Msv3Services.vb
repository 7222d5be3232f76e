Imports Msv3.Services
Imports System
Imports System.Runtime.CompilerServices
Imports System.ServiceModel
Imports System.ServiceModel.Channels

Namespace Global.Msv3
Public Class Msv3Services

	''' <summary>
	''' CreateBinding uses this value as minutes: TimeSpan(0, 5, 0) gives five
	''' minutes for each of the four timeouts. It is read once per CreateBinding call, so a change
	''' affects only clients created afterwards.
	''' </summary>
	Public Shared DefaultTimeoutMinutes As Integer = 5

	Public Shared Function CreateVerbindungTestenServiceClient(lversion As Integer, sBaseUrl As String, sUsername As String, sPassword As String, sProxyAddress As String, nProxyPort As Integer, sProxyUser As String, sProxyPwd As String) As Object
		Dim binding As Binding = CreateBinding(sProxyAddress, nProxyPort)
		Dim address As EndpointAddress = CreateEndpoint(sBaseUrl, "verbindungTesten")
		Dim service As Object

		' lversion 1 picks the VerbindungTesten client and 2 the V2VerbindungTesten one. Both get
		' the same binding and endpoint, so the URL does not depend on the version. Any other
		' value leaves service as Nothing.
		Select Case lversion
			Case 1
				service = New Msv3.Services.VerbindungTesten.Msv3VerbindungTestenClient(binding, address)
				Exit Select
			Case 2
				service = New Msv3.Services.V2VerbindungTesten.Msv3VerbindungTestenClient(binding, address)
				Exit Select
		End Select


		' The service login goes to ClientCredentials.UserName, which the transport's Basic scheme
		' sends. The proxy login lands on a different credential object, so the two calls do not
		' overwrite each other.
		SetCredentials(service, sUsername, sPassword, False)
		' A blank or whitespace-only proxy user skips the proxy login. sProxyUser must not be
		' Nothing, since Trim is called on it.
		If sProxyUser.Trim() <> "" Then
			SetCredentials(service, sProxyUser, sProxyPwd, True)
		End If
		Return service
	End Function

	Public Shared Function CreateBestellenServiceClient(lversion As Integer, sBaseUrl As String, sUsername As String, sPassword As String, sProxyAddress As String, nProxyPort As Integer, sProxyUser As String, sProxyPwd As String) As Object
		Dim binding As Binding = CreateBinding(sProxyAddress, nProxyPort)
		Dim address As EndpointAddress = CreateEndpoint(sBaseUrl, "bestellen")
		Dim service As Object

		Select Case lversion
			Case 1
				service = New Msv3.Services.Bestellen.Msv3BestellenClient(binding, address)
				Exit Select
			Case 2
				service = New Msv3.Services.V2Bestellen.Msv3BestellenClient(binding, address)
				Exit Select
		End Select

		

		SetCredentials(service, sUsername, sPassword, False)
		If sProxyUser.Trim() <> "" Then
			SetCredentials(service, sProxyUser, sProxyPwd, True)
		End If
		Return service
	End Function

	Public Shared Function CreateBestellStatusAbfrageClient(lversion As Integer, sBaseUrl As String, sUsername As String, sPassword As String, sProxyAddress As String, nProxyPort As Integer, sProxyUser As String, sProxyPwd As String) As Object
		Dim binding As Binding = CreateBinding(sProxyAddress, nProxyPort)
		Dim address As EndpointAddress = CreateEndpoint(sBaseUrl, "bestellstatusAbfragen")
		Dim service As Object

		Select Case lversion
			Case 1
				service = New Msv3.Services.BestellstatusAbfragen.Msv3BestellstatusAbfragenClient(binding, address)
				Exit Select
			Case 2
				service = New Msv3.Services.V2BestellstatusAbfragen.Msv3BestellstatusAbfragenClient(binding, address)
				Exit Select
		End Select

		

		SetCredentials(service, sUsername, sPassword, False)
		If sProxyUser.Trim() <> "" Then
			SetCredentials(service, sProxyUser, sProxyPwd, True)
		End If
		Return service
	End Function

	''' <summary>
	''' Unlike the version-switching factories, this returns the typed version 2 client, so callers
	''' need no cast.
	''' </summary>
	Public Shared Function CreateVertragsdatenAbfragenClient(sBaseUrl As String, sUsername As String, sPassword As String, sProxyAddress As String, nProxyPort As Integer, sProxyUser As String, sProxyPwd As String) As Msv3.V2VertragsdatenAbfragenService.Msv3VertragsdatenAbfragenClient
		Dim binding As Binding = CreateBinding(sProxyAddress, nProxyPort)
		Dim address As EndpointAddress = CreateEndpoint(sBaseUrl, "vertragsdatenAbfragen")
		Dim service As New Msv3.V2VertragsdatenAbfragenService.Msv3VertragsdatenAbfragenClient(binding, address)

		SetCredentials(service, sUsername, sPassword, False)
		If sProxyUser.Trim() <> "" Then
			SetCredentials(service, sProxyUser, sProxyPwd, True)
		End If
		Return service
	End Function

	Public Shared Function CreateDokumentClient(sBaseUrl As String, sUsername As String, sPassword As String, sProxyAddress As String, nProxyPort As Integer, sProxyUser As String, sProxyPwd As String) As Msv3.Services.V2DokumentAbfragen.Msv3DokumentAbfragenClient
		Dim binding As Binding = CreateBinding(sProxyAddress, nProxyPort)
		Dim address As EndpointAddress = CreateEndpoint(sBaseUrl, "dokumentAbfragen")
		Dim service As New Msv3.Services.V2DokumentAbfragen.Msv3DokumentAbfragenClient(binding, address)

		SetCredentials(service, sUsername, sPassword, False)
		If sProxyUser.Trim() <> "" Then
			SetCredentials(service, sProxyUser, sProxyPwd, True)
		End If
		Return service
	End Function

	Public Shared Function CreateLieferavisClient(sBaseUrl As String, sUsername As String, sPassword As String, sProxyAddress As String, nProxyPort As Integer, sProxyUser As String, sProxyPwd As String, Optional bHist As Boolean = False) As Msv3.Services.V2Lieferavis.Msv3LieferavisClient
		Dim binding As Binding = CreateBinding(sProxyAddress, nProxyPort)
		Dim address As EndpointAddress
		If bHist Then
			address = CreateEndpoint(sBaseUrl, "lieferavis")
		Else
			address = CreateEndpoint(sBaseUrl, "lieferavis")
		End If
		Dim service As New Msv3.Services.V2Lieferavis.Msv3LieferavisClient(binding, address)

		SetCredentials(service, sUsername, sPassword, False)
		If sProxyUser.Trim() <> "" Then
			SetCredentials(service, sProxyUser, sProxyPwd, True)
		End If
		Return service
	End Function

	Public Shared Function CreateVerfuegbarkeitAnfragenService(lversion As Integer, sBaseUrl As String, sUsername As String, sPassword As String, sProxyAddress As String, nProxyPort As Integer, sProxyUser As String, sProxyPwd As String) As Object
		Dim binding As Binding = CreateBinding(sProxyAddress, nProxyPort)
		Dim address As EndpointAddress = CreateEndpoint(sBaseUrl, "verfuegbarkeitAnfragen")
		Dim service As Object

		Select Case lversion
			Case 1
				service = New Msv3.Services.VerfuegbarkeitAnfragen.Msv3VerfuegbarkeitAnfragenClient(binding, address)
				Exit Select
			Case 2
				service = New Msv3.Services.V2VerfuegbarkeitAnfragen.Msv3VerfuegbarkeitAnfragenClient(binding, address)
				Exit Select
		End Select

		

		SetCredentials(service, sUsername, sPassword, False)
		If sProxyUser.Trim() <> "" Then
			SetCredentials(service, sProxyUser, sProxyPwd, True)
		End If
		Return service
	End Function

	Public Shared Function CreateVerfuegbarkeitAnfragenBulkService(sUrl As String, sUser As String, sPwd As String, sProxyAddress As String, nProxyPort As Integer, sProxyUser As String, sProxyPwd As String) As Msv3.Services.VerfuegbarkeitAnfragenBulk.Msv3VerfuegbarkeitAnfragenBulkClient
		Dim binding As Binding = CreateBinding(sProxyAddress, nProxyPort)
		Dim address As EndpointAddress = CreateEndpoint(sUrl, "verfuegbarkeitAnfragenBulk")
		Dim service As New Msv3.Services.VerfuegbarkeitAnfragenBulk.Msv3VerfuegbarkeitAnfragenBulkClient(binding, address)

		SetCredentials(service, sUser, sPwd, False)

		If sProxyUser.Trim() <> "" Then
			SetCredentials(service, sProxyUser, sProxyPwd, True)
		End If

		Return service
	End Function

	''' <summary>
	''' Builds a new binding named msv3binding on each call. The HTTPS element is configured first
	''' but added last, after the proxy settings.
	''' </summary>
	Protected Shared Function CreateBinding(sProxyAdress As String, nProxyPort As Integer) As Binding
		Dim binding As New CustomBinding()
		' HTTPS
		Dim https As New HttpsTransportBindingElement()
		' All three limits are set to Int32.MaxValue so that large responses are not rejected for
		' size.
		https.MaxReceivedMessageSize = Int32.MaxValue
		https.MaxBufferSize = Int32.MaxValue
		https.MaxBufferPoolSize = Int32.MaxValue
		' Basic sends ClientCredentials.UserName with each request, inside the HTTPS connection.
		https.AuthenticationScheme = System.Net.AuthenticationSchemes.Basic

		' Message encoding
		Dim message As New TextMessageEncodingBindingElement()
		' SOAP 1.2 envelopes; the service must use the same message version.
		message.MessageVersion = MessageVersion.Soap12
		binding.Elements.Add(message)
		binding.Name = "msv3binding"
		' TimeSpan takes hours, minutes and seconds and carries overflow, so a value of 90 gives 1
		' hour 30 minutes.
		binding.ReceiveTimeout = New TimeSpan(0, DefaultTimeoutMinutes, 0)
		binding.OpenTimeout = New TimeSpan(0, DefaultTimeoutMinutes, 0)
		binding.CloseTimeout = New TimeSpan(0, DefaultTimeoutMinutes, 0)
		binding.SendTimeout = New TimeSpan(0, DefaultTimeoutMinutes, 0)

		' Proxy
		If sProxyAdress.Trim <> "" Then
			' With an address given, the system default proxy is switched off and requests go
			' through the given host. A blank address keeps the element's default proxy settings.
			https.UseDefaultWebProxy = false
			https.BypassProxyOnLocal = true
			https.ProxyAddress = New Uri(String.Format("http://{0}:{1}", sProxyAdress, nProxyPort))
			' The proxy login is taken from the Windows credential, which this scheme sends.
			https.ProxyAuthenticationScheme = System.Net.AuthenticationSchemes.Ntlm
		End If
		' WCF requires the transport element to be the last element of a custom binding, hence it
		' comes after the message encoding.
		binding.Elements.Add(https)


		Return binding

	End Function

	''' <summary>
	''' Generic over the contract type, so one method serves every client. bProxy False fills the
	''' user-name credential used by Basic transport authentication. True fills the Windows
	''' credential that the NTLM proxy authentication sends.
	''' </summary>
	Public Shared Sub SetCredentials(Of IT As Class)(client As ClientBase(Of IT), sUsername As String, sPassword As String, bProxy As Boolean)
		If bProxy Then
			client.ClientCredentials.Windows.ClientCredential.UserName = sUsername
			client.ClientCredentials.Windows.ClientCredential.Password = sPassword
		Else
			client.ClientCredentials.UserName.UserName = sUsername
			client.ClientCredentials.UserName.Password = sPassword
		End If
	End Sub

	Public Shared Function CreateEndpoint(sUrl As String, sFunction As String) As EndpointAddress
		' TrimEnd removes every trailing slash before joining. A base URL ending in /msv3/,
		' /msv3// or /msv3 therefore yields .../msv3/bestellen for the bestellen segment.
		Return New EndpointAddress(String.Format("{0}/{1}", sUrl.TrimEnd("/"c), sFunction))
	End Function

End Class
End Namespace
