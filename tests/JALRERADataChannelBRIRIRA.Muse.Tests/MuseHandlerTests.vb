Imports JALRERA.DataChannel.BRIRIRA.NET
Imports Sybase.PowerBuilder

''' <summary>
''' The MUSE handlers of 018 behind the dispatcher's licence check, on the test database (DSN Z17T, see .ci/run):
''' the service comes up as 004 starts it, each handler runs on rows the test inserts with fresh keys.
''' </summary>
Public Class MuseHandlerTests
  Private Shared ReadOnly ConnectString As String = "DSN=" & If(Environment.GetEnvironmentVariable("JALRERA17T_DSN"), "Z17T") & ";UID=jalrera;PWD=jalrera"
  Private Shared ReadOnly Lock As New Object()

  Private Shared Function Sql(text As String, ParamArray values() As Object) As Object
    Using connection As New OdbcConnection(ConnectString), command As New OdbcCommand(text, connection)
      For Each v In values
        command.Parameters.AddWithValue("p" & command.Parameters.Count, v)
      Next
      connection.Open()
      Return command.ExecuteScalar()
    End Using
  End Function

  Private Shared Function NewKey(table As String, column As String) As Integer
    Return CInt(Sql("SELECT COALESCE(MAX(" & column & "), 0) + 1 FROM " & table))
  End Function

  Private Shared Function Service() As n_net_sqdataserviceamor3
    Dim s As New n_net_sqdataserviceamor3()
    s.of_setdbtransfer("ODBC")
    s.of_setdbparm("ConnectString='" & ConnectString & "'")
    Assert.Equal(1, s.of_init())
    Return s
  End Function

  Private Shared Function Request(type As String, notify As String, ParamArray ids() As String) As String
    Dim x = "<Request><Type>" & type & "</Type><Notify>" & notify & "</Notify>"
    For i = 0 To ids.Length - 1 Step 2
      x &= "<ID><Key>" & ids(i) & "</Key><Value>" & ids(i + 1) & "</Value></ID>"
    Next
    Return x & "</Request>"
  End Function

  ''' <summary>Runs the dispatcher's handler of a mode as of_execute does after the licence check.</summary>
  Private Shared Function Handle(mode As PBLong, xml As String, ByRef out As PBArray, ByRef err As String) As Integer
    Dim muse As New c__n_net_muse()
    Dim e As New c__n_net_errormuse()
    out = New PBUnboundedStringArray()
    Dim rc As Integer = muse.of_handle(mode, e, 1, xml, out)
    Dim s As PBString = ""
    e.of_exportxml(s)
    err = s
    Return rc
  End Function

  <Fact>
  Public Sub WareneingangAnswersTheReceiptOfAPackageAndNothingForAnUnknownOne()
    SyncLock Lock
      Using s = Service()
        Dim paket = NewKey("s8840zok", "paket")
        Sql("INSERT INTO s8840zok (paket, sno, mze, zuoedi, lie, datbel, status) VALUES (?, 1, 1, 'LS-4711', 7, now(), 15)", paket)
        Sql("INSERT INTO s8845zop (paket, sno, pos, posedi, art, menge, uni, lagfak, chades, bes, posbes) VALUES (?, 1, 1, 1, 100, 5, 'ST', 1, 'CH-1', 'B-1', 1)", paket)
        Dim out As PBArray = Nothing, err As String = Nothing
        Handle(c__n_net_muse.constmode_exportwareneingang, Request("Wareneingang", "FALSE", "Paketnummer", CStr(paket)), out, err)
        Console.WriteLine(err) : Dim answer = CStr(CType(out(1), PBString))
        Assert.Contains("<Beleg>LS-4711</Beleg>", answer)
        Assert.Contains("<Charge>CH-1</Charge>", answer)
        Assert.Equal(1, Handle(c__n_net_muse.constmode_exportwareneingang, Request("Wareneingang", "FALSE", "Paketnummer", CStr(paket + 1)), out, err))
        Assert.DoesNotContain("<Header>", CStr(CType(out(1), PBString)))
      End Using
    End SyncLock
  End Sub

  <Fact>
  Public Sub WareneingangCheckedMarksThePackageBooked()
    SyncLock Lock
      Using s = Service()
        Dim paket = NewKey("s8840zok", "paket")
        Sql("INSERT INTO s8800pak (paket, status) VALUES (?, 15)", paket)
        Sql("INSERT INTO s8840zok (paket, sno, status) VALUES (?, 1, 15)", paket)
        Dim out As PBArray = Nothing, err As String = Nothing
        Assert.Equal(1, Handle(c__n_net_muse.constmode_importwareneingang, Request("WareneingangChecked", "TRUE", "Paketnummer", CStr(paket), "verbuchen", "TRUE"), out, err))
        Assert.Equal(20, CInt(Sql("SELECT status FROM s8800pak WHERE paket = ?", paket)))
        Assert.Equal(20, CInt(Sql("SELECT status FROM s8840zok WHERE paket = ?", paket)))
        Assert.Equal(-1, Handle(c__n_net_muse.constmode_importwareneingang, Request("WareneingangChecked", "TRUE", "Paketnummer", CStr(paket)), out, err))
        Console.WriteLine(err) : Assert.Contains("verbuchen", err)
      End Using
    End SyncLock
  End Sub
End Class
