' Client proxy for the MSV3 order operation, built on WCF's ClientBase; each constructor only
' chooses how ClientBase finds its binding and endpoint address. The two-argument bestellen packs
' the client software identifier and the order into a request message, sends it through the
' message-level overload to the channel, and returns the answer from the response.
Namespace Bestellen
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class Msv3BestellenClient
        Inherits System.ServiceModel.ClientBase(Of Msv3.Services.Bestellen.Msv3Bestellen)
        Implements Msv3.Services.Bestellen.Msv3Bestellen
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The binding and address come from the named endpoint in the application configuration.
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
        Public Function bestellen(ByVal request As Msv3.Services.Bestellen.bestellenRequest) As Msv3.Services.Bestellen.bestellenResponse Implements Msv3.Services.Bestellen.Msv3Bestellen.bestellen
            Return MyBase.Channel.bestellen(request)
        End Function
        
        Public Function bestellen(ByVal clientSoftwareKennung As String, ByVal bestellung As Msv3.Services.Bestellen.Bestellung) As Msv3.Services.Bestellen.BestellungAntwort
            Dim inValue As Msv3.Services.Bestellen.bestellenRequest = New Msv3.Services.Bestellen.bestellenRequest()
            inValue.clientSoftwareKennung = clientSoftwareKennung
            inValue.bestellung = bestellung
            ' Casting Me to the contract interface routes the call to the message-level overload,
            ' which hands the request to the ClientBase channel.
            Dim retVal As Msv3.Services.Bestellen.bestellenResponse = CType(Me,Msv3.Services.Bestellen.Msv3Bestellen).bestellen(inValue)
            ' The brackets are needed because Return is a keyword; the member holds the answer
            ' object carried by the response message.
            Return retVal.[return]
        End Function
    End Class
End Namespace
