Imports System.Text.Encoding
Imports System.Net
Imports System.Xml
Imports System.Xml.Linq

Module SqAmdSignOn
    Sub Main(cmdLineArgs As System.String())
        ' Process-wide for ServicePointManager: a server certificate is accepted only when it has
        ' no SSL policy errors, so a name mismatch or untrusted chain fails the call.
        ServicePointManager.ServerCertificateValidationCallback = Function(sender, certificate, chain, errors) errors = System.Net.Security.SslPolicyErrors.None
        Dim ht As New Dictionary(Of String, String)
        Dim serviceUrl = ""
        Dim certThumbprint = ""
        Dim companyIdHash = ""
        Dim companyPwd = ""
        Dim appidHash = ""
        Dim login = ""
        ' alternative Parameter via .xml:
        Dim OnSiteProxyServerAddress As String = ""
        Dim OnSiteProxyServerPort As String = ""
        Dim OnSiteProxyServerUser As String = ""
        Dim OnSiteProxyServerPwd As String = ""
        Console.WriteLine("sqAmdbSignOnTest")
        Console.WriteLine("(c) {0} SOFTWAREHAUS.EXAMPLE ", Now.Year)
        Console.WriteLine()
        ' Kommandozeilenparameter nur bis .NET 3.5 möglich, ab 4.0 gibt es Problem mit "&" und "="
        ' siehe auch http://connect.microsoft.com/VisualStudio/feedback/details/536831/console-application-bug-with-command-line-arguments-among-other-things

        If cmdLineArgs.Length > 0 Then
            ' Only the first argument is read, so all settings must arrive as one quoted argument
            ' joined by "&".
            Dim singlePars() As String = cmdLineArgs(0).Split("&") ' Wenn man Windows 2008 R2 (oder 7) + .NET ab 4.0 einsetzt, muss man immer mit "Anführungszeichen" arbeiten (weil sonst weggeschnippselt)
            For Each singlePar As String In singlePars
                Dim parFields() As String = singlePar.Split("=")
                ' The value is everything after the first "=", so values may contain "=". A part
                ' without "=" makes Substring throw, and a repeated key keeps its last value.
                ht.Item(parFields(0)) = singlePar.Substring(parFields(0).Length + 1)
            Next
            ' The list is printed only when exactly six distinct keys were given.
            If ht.Count = 6 Then
                Console.WriteLine("Verwendete Parameter:")
                For Each x As KeyValuePair(Of String, String) In ht
                    Console.WriteLine("{0}='{1}'", x.Key, x.Value)
                Next
            End If
            ' A missing key throws KeyNotFoundException here, outside any Try. The proxy settings
            ' stay empty on this path.
            serviceUrl = ht.Item("ServiceUrl")
            certThumbprint = ht.Item("CertThumbprint")
            companyIdHash = ht.Item("CompanyIdHash")
            companyPwd = ht.Item("CompanyPwd")
            appidHash = ht.Item("AppIdHash")
            login = ht.Item("Login")
        Else
            Try
                ' Relative path, resolved against the current working directory.
                If (IO.File.Exists("sqAmdbSignOnTestParam.xml")) Then
                    Dim xDoc As XmlDocument = New XmlDocument
                    xDoc.Load("sqAmdbSignOnTestParam.xml")
                    Dim theAmdbSignOnNodes As XmlNodeList = xDoc.GetElementsByTagName("sqAmdbSignOnTest")
                    ' There is only one supposed to be in the list.
                    If (theAmdbSignOnNodes.Count = 1) Then
                        Dim theSignOnNode As XmlNode = theAmdbSignOnNodes.Item(0)
                        serviceUrl = theSignOnNode.InnerValue("ServiceUrl")
                        certThumbprint = theSignOnNode.InnerValue("CertThumbprint")
                        companyIdHash = theSignOnNode.InnerValue("CompanyIdHash")
                        companyPwd = theSignOnNode.InnerValue("CompanyPwd")
                        appidHash = theSignOnNode.InnerValue("AppIdHash")
                        login = theSignOnNode.InnerValue("Login")
                        ' Main options: No proxy and set with Proxy Server - there are more if a default credential shall be used, the address only, ...
                        OnSiteProxyServerAddress = theSignOnNode.InnerValue("OnSiteProxyServerAddress")
                        OnSiteProxyServerPort = theSignOnNode.InnerValue("OnSiteProxyServerPort")
                        OnSiteProxyServerUser = theSignOnNode.InnerValue("OnSiteProxyServerUser")
                        OnSiteProxyServerPwd = theSignOnNode.InnerValue("OnSiteProxyServerPwd")
                    End If
                Else
                    ' Erstellen der Parameter-Datei für das lokale Testen
                    Dim xmlHead = "<?xml version=" & Chr(34) & "1.0" & Chr(34) & " encoding=" & Chr(34) & "utf-8" & Chr(34) & " ?>" & vbCrLf
                    Dim xDoc As XElement =
                        <sqAmdbSignOnTest>
                            <ServiceUrl>https://www.sso-portal.example/SingleSignOn/SingleSignOnService.svc</ServiceUrl>
                            <CompanyIdHash>COMPANY_ID_HASH_PLACEHOLDER</CompanyIdHash>
                            <CompanyPwd>COMPANY_PASSWORD_PLACEHOLDER</CompanyPwd>
                            <AppIdHash>APP_ID_HASH_PLACEHOLDER</AppIdHash>
                            <Login>user@sso-portal.example</Login>
                            <CertThumbprint>0c 3a 31 ba b8 16 1e bf bb 80 7a 43 cc 02 ea 4b 74 91 10 37</CertThumbprint>
                            <OnSiteProxyServerAddress></OnSiteProxyServerAddress>
                            <OnSiteProxyServerPort></OnSiteProxyServerPort>
                            <OnSiteProxyServerUser></OnSiteProxyServerUser>
                            <OnSiteProxyServerPwd></OnSiteProxyServerPwd>
                        </sqAmdbSignOnTest>
                    ' XElement.ToString writes no XML declaration, hence the prepended head.
                    Dim INIT_XML As String = xmlHead & xDoc.ToString
                    ' False overwrites rather than appends. Afterwards execution goes on to the
                    ' sign-on with all settings empty.
                    My.Computer.FileSystem.WriteAllText("sqAmdbSignOnTestParam.xml", INIT_XML, False)
                End If
            Catch ex As Exception
                Console.WriteLine(ex.Message)
                ' A read or parse error ends Main before any sign-on attempt.
                Return
            End Try
        End If
        Try
            Dim signOnClient As New SignOn
            signOnClient.RemoteUrl = serviceUrl
            signOnClient.ThumbPrint = certThumbprint
            signOnClient.OnSiteProxyServerAddress = OnSiteProxyServerAddress
            ' An empty port leaves the SignOn default in place. A non-numeric port makes CInt
            ' throw, which lands in the Catch below.
            If OnSiteProxyServerPort <> "" Then
                signOnClient.OnSiteProxyServerPort = CInt(OnSiteProxyServerPort)
            End If
            signOnClient.OnSiteProxyServerUser = OnSiteProxyServerUser
            signOnClient.OnSiteProxyServerPwd = OnSiteProxyServerPwd
            Dim link As String = signOnClient.DoSignOn(companyIdHash, companyPwd, appidHash, login)
            Console.WriteLine(link)
            ' Only links starting with "https" are opened. Anything else is just printed.
            If link <> "" AndAlso link.StartsWith("https") Then
                Process.Start(link) ' ohne Parameter: Browser wird geöffnet!
            End If
        Catch ex As Exception
            Console.Write(ex.Message)
        End Try
    End Sub
End Module

Public Module XmlExtenstions
    '''<summary>
    ''' Helper method to extract safely the inner value of an XML node.
    ''' Instead of grabbing the inner xml (included any inner tags) as of default, the "inner value" is the first
    ''' real value found as a child of the node. E.g. a tag &lt;value2&gt;the value&lt;/value2&gt; has one child node "#text", which has the value attribute set to "the value".
    ''' </summary>
    ''' <param name="node">The XmlNode (XElement) that parents the child tag.</param>
    ''' <param name="tag">The tag we are reading the first inner text (value) from.</param>
    ''' <returns>The first inner text (value) of the tag or "" (empty string), if no such tag was found.</returns>
    ''' <remarks>Needs as the second parameter an imports statement for System.Xml or System.Xml.Linq</remarks>
    <System.Runtime.CompilerServices.Extension()> Public Function InnerValue(node As System.Xml.XmlNode, tag As String) As String
        ' node(tag) yields the first child element of that name. An empty tag has no FirstChild
        ' and gives "". If the first child is itself an element, its Value is Nothing, which is
        ' returned as is.
        If (node IsNot Nothing AndAlso node(tag) IsNot Nothing AndAlso node(tag).FirstChild IsNot Nothing) Then
            Return node(tag).FirstChild.Value
        End If
        Return ""
    End Function

End Module
