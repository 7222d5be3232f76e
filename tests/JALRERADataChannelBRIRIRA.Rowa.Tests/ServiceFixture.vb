''' <summary>
''' The data service on the test database Z19T (.ci/run sets it up) with the rows of a Rowa partner
''' ROWA-19 (server 1901, profile of format 152 in client 19) and one article with its supplier 1901;
''' the handlers run in its session, as n_net_Rowa and n_net_Mellera call them after their licence check.
''' </summary>
Public Class ServiceFixture
    Implements IDisposable

    Public Const ConnectString As String = "DSN=Z19T;UID=jalrera;PWD=jalrera"
    Public ReadOnly Service As New n_net_sqdataserviceamor3()

    Public Sub New()
        Execute("DELETE FROM s6700mze WHERE mze = 19", "INSERT INTO s6700mze (mze, mat, bez) VALUES (19, 'H19', 'Klinikum 19')",
                "DELETE FROM s8200srv WHERE srvid = 1901", "INSERT INTO s8200srv (srvid, des) VALUES (1901, 'ROWA-19')",
                "DELETE FROM s8205kfz WHERE srvid = 1901", "INSERT INTO s8205kfz VALUES (1901, 52, 152)",
                "DELETE FROM s8040prf WHERE prf = 1901", "INSERT INTO s8040prf (prf, mze, srvid, fmtid, dtint1, dtint6) VALUES (1901, 19, 1901, 152, 0, 0)",
                "DELETE FROM s1000art WHERE art = 19001", "INSERT INTO s1000art (art, artnum, artbez, artcod, applform, uni) VALUES (19001, 'A19001', 'Ibuprofen 400', 'IBU400', 3, '1')",
                "DELETE FROM s1005arm WHERE art = 19001", "INSERT INTO s1005arm (art, mze, lie, sta, chaaus, vdatzuo, lagfakabg, uniabg) VALUES (19001, 19, 1901, 1, 2, 0, 20, '1')",
                "DELETE FROM s6026alu WHERE art = 19001", "INSERT INTO s6026alu (art, lie, pzn, ean, lieartnum, uni, lagfak) VALUES (19001, 1901, '19000014', '4006381333931', 'L-77', '1', 20)")
        Service.of_setdbtransfer("ODBC")
        Service.of_setdbparm("ConnectString='" & ConnectString & "'")
        Assert.Equal(1, Service.of_init())
    End Sub

    Public Shared Sub Execute(ParamArray sql As String())
        Using c As New OdbcConnection(ConnectString)
            c.Open()
            For Each s In sql
                Using cmd As New OdbcCommand(s, c)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    Public Shared Function Scalar(sql As String) As Object
        Using c As New OdbcConnection(ConnectString), cmd As New OdbcCommand(sql, c)
            c.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Runs the action in the data service's session.</summary>
    Friend Sub InSession(action As Action(Of c__sqdataserviceamor3))
        c__sqdataserviceamor3.InitSession(Service.__nvo__.Session)
        Try
            action(c__sqdataserviceamor3.GetCurrentApplication())
        Finally
            c__sqdataserviceamor3.RestoreOldSession()
        End Try
    End Sub

    ''' <summary>Runs the Rowa handler of the class name on the request for server 1901 and returns its status and answer.</summary>
    Public Function Handle(handler As String, request As XElement, ByRef answer As XElement) As Integer
        Dim rc As Integer, a As XElement = Nothing
        InSession(Sub(app)
                      Dim h = CType(app.gobj.of_create(Nothing, New PBString(handler)), c__n_net_rowa_base)
                      Dim err = CType(app.gobj.of_create(Nothing, New PBString("n_net_ErrorRowa")), c__n_net_errorrowa)
                      Dim out As PBArray = New PBUnboundedStringArray()
                      rc = h.of_execute_4_345252223(err, New PBLong(1901), New PBString(request.ToString()), out)
                      a = If(PBSystemFunctions.UpperBound(out) > 0, XElement.Parse(CType(out(1), PBString).Value), Nothing)
                  End Sub)
        answer = a
        Return rc
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Service.Dispose()
    End Sub
End Class

<CollectionDefinition("Service")>
Public Class ServiceCollection
    Implements ICollectionFixture(Of ServiceFixture)
End Class
