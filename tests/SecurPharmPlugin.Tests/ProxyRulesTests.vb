' The rules SecurPharmProxy checks on a pack before it sends it to the SecurPharm server
' (IsAllowedSendNGDA, called for every Request and Notification once the database has taken it).
Imports System.Reflection

Public Class ProxyRulesTests

    ''' <summary>
    ''' Calls the non-public instance method through reflection on a new proxy. The method writes
    ''' its refusal code into the response it is given.
    ''' </summary>
    Private Shared Function Allowed(request As SecurPharmDataRequest, response As SecurPharmDataResponse) As Boolean
        Dim check = GetType(SecurPharmProxy).GetMethod("IsAllowedSendNGDA", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return CBool(check.Invoke(New SecurPharmProxy(), {request, response}))
    End Function

    ''' <summary>
    ''' The serial number is fixed; count fills ProcessingCount and defaults to 0.
    ''' </summary>
    Private Shared Function Pack(scheme As String, code As String, expiry As String, lot As String, Optional count As Integer = 0) As SecurPharmDataRequest
        Return New SecurPharmDataRequest With {.Kodierschema = scheme, .Produktcode = code, .ExpiryDateString = expiry,
            .Chargeninformation = lot, .Seriennummer = "SN1000001", .ProcessingCount = count}
    End Function

    <Fact>
    Public Sub PackWithValidPpn_MayBeSent()
        Dim response As New SecurPharmDataResponse
        Assert.True(Allowed(Pack("PPN", "110123456779", "281231", "LOT-A1"), response))
        Assert.True(String.IsNullOrEmpty(response.CodeRueckmeldung))
    End Sub

    ''' <summary>
    ''' Each row changes the allowed pack in the scheme with its code, the code alone, the expiry,
    ''' the lot or the processing count. It expects the refusal code written into the response.
    ''' </summary>
    <Theory>
    <InlineData("PPN", "110123456700", "281231", "LOT-A1", 0, "ZENTENOR-003")>
    <InlineData("GTIN", "04150012345670", "281231", "LOT-A1", 0, "ZENTENOR-003")>
    <InlineData("PPN", "110123456779", "991231", "LOT-A1", 0, "ZENTENOR-003")>
    <InlineData("PPN", "110123456779", "281231", "LOT-Ä1", 0, "ZENTENOR-003")>
    <InlineData("PPN", "110123456779", "281231", "LOT-A1", 500, "ZENTENOR-002")>
    Public Sub PackBreakingARule_IsNotSent(scheme As String, code As String, expiry As String, lot As String, count As Integer, expectedCode As String)
        Dim response As New SecurPharmDataResponse
        Assert.False(Allowed(Pack(scheme, code, expiry, lot, count), response))
        Assert.Equal(expectedCode, response.CodeRueckmeldung)
    End Sub
End Class
