''' <summary>
''' Logs an outside partner on (AuthenticateRequest with User, Password and Partner): the login is
''' checked in the ZENTENOR database through the add-on (request type Authenticate), and a
''' successful one gets a token that the partner's Requests then carry in their Token element.
''' </summary>
Public Class SecurPharmAuthentication

    ''' <summary>
    ''' MessageID of the proxy's answers. 100 is the add-on's success id (GetStatusForId passes the
    ''' add-on's ids through, 407 being its "ID nicht vorhanden").
    ''' </summary>
    Public Enum EMessageID
        AuthenticationSuccessful = 100
        NoVerificationRequired = 101
        XMLParsingError = 400
        UnknownCredentials = 401
        UnknownPartner = 402
        UnknownClient = 403
        InvalidData = 404
        ServerError = 500
    End Enum

    ''' <summary>How long a token stays valid after the login.</summary>
    Private Const TokenLifetimeMinutes As Integer = 60

    Private ReadOnly m_proxy As SecurPharmProxy
    Private ReadOnly m_tokens As New Dictionary(Of String, Date)

    Public Sub New(proxy As SecurPharmProxy)
        m_proxy = proxy
    End Sub

    ''' <summary>
    ''' Answers an AuthenticateRequest with a Response (Return, MessageID, Message) that carries the
    ''' new Token when the database accepts the login.
    ''' </summary>
    Public Function Authenticate(xml As String) As String
        Dim request As XElement = XDocument.Parse(xml).Root
        Dim user = request.Element(SecurPharmDB.ConstXml.Element__User)
        Dim password = request.Element(SecurPharmDB.ConstXml.Element__Password)
        Dim partner = request.Element(SecurPharmDB.ConstXml.Element__Partner)
        If user Is Nothing OrElse password Is Nothing OrElse partner Is Nothing Then
            Return Response(False, EMessageID.XMLParsingError, "User, Password und Partner werden benötigt.")
        End If

        Dim dbRequest As New XDocument(New XDeclaration("1.0", "utf-8", Nothing),
            New XElement(SecurPharmDB.ConstXml.Node__Request,
                New XElement(SecurPharmDB.ConstXml.Element__Type, SecurPharmDB.ConstXml.Value__Authenticate),
                New XElement(SecurPharmDB.ConstXml.Element__User, user.Value),
                New XElement(SecurPharmDB.ConstXml.Element__Password, password.Value),
                New XElement(SecurPharmDB.ConstXml.Element__Partner, partner.Value)))
        Dim dbResponse As XElement
        Try
            dbResponse = XElement.Parse(m_proxy.m_db.ZentenorRequest(dbRequest.ToString()))
        Catch ex As Exception
            JALRERA.Common.Log.Error(ex)
            Return Response(False, EMessageID.ServerError, "Anmeldung konnte nicht geprüft werden: " & ex.Message)
        End Try

        ' Only an explicit "true" in Return/Status counts as a valid login.
        Dim result = dbResponse.Element(SecurPharmDB.ConstXml.Node__Return)
        If result Is Nothing OrElse CStr(result.Element(SecurPharmDB.ConstXml.Element__Status)) <> SecurPharmDB.ConstXml.Value__true Then
            Dim msg = If(result Is Nothing, "", CStr(result.Element(SecurPharmDB.ConstXml.Element__Msg)))
            Return Response(False, EMessageID.UnknownCredentials, If(String.IsNullOrEmpty(msg), "Benutzer oder Passwort falsch.", msg))
        End If

        Dim token = Guid.NewGuid().ToString()
        SyncLock m_tokens
            m_tokens(token) = Date.Now.AddMinutes(TokenLifetimeMinutes)
        End SyncLock
        Dim answer = XDocument.Parse(Response(True, EMessageID.AuthenticationSuccessful, "Authentifizierung erfolgreich"))
        answer.Root.Add(New XElement("Token", token))
        Return answer.ToString()
    End Function

    ''' <summary>True for a token that Authenticate gave out and that has not expired.</summary>
    Public Function IsAuthenticated(token As XElement) As Boolean
        If token Is Nothing Then Return False
        Dim validUntil As Date
        SyncLock m_tokens
            If Not m_tokens.TryGetValue(token.Value.Trim(), validUntil) Then Return False
            If validUntil >= Date.Now Then Return True
            m_tokens.Remove(token.Value.Trim())
        End SyncLock
        Return False
    End Function

    Private Shared Function Response(successful As Boolean, msgId As EMessageID, msg As String) As String
        Dim doc As New XDocument(New XDeclaration("1.0", "utf-8", Nothing),
            New XElement("Response",
                New XElement("Return", If(successful, "1", "0")),
                New XElement("MessageID", Convert.ToInt32(msgId)),
                New XElement("Message", msg)))
        Return doc.ToString()
    End Function
End Class
