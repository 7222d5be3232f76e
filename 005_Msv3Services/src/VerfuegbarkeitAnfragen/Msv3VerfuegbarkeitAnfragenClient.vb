Option Strict Off
Option Explicit On

Namespace VerfuegbarkeitAnfragen
    
    ''' <summary>
    ''' Derives from ClientBase over the contract and also implements the contract. That lets the
    ''' two-argument overload call back into the message overload through the interface. Every call
    ''' reaches the service through the base class's Channel.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class Msv3VerfuegbarkeitAnfragenClient
        Inherits System.ServiceModel.ClientBase(Of Msv3.Services.VerfuegbarkeitAnfragen.Msv3VerfuegbarkeitAnfragen)
        Implements Msv3VerfuegbarkeitAnfragen
        
        ''' <summary>
        ''' Needs exactly one endpoint for this contract in the application configuration; with none
        ''' or several, ClientBase throws.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Uses the configured endpoint with this name, so it does not depend on there being only
        ''' one endpoint for the contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes binding and behaviors from the named endpoint but sends to the given address
        ''' instead of the configured one.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string form, but an EndpointAddress can also carry identity and address
        ''' headers.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration at all: the binding and the address come from code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Marked Advanced so editors favour the simpler overload. It passes the whole request
        ''' message to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function verfuegbarkeitAnfragen(ByVal request As Msv3.Services.VerfuegbarkeitAnfragen.verfuegbarkeitAnfragenRequest) As Msv3.Services.VerfuegbarkeitAnfragen.verfuegbarkeitAnfragenResponse Implements Msv3.Services.VerfuegbarkeitAnfragen.Msv3VerfuegbarkeitAnfragen.verfuegbarkeitAnfragen
            Return MyBase.Channel.verfuegbarkeitAnfragen(request)
        End Function
        
        ''' <summary>
        ''' Wraps the two arguments into the request message and returns only its return element.
        ''' The call goes through the contract interface, which sends the request over the channel.
        ''' </summary>
        Public Function verfuegbarkeitAnfragen(ByVal clientSoftwareKennung As String, ByVal verfuegbarkeitsanfrage As Msv3.Services.VerfuegbarkeitAnfragen.VerfuegbarkeitsanfrageEinzelne) As Msv3.Services.VerfuegbarkeitAnfragen.VerfuegbarkeitsanfrageEinzelneAntwort
            Dim inValue As Msv3.Services.VerfuegbarkeitAnfragen.verfuegbarkeitAnfragenRequest = New Msv3.Services.VerfuegbarkeitAnfragen.verfuegbarkeitAnfragenRequest
            inValue.clientSoftwareKennung = clientSoftwareKennung
            inValue.verfuegbarkeitsanfrage = verfuegbarkeitsanfrage
            Dim retVal As Msv3.Services.VerfuegbarkeitAnfragen.verfuegbarkeitAnfragenResponse = CType(Me,Msv3.Services.VerfuegbarkeitAnfragen.Msv3VerfuegbarkeitAnfragen).verfuegbarkeitAnfragen(inValue)
            ' A service fault or transport error is thrown by the call above, so this line runs
            ' only after a reply has arrived.
            Return retVal.[return]
        End Function
    End Class
End Namespace
