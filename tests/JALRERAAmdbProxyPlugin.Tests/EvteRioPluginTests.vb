' The jobs of the evteRio plugin (011) through PluginManager and its ports, against the stand-ins
' stubs/SsoServer and stubs/AmdbSite.
Public Class EvteRioPluginTests
    Implements IClassFixture(Of PluginHost)

    Private ReadOnly m_host As PluginHost

    Public Sub New(host As PluginHost)
        m_host = host
    End Sub

    Private Shared Function Member(answer As XElement, name As String) As XElement
        Return answer.Elements().Single(Function(e) e.Name.LocalName = name)
    End Function

    <Fact>
    Public Sub SignOn_ReturnsTheApplicationUrlTheServiceMadeFromTheRequest()
        Dim answer = m_host.SignOn(StandIns.CompanyPwd, "APP-77", "anna@apotheke.example")
        Dim url = New Uri(Member(answer, "ApplicationUrl").Value)
        Assert.Equal("/App/APP-77/Start", url.AbsolutePath)
        Assert.Contains("Login=anna%40apotheke.example", url.Query)
        Assert.Equal("true", Member(answer, "ErrorMessage").Attributes().Single(Function(a) a.Name.LocalName = "nil").Value)
    End Sub

    <Fact>
    Public Sub SignOn_WrongCompanyPassword_GetsTheErrorAnswer()
        Dim answer = m_host.SignOn("falsch", "APP-77", "anna@apotheke.example")
        Assert.Equal("", Member(answer, "ApplicationUrl").Value)
        Assert.Contains("Passwort falsch", Member(answer, "ErrorMessage").Value)
    End Sub

    <Fact>
    Public Sub Proxy_GetAndPostReachTheSite_TheSecondGetComesFromTheCache()
        ' The site counts the calls of each page: a page from the cache shows the first count.
        Dim first = PluginHost.ThroughProxy(m_host.ProxyPort, "/")
        Dim second = PluginHost.ThroughProxy(m_host.ProxyPort, "/")
        Assert.Contains("Arzneimitteldatenbank", first)
        Assert.Equal(first, second)
        Dim found = XElement.Parse(PluginHost.ThroughProxy(m_host.ProxyPort, "/suche", "pzn=01234567"))
        Assert.Equal("01234567", found.<Feld>.Single(Function(f) f.@Name = "pzn").Value)
        ' A page the site marks no-cache is fetched anew each time.
        Assert.NotEqual(PluginHost.ThroughProxy(m_host.ProxyPort, "/zeit"), PluginHost.ThroughProxy(m_host.ProxyPort, "/zeit"))
    End Sub
End Class
