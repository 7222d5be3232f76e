' Client proxy for the Lieferavis web service contract, built on WCF's ClientBase, which supplies
' the channel that every call goes through. The constructors only choose how that channel is
' configured: from the default or a named endpoint in the application configuration, optionally
' with another address, or from a binding and address given in code. Each operation exists twice.
' One is a contract implementation that passes a ready request message straight to the channel.
' The other is a convenience overload that packs plain arguments into that message, calls the
' contract implementation and unwraps the reply.
Imports System.ServiceModel

Namespace V2Lieferavis
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class Msv3LieferavisClient
        Inherits System.ServiceModel.ClientBase(Of Msv3.Services.V2Lieferavis.Msv3Lieferavis)
        Implements Msv3.Services.V2Lieferavis.Msv3Lieferavis
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The name must match an endpoint configured for this contract in the application
        ''' configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' The given address replaces the configured one, while the binding and behaviours still
        ''' come from configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration entry, because both binding and address are supplied here.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Implements the contract operation under a different name, so callers reach it through
        ''' the interface, as the overload below does with its cast.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function Services_V2Lieferavis_Msv3Lieferavis_lieferavisAbfrageNeu(ByVal request As Msv3.Services.V2Lieferavis.lieferavisAbfrageNeuRequest) As Msv3.Services.V2Lieferavis.lieferavisAbfrageNeuResponse Implements Msv3.Services.V2Lieferavis.Msv3Lieferavis.lieferavisAbfrageNeu
            Return MyBase.Channel.lieferavisAbfrageNeu(request)
        End Function
        
        Public Function lieferavisAbfrageNeu(ByVal clientSoftwareKennung As String) As Msv3.Services.V2Lieferavis.LieferavisAbfragenAntwortLieferavis()
            Dim inValue As Msv3.Services.V2Lieferavis.lieferavisAbfrageNeuRequest = New Msv3.Services.V2Lieferavis.lieferavisAbfrageNeuRequest()
            inValue.clientSoftwareKennung = clientSoftwareKennung
            ' Casting Me to the contract interface dispatches to the implementation above, which
            ' forwards to the channel; a failing call throws here, so retVal is not assigned.
            Dim retVal As Msv3.Services.V2Lieferavis.lieferavisAbfrageNeuResponse = CType(Me,Msv3.Services.V2Lieferavis.Msv3Lieferavis).lieferavisAbfrageNeu(inValue)
            ' The brackets escape the keyword, so the response member named return can be read;
            ' its array is handed back as is.
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function lieferavisBestaetigen(ByVal request As Msv3.Services.V2Lieferavis.lieferavisBestaetigenRequest) As Msv3.Services.V2Lieferavis.lieferavisBestaetigenResponse Implements Msv3.Services.V2Lieferavis.Msv3Lieferavis.lieferavisBestaetigen
            Return MyBase.Channel.lieferavisBestaetigen(request)
        End Function
        
        ''' <summary>
        ''' The response message is discarded, so the caller learns of success only by the call
        ''' returning without an exception.
        ''' </summary>
        Public Sub lieferavisBestaetigen(ByVal clientSoftwareKennung As String, ByVal lieferavisBestaetigenType() As System.String)
            Dim inValue As Msv3.Services.V2Lieferavis.lieferavisBestaetigenRequest = New Msv3.Services.V2Lieferavis.lieferavisBestaetigenRequest()
            inValue.clientSoftwareKennung = clientSoftwareKennung
            inValue.lieferavisBestaetigenType = lieferavisBestaetigenType
            CType(Me,Msv3.Services.V2Lieferavis.Msv3Lieferavis).lieferavisBestaetigen(inValue)
        End Sub
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function lieferavisAbfrageHist(ByVal request As Msv3.Services.V2Lieferavis.lieferavisAbfrageHistRequest) As Msv3.Services.V2Lieferavis.lieferavisAbfrageHistResponse Implements Msv3.Services.V2Lieferavis.Msv3Lieferavis.lieferavisAbfrageHist
            Return MyBase.Channel.lieferavisAbfrageHist(request)
        End Function
        
        ''' <summary>
        ''' Follows the same pattern as lieferavisAbfrageNeu, passing the history query object
        ''' through unchanged alongside clientSoftwareKennung.
        ''' </summary>
        Public Function lieferavisAbfrageHist(ByVal clientSoftwareKennung As String, ByVal lieferavisAbfrageHistAbfrage As Msv3.Services.V2Lieferavis.LieferavisAbfrageHistAbfrage) As Msv3.Services.V2Lieferavis.LieferavisAbfragenAntwortLieferavis()
            Dim inValue As Msv3.Services.V2Lieferavis.lieferavisAbfrageHistRequest = New Msv3.Services.V2Lieferavis.lieferavisAbfrageHistRequest()
            inValue.clientSoftwareKennung = clientSoftwareKennung
            inValue.lieferavisAbfrageHistAbfrage = lieferavisAbfrageHistAbfrage
            Dim retVal As Msv3.Services.V2Lieferavis.lieferavisAbfrageHistResponse = CType(Me,Msv3.Services.V2Lieferavis.Msv3Lieferavis).lieferavisAbfrageHist(inValue)
            Return retVal.[return]
        End Function
    End Class
End Namespace
