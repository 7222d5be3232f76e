' Stand-in for the single-sign-on SOAP service (SOAP 1.1, operation GetApplicationUrl of
' ISingleSignOnService): checks the company's id and password of the logon parameters it is sent
' and answers with an application URL made from AppIdHash and Login, or with an error message.
Imports System.Xml.Linq

''' <summary>
''' Reads the logon fields of the first element in the SOAP Body by local name, ignoring their
''' namespace, and sends each one back in the namespace it came in. Answers any non-POST with a
''' plain HTML page, and an unknown operation with a SOAP fault and status 500. Sends whichever of
''' URL and error message is unset as xsi:nil.
''' </summary>
Public Class SsoService
    Private ReadOnly m_port As Integer
    Private ReadOnly m_companyIdHash As String
    Private ReadOnly m_companyPwd As String

    Private Shared ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Shared ReadOnly Xsi As XNamespace = "http://www.w3.org/2001/XMLSchema-instance"

    Public Sub New(port As Integer, companyIdHash As String, companyPwd As String)
        m_port = port
        m_companyIdHash = companyIdHash
        m_companyPwd = companyPwd
    End Sub

    Public Function Handle(req As HttpsRequest) As HttpsResponse
        If req.Method <> "POST" Then
            Return New HttpsResponse With {.ContentType = "text/html; charset=utf-8", .Body = "<html><body>SingleSignOnService (stand-in)</body></html>"}
        End If
        Dim op = XDocument.Parse(req.Body).Root.Element(Soap + "Body").Elements().First()
        If op.Name.LocalName <> "GetApplicationUrl" Then
            Return Fault("a:ActionNotSupported", "unknown operation " & op.Name.LocalName)
        End If
        Dim logon = op.Elements().First()
        Dim dc As XNamespace = logon.Elements().Select(Function(e) e.Name.Namespace).FirstOrDefault()
        Dim value = Function(name As String) As String
                        Dim e = logon.Elements().FirstOrDefault(Function(x) x.Name.LocalName = name)
                        Return If(e Is Nothing, "", e.Value)
                    End Function

        Dim url As String = Nothing
        Dim errorMessage As String = Nothing
        If value("CompanyIdHash") <> m_companyIdHash OrElse value("CompanyPwd") <> m_companyPwd Then
            errorMessage = "Anmeldung abgelehnt: Firmenkennung oder Passwort falsch"
        ElseIf value("AppIdHash") = "" OrElse value("Login") = "" Then
            errorMessage = "Anmeldung abgelehnt: AppIdHash und Login werden gebraucht"
        Else
            url = String.Format("https://localhost:{0}/App/{1}/Start?Login={2}&Ticket={3}", m_port,
                                Uri.EscapeDataString(value("AppIdHash")), Uri.EscapeDataString(value("Login")), Guid.NewGuid().ToString("N"))
        End If

        Dim result = New XElement(op.Name.Namespace + "GetApplicationUrlResult",
                                  New XAttribute(XNamespace.Xmlns + "a", dc.NamespaceName),
                                  New XAttribute(XNamespace.Xmlns + "i", Xsi.NamespaceName),
                                  Member(dc + "ApplicationUrl", url), Member(dc + "ErrorMessage", errorMessage))
        Dim env = New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "s", Soap.NamespaceName),
                               New XElement(Soap + "Body", New XElement(op.Name.Namespace + "GetApplicationUrlResponse", result)))
        Return New HttpsResponse With {.ContentType = "text/xml; charset=utf-8", .Body = env.ToString(SaveOptions.DisableFormatting)}
    End Function

    Private Shared Function Member(name As XName, value As String) As XElement
        If value Is Nothing Then Return New XElement(name, New XAttribute(Xsi + "nil", "true"))
        Return New XElement(name, value)
    End Function

    Private Shared Function Fault(code As String, text As String) As HttpsResponse
        Dim env = New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "s", Soap.NamespaceName),
                               New XElement(Soap + "Body", New XElement(Soap + "Fault",
                                   New XElement("faultcode", code), New XElement("faultstring", text))))
        Return New HttpsResponse With {.Status = 500, .ContentType = "text/xml; charset=utf-8", .Body = env.ToString()}
    End Function
End Class
