' The console sign-on of 006 (out/SqAmdbSignOn.exe) against the stand-in stubs/SsoServer.
Public Class SqAmdbSignOnTests
    Implements IClassFixture(Of StandIns)

    Private ReadOnly m_standIns As StandIns

    Public Sub New(standIns As StandIns)
        m_standIns = standIns
    End Sub

    <Fact>
    Public Sub SqAmdbSignOn_PrintsTheLinkFromTheService()
        ' The whole parameter string is passed as one quoted argument after the exe path, and mono
        ' runs it from the temp folder.
        Dim args = String.Format("""{0}"" ""ServiceUrl={1}&CertThumbprint={2}&CompanyIdHash={3}&CompanyPwd={4}&AppIdHash=APP-9&Login=bernd""",
                                 Path.Combine(StandIns.OutFolder, "SqAmdbSignOn.exe"), m_standIns.SsoUrl, m_standIns.SsoThumbprint, StandIns.CompanyIdHash, StandIns.CompanyPwd)
        Dim p = StandIns.Run("mono", args, Path.GetTempPath())
        Dim output = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        ' The output shows the link XML-escaped (&amp;), and Ticket matches \w+ because SsoService
        ' writes the GUID in format N, which is 32 hex digits.
        Assert.Matches("<ApplicationUrl>https://localhost:" & m_standIns.SsoPort & "/App/APP-9/Start\?Login=bernd&amp;Ticket=\w+</ApplicationUrl>", output)
    End Sub
End Class
