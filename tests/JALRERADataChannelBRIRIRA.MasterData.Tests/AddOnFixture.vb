Imports JALRERA.DataChannel.BRIRIRA
Imports JALRERA.DataChannel.Common

''' <summary>
''' The BRIRIRA add-on as the data channel's host creates it (InitDB on an ini of the test database Z15T, which
''' .ci/run sets up), answering requests through MessageReceived. The master data it caches at the start go in first
''' (client T15, partner P15, houses HT21 and HT22 with their invoicing profiles, tax key 15); Execute puts the tests' own rows in.
''' </summary>
Public Class AddOnFixture
    Implements IDisposable

    Public Const Dsn As String = "Z15T"
    Public ReadOnly AddOn As New ZENTENOR3AddOn()
    Private ReadOnly m_ini As String = Path.Combine(Path.GetTempPath(), "z15t-" & Guid.NewGuid().ToString("N") & ".ini")

    Public Sub New()
        File.WriteAllText(m_ini, "[General]" & vbLf & "FormatVersion=17" & vbLf & "[Database]" & vbLf & "DBTransfer=ODBC" & vbLf &
                          "dbms=ODBC" & vbLf & "DBParm=ConnectString='DSN=" & Dsn & ";UID=jalrera;PWD=jalrera'" & vbLf)
        Execute("INSERT INTO s6700mze (mze, mat, bez, museakt) VALUES (1515, 'T15', 'Klinikum', 2) ON CONFLICT (mze) DO UPDATE SET museakt = 2",
                "INSERT INTO s8200srv (srvid, des) VALUES (1515, 'P15') ON CONFLICT DO NOTHING",
                "INSERT INTO s6610hau (hau, abbr, des) VALUES (1521, 'HT21', 'Haus') ON CONFLICT DO NOTHING",
                "INSERT INTO s6611ham (hau, mze, prf) VALUES (1521, 1515, 1521) ON CONFLICT DO NOTHING",
                "INSERT INTO s6612prf (prf, preissys) VALUES (1521, 2) ON CONFLICT DO NOTHING",
                "INSERT INTO s6610hau (hau, abbr, des) VALUES (1522, 'HT22', 'Haus 22') ON CONFLICT DO NOTHING",
                "INSERT INTO s6611ham (hau, mze, prf) VALUES (1522, 1515, 1522) ON CONFLICT DO NOTHING",
                "INSERT INTO s6612prf (prf, preissys, traeger) VALUES (1522, 2, 0) ON CONFLICT DO NOTHING",
                "INSERT INTO x8023tax (tax, taxvk) VALUES ('15', '15') ON CONFLICT DO NOTHING",
                "INSERT INTO x8028tad VALUES ('15', '2020-01-01', '2099-12-31', 19) ON CONFLICT DO NOTHING")
        Assert.Equal(1L, AddOn.InitDB(m_ini, "Database"))
    End Sub

    Public Shared Sub Execute(ParamArray sql As String())
        Using c As New OdbcConnection("DSN=" & Dsn & ";UID=jalrera;PWD=jalrera")
            c.Open()
            For Each s In sql
                Using cmd As New OdbcCommand(s, c)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    ''' <summary>Posts a request of the type with its ID keys for a partner of the type, as the host's web service does.</summary>
    Public Function Ask(partnerType As CommunicationDataType, type As String, ParamArray ids As String()) As XElement
        Dim req = <Request><Type><%= type %></Type></Request>
        For i = 0 To ids.Length - 1 Step 2
            req.Add(<ID><Key><%= ids(i) %></Key><Value><%= ids(i + 1) %></Value></ID>)
        Next
        Dim doc As New XmlDocument()
        doc.LoadXml(req.ToString())
        Dim partner As New CommunicationDataItem() With {.type = partnerType, .name = "T"}
        partner.AddPartnerID("T")
        Dim answer = AddOn.MessageReceived(doc, partner)
        Return If(String.IsNullOrEmpty(answer), Nothing, XElement.Parse(answer))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        AddOn.Dispose()
        File.Delete(m_ini)
    End Sub
End Class
