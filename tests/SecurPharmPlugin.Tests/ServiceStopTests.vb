' The plugin under sqServiceTest: the service's stop ends the proxy's listener (and its threads), the
' service's start brings up a new proxy.
Public Class ServiceStopTests

    <Fact>
    Public Sub ServiceStop_ClosesThePluginPort_AndStartOpensItAgain()
        Using host As New PluginHost()
            host.Api("stop")
            Assert.False(PluginHost.Listening(host.PluginPort))
            host.Api("start")
            PluginHost.WaitForPort(host.PluginPort)
            Assert.Equal("true", host.Send(<PingRequest/>).<Successful>.Value)
        End Using
    End Sub
End Class
