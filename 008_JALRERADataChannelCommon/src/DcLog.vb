Imports JALRERA.Common

''' <summary>
''' Data channel logging, filtered per message type by the levels of the sqDataChannel-Logging-Filter
''' settings (SetLogLevel). A message type without levels logs everything.
''' </summary>
Public Class DcLog

  ''' <summary>
  ''' The message a worker is working on, written in front of its log lines.
  ''' </summary>
  Public Class LogContext
    Public MsgPrefix As String = ""
    ''' <summary>
    ''' -1 marks a context with no message yet; MsgPrefixId then ends in "-1".
    ''' </summary>
    Public MsgId As Long = -1
    Public MsgType As String = ""
    Public MsgKeyInfo As String = ""

    Public ReadOnly Property MsgPrefixId As String
      Get
        ' The prefix and the id are joined with no separator, e.g. MsgPrefix "IN" and MsgId 42
        ' give "IN42".
        Return MsgPrefix & MsgId.ToString()
      End Get
    End Property
  End Class

  ''' <summary>
  ''' Every level defaults to True, so the fallback in GetLevels enables all output for a type that
  ''' has no settings.
  ''' </summary>
  Private Class Levels
    Public Data As Boolean = True
    Public Info As Boolean = True
    Public Warn As Boolean = True
    Public Debug As Boolean = True
  End Class

  ''' <summary>
  ''' Keys are compared ignoring case, so "Order" and "ORDER" share one entry. The dictionary is
  ''' shared across threads, which is why every access takes its lock.
  ''' </summary>
  Private Shared ReadOnly m_levels As New Dictionary(Of String, Levels)(StringComparer.OrdinalIgnoreCase)

  Public Shared Sub SetLogLevel(ByVal msgType As String, ByVal dataEnable As Boolean, ByVal infoEnable As Boolean, ByVal warnEnable As Boolean, ByVal debugEnable As Boolean)
    SyncLock m_levels
      ' A later call for the same type replaces the earlier levels as a whole.
      m_levels(msgType) = New Levels With {.Data = dataEnable, .Info = infoEnable, .Warn = warnEnable, .Debug = debugEnable}
    End SyncLock
  End Sub

  Private Shared Function GetLevels(ByVal msgType As String) As Levels
    SyncLock m_levels
      Dim l As Levels = Nothing
      ' A Nothing type skips the lookup, because a Dictionary throws on a null key; it falls
      ' through to the all-enabled default.
      If msgType IsNot Nothing AndAlso m_levels.TryGetValue(msgType, l) Then Return l
    End SyncLock
    Return New Levels
  End Function

  Public Shared Function GetStatus(ByVal bOk As Boolean) As String
    Return If(bOk, "OK", "ERROR")
  End Function

  Public Shared Sub LogWorkStep(ByVal ctx As LogContext, ByVal sStep As String, ByVal sStatus As String, Optional ByVal sStatusDetail As String = "")
    Dim lv As Levels = GetLevels(ctx.MsgType)
    ' For example, prefix "IN", id 42, type "ORD", step "Send", status "OK", key info "K1" and no
    ' detail give "IN42: ORD Send OK [K1] ".
    Dim text As String = String.Format("{0}: {1} {2} {3} [{4}] {5}", ctx.MsgPrefixId, ctx.MsgType, sStep, sStatus, ctx.MsgKeyInfo, sStatusDetail)
    ' Any status other than the text GetStatus(True) returns goes to Warn, so Info only ever gets
    ' the successful steps.
    If sStatus <> GetStatus(True) Then
      If lv.Warn Then Log.Warn(text)
    ElseIf lv.Info Then
      Log.Info(text)
    End If
  End Sub

  Public Shared Sub LogData(ByVal msgType As String, ByVal data As String, Optional ByVal context As String = "")
    If GetLevels(msgType).Data Then Log.Info(String.Format("{0} {1}: {2}", msgType, context, data))
  End Sub

  ''' <summary>
  ''' LogError ignores the per-type levels and is logged for every message type.
  ''' </summary>
  Public Shared Sub LogError(ByVal msgType As String, ByVal text As String)
    Log.Error(text, msgType)
  End Sub
End Class
