' Offers the same sign-on as a WCF REST service whose base address is built from localhost, a port
' and ServicePrefix. The remote URL and thumbprint are Shared, so every service instance and call
' uses the same values. CreateService must run first to open the host. Each SignOn call queues
' DoSignOn on the thread pool with a SignOnParam and polls that object until Done, then returns
' its Result. Unlike AuthProxyServer, no on-site proxy settings reach the sign-on client.
Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports System.ServiceModel.Web
Imports JALRERA.Common

Public Class AuthService
    Implements IAuthService

    Public Const ServicePrefix As String = "lfs"
    ''' <summary>
    ''' These fields are Public Shared; DoSignOn reads them directly, and writing them directly
    ''' skips the empty-value check the properties apply.
    ''' </summary>
    Public Shared m_sRemoteUrl As String = "https://sso.pharmacy-portal.example/SingleSignOn/SingleSignOnService.svc"
    Public Shared m_sThumbPrint As String = "0c 3a 31 ba b8 16 1e bf bb 80 7a 43 cc 02 ea 4b 74 91 10 37"

    Public Shared Property RemoteUrl() As String
        Get
            Return AuthService.m_sRemoteUrl
        End Get
        Set
            If Value <> "" Then
                AuthService.m_sRemoteUrl = Value
            End If
        End Set
    End Property


    Public Shared Property CertificateTumbPrint() As String
        Get
            Return AuthService.m_sThumbPrint
        End Get
        Set
            If Value <> "" Then
                AuthService.m_sThumbPrint = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' With nPort 8011 the base address ends in ":8011/lfs". The host object is kept in no field.
    ''' The function returns True after Open succeeds, and False after logging any exception.
    ''' </summary>
    Public Shared Function CreateService(ByVal nPort As Integer) As Boolean
        Try
            Dim sBaseAddress = "http://localhost:" & nPort & "/" & AuthService.ServicePrefix
            Dim serviceHost = New AuthServiceHost(GetType(AuthService), New Uri() {New Uri(sBaseAddress)})
            Dim binding = New WebHttpBinding()
            ' The empty relative address puts the endpoint at the base address itself;
            ' WebHttpBehavior lets the operation be called with plain HTTP requests.
            serviceHost.AddServiceEndpoint(GetType(IAuthService), binding, "").Behaviors.Add(New WebHttpBehavior())
            Dim debuggingBehavior = serviceHost.Description.Behaviors.Find(Of ServiceDebugBehavior)()

            ' The help page is switched on only if a debug behavior is already in the description;
            ' none is added here.
            If debuggingBehavior IsNot Nothing Then
                debuggingBehavior.HttpHelpPageEnabled = True
            End If

            serviceHost.Open()
            Return True
        Catch ex As System.Exception
            Log.Exception(ex)
        End Try

        Return False
    End Function
    Public Function SignOn(ByVal sCompanyIdHash As String, ByVal sCompanyPwd As String, ByVal sAppIdHash As String, ByVal sLogin As String) As String Implements IAuthService.SignOn

        WebOperationContext.Current.OutgoingResponse.ContentType = "text/xml"
        Dim param As New SignOnParam
        param.sCompanyIdHash = sCompanyIdHash
        param.sCompanyPwd = sCompanyPwd
        param.sAppIdHash = sAppIdHash
        param.sLogin = sLogin
        ' The sign-on runs on a pool thread while this thread checks every 100 ms. The wait ends
        ' once the sign-on has finished, whether or not it gave an answer.
        Threading.ThreadPool.QueueUserWorkItem(New Threading.WaitCallback(AddressOf DoSignOn), param)
        While Not param.Done
            Threading.Thread.Sleep(100)
        End While
        ' Result is still Nothing when DoSignOn threw, because that exception is only logged.
        Return param.Result

    End Function
    ''' <summary>
    ''' Carries the inputs to the pool thread and the outputs back; Done tells the polling loop in
    ''' SignOn when to stop.
    ''' </summary>
    Public Class SignOnParam
        Public sCompanyIdHash As String
        Public sCompanyPwd As String
        Public sAppIdHash As String
        Public sLogin As String
        Public Result As String
        Public Done As Boolean
    End Class

    ''' <summary>
    ''' Setting Done in Finally makes the waiting SignOn loop end on success and on failure alike.
    ''' </summary>
    Public Sub DoSignOn(ByVal p As Object)
        Dim param = TryCast(p, SignOnParam)
        Dim signOnClient As New SignOn()
        signOnClient.RemoteUrl = AuthService.m_sRemoteUrl
        signOnClient.ThumbPrint = AuthService.m_sThumbPrint
        Try
            param.Result = signOnClient.DoSignOn(param.sCompanyIdHash, param.sCompanyPwd, param.sAppIdHash, param.sLogin)
        Catch ex As System.Exception
            Log.Exception(ex)
        Finally
            param.Done = True
        End Try
    End Sub

    Public Class AuthServiceHost
        Inherits WebServiceHost
        ''' <summary>
        ''' Only logs the active security protocol; CreateService uses the other constructor, which
        ''' passes the service type and base addresses to WebServiceHost.
        ''' </summary>
        Sub New()
            JALRERA.Common.Log.Info("SecurityProtocol: " + Me.GetType.FullName + ":" + System.Net.ServicePointManager.SecurityProtocol.ToString() + " in use")
        End Sub
        Sub New(serviceType As Type, ParamArray baseAddresses() As Uri)
            MyBase.New(serviceType, baseAddresses)
        End Sub
    End Class

End Class
