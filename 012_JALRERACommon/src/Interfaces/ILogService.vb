' Logging contracts: ILog takes entries at several levels plus SQL, each with two optional context
' strings that default to empty, and has a LogExecute switch; ILogOutput is a sink that writes
' finished strings.
Namespace Interfaces
  Public Interface ILog
    ''' <summary>
    ''' New Log / Neues Verfahren logen
    ''' </summary>
    ''' <param name="obj"></param>
    Sub Start(obj As String)

    Sub Info(obj As Object, Optional context1 As String = "", Optional context2 As String = "")
    Sub Debug(obj As Object, Optional context1 As String = "", Optional context2 As String = "")
    Sub Warn(obj As Object, Optional context1 As String = "", Optional context2 As String = "")

    Sub [Error](obj As Object, Optional context1 As String = "", Optional context2 As String = "")
    Sub Fatal(obj As Object, Optional context1 As String = "", Optional context2 As String = "")

    ''' <summary>
    ''' Unlike the other level methods, which take any Object, Message accepts only a String.
    ''' </summary>
    Sub Message(obj As String, Optional context1 As String = "", Optional context2 As String = "")

    Sub Sql(obj As Object, Optional context1 As String = "", Optional context2 As String = "")
    Property LogExecute As Boolean

  End Interface
  Public Interface ILogOutput
    Sub Write(s As String)
  End Interface
End Namespace
