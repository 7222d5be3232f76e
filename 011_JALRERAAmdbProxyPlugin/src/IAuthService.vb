Imports System.ServiceModel
Imports System.ServiceModel.Web

''' <summary>
''' Schnittstelle des Authorisierungs-Service
''' </summary>
''' <remarks></remarks>
<ServiceContract()>
Public Interface IAuthService

#Region "Methods"
    ''' <summary>
    ''' Anmeldung (Single Sign-On) durchführen
    ''' </summary>
    ''' <returns>Antwort, Feedback der Anfrage.</returns>
    <OperationContract()>
    <WebGet(UriTemplate:="/signon?CompanyIdHash={sCompanyIdHash}&CompanyPwd={sCompanyPwd}&AppIdHash={sAppIdHash}&Login={sLogin}",
        ResponseFormat:=WebMessageFormat.Xml, RequestFormat:=WebMessageFormat.Xml, BodyStyle:=WebMessageBodyStyle.Bare)>
    Function SignOn(ByVal sCompanyIdHash As String, ByVal sCompanyPwd As String, ByVal sAppIdHash As String, ByVal sLogin As String) As String
#End Region

End Interface
