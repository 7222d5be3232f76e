' Client proxy for the v2 contract-data query. It wraps WCF's ClientBase, which creates the
' channel from configuration or from an explicit binding and address. Calls flow from a
' convenience overload that takes plain values, through the interface implementation that sends a
' whole request message, and then over the channel. The class never opens or closes the channel
' itself, so that lifetime stays with ClientBase and the caller.
Option Strict On
Option Explicit On


Imports Msv3.Services
Namespace Global.Msv3.V2VertragsdatenAbfragenService
    
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over these members instead of into them.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class Msv3VertragsdatenAbfragenClient
        Inherits System.ServiceModel.ClientBase(Of Msv3VertragsdatenAbfragen)
        Implements Msv3VertragsdatenAbfragen
        
        ''' <summary>
        ''' With no arguments, ClientBase looks up the endpoint in configuration by the contract's
        ''' configuration name.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' The string remoteAddress overrides only the address of the named configuration entry.
        ''' Binding and behaviours still come from configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' This constructor needs no configuration file at all, because the binding and address are
        ''' supplied in code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' EditorBrowsable Advanced hides this message-level overload from normal IntelliSense
        ''' lists. The call goes straight to the channel proxy, and faults arrive as FaultException.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function vertragsdatenAbfragen(ByVal request As vertragsdatenAbfragenRequest) As vertragsdatenAbfragenResponse Implements V2VertragsdatenAbfragenService.Msv3VertragsdatenAbfragen.vertragsdatenAbfragen
            Return MyBase.Channel.vertragsdatenAbfragen(request)
        End Function
        
        ''' <summary>
        ''' Builds a request from the two arguments, sends it through the interface overload, and
        ''' returns only the inner answer.
        ''' </summary>
        Public Function vertragsdatenAbfragen(ByVal clientSoftwareKennung As String, ByVal manuelleAbfrage As Boolean) As VertragsdatenAntwort
            Dim inValue As vertragsdatenAbfragenRequest = New vertragsdatenAbfragenRequest
            inValue.clientSoftwareKennung = clientSoftwareKennung
            inValue.manuelleAbfrage = manuelleAbfrage
            ' The cast to the interface routes the call through the Implements member above, so
            ' both overloads share one send path.
            Dim retVal As vertragsdatenAbfragenResponse = CType(Me,Msv3VertragsdatenAbfragen).vertragsdatenAbfragen(inValue)
            ' Brackets escape the keyword Return as a field name. If the service replies with no
            ' response object, this line throws a NullReferenceException.
            Return retVal.[return]
        End Function
    End Class
End Namespace
