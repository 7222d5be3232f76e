Imports System.Runtime.Serialization

Namespace SsoService

    ''' <summary>
    ''' The logon data sent to ISingleSignOnService.GetApplicationUrl.
    ''' </summary>
    <DataContract(Namespace:="http://schemas.datacontract.org/2004/07/SingleSignOn")>
    Public Class LogonParameter
        <DataMember()> Public Property CompanyIdHash As String
        <DataMember()> Public Property CompanyPwd As String
        <DataMember()> Public Property AppIdHash As String
        <DataMember()> Public Property Login As String
    End Class

    ''' <summary>
    ''' The answer of GetApplicationUrl: the application's URL, or the reason there is none.
    ''' </summary>
    <DataContract(Namespace:="http://schemas.datacontract.org/2004/07/SingleSignOn")>
    Public Class ApplicationUrlAnswerParameter
        <DataMember()> Public Property ApplicationUrl As String
        <DataMember()> Public Property ErrorMessage As String
    End Class

End Namespace
