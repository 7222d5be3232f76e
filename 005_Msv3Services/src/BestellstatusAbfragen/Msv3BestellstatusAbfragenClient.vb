' Provides a WCF client for the order status query service. The constructors choose the endpoint
' either from configuration or from a binding and address given in code. The two-string overload
' packs its arguments into a request message, sends it over the channel and unwraps the answer.
Option Strict Off
Option Explicit On

Namespace BestellstatusAbfragen
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class Msv3BestellstatusAbfragenClient
        Inherits System.ServiceModel.ClientBase(Of Msv3.Services.BestellstatusAbfragen.Msv3BestellstatusAbfragen)
        Implements Msv3.Services.BestellstatusAbfragen.Msv3BestellstatusAbfragen
        
        ''' <summary>
        ''' Uses the single endpoint for this contract found in the application's configuration;
        ''' construction fails if none, or more than one, is configured.
        ''' </summary>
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
        
        ''' <summary>
        ''' Needs no configuration, because the binding and the address are both supplied in code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function bestellstatusAbfragen(ByVal request As Msv3.Services.BestellstatusAbfragen.bestellstatusAbfragenRequest) As Msv3.Services.BestellstatusAbfragen.bestellstatusAbfragenResponse Implements Msv3.Services.BestellstatusAbfragen.Msv3BestellstatusAbfragen.bestellstatusAbfragen
            ' Forwards the request message unchanged to the channel that ClientBase opens; faults
            ' and communication errors reach the caller as exceptions from this call.
            Return MyBase.Channel.bestellstatusAbfragen(request)
        End Function
        
        Public Function bestellstatusAbfragen(ByVal clientSoftwareKennung As String, ByVal bestellId As String) As Msv3.Services.BestellstatusAbfragen.BestellstatusAntwort
            Dim inValue As Msv3.Services.BestellstatusAbfragen.bestellstatusAbfragenRequest = New Msv3.Services.BestellstatusAbfragen.bestellstatusAbfragenRequest()
            inValue.clientSoftwareKennung = clientSoftwareKennung
            inValue.bestellId = bestellId
            ' Calling through the contract interface lands in the forwarding method above; the
            ' caller then gets only the inner answer, not the response wrapper.
            Dim retVal As Msv3.Services.BestellstatusAbfragen.bestellstatusAbfragenResponse = CType(Me,Msv3.Services.BestellstatusAbfragen.Msv3BestellstatusAbfragen).bestellstatusAbfragen(inValue)
            Return retVal.[return]
        End Function
    End Class
End Namespace
