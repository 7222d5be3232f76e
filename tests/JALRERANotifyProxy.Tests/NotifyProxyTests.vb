''' <summary>
''' Checks the notify proxy form as an HTTP sink. A post to port 8010 right after construction must
''' already be answered. After a free port is typed and the private restart handler runs, only the
''' new port answers, and a WebException on 8010 shows the old listener was released. Post returns
''' the answer's body, and the form's output box gathers every body until the clear handler empties
''' it.
''' </summary>
Public Class NotifyProxyTests

    ''' <summary>
    ''' Port 0 lets the system choose a free port, which is released before use.
    ''' </summary>
    Private Shared Function FreePort() As Integer
        Dim l As New Sockets.TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return port
    End Function

    Private Shared Function Post(port As Integer, body As String) As String
        Using client As New WebClient()
            Return client.UploadString("http://localhost:" & port & "/", body)
        End Using
    End Function

    ''' <summary>
    ''' The sink answers OK and shows each body; Restart listens on the newly typed port and frees
    ''' the old one; Clear empties the box.
    ''' </summary>
    <Fact>
    Public Sub SinkShowsEachMessageAndRestartMovesItToTheNewPort()
        TestDisplay.Ensure()
        Using form As New JALRERA.NotifyProxy.MainForm()
            Dim output = CType(Member(form, "m_tbOutput"), TextBox)
            Assert.Equal("OK", Post(8010, "<Msg>eins</Msg>"))

            Dim port = FreePort()
            CType(Member(form, "m_tbPort"), TextBox).Text = port.ToString()
            CallPrivate(form, "m_btRestart_Click", form, EventArgs.Empty)

            Assert.Equal("OK", Post(port, "<Msg>zwei</Msg>"))
            Assert.Throws(Of WebException)(Function() Post(8010, "<Msg>drei</Msg>"))
            Assert.Contains("<Msg>eins</Msg>", output.Text)
            Assert.Contains("<Msg>zwei</Msg>", output.Text)

            CallPrivate(form, "m_btClear_Click", form, EventArgs.Empty)
            Assert.Equal("", output.Text)
        End Using
    End Sub
End Class
