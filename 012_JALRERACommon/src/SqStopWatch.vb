' Times code sections and writes the elapsed milliseconds to the common log, but only while the
' shared Enabled flag is set. Otherwise every call is a no-op and Log writes nothing.
Option Explicit On
Option Strict On
Imports System.Diagnostics
Public Class SqStopWatch

  ''' <summary>
  ''' Shared across all instances. Turning it on mid-measurement means earlier Start calls were
  ''' skipped, so the elapsed time starts late.
  ''' </summary>
  Public Shared Enabled As Boolean = False
  Public Context As String
  Public FunctionName As String

  Private m_sw As Stopwatch

  Public Sub New()
    m_sw = New Stopwatch()
  End Sub

  Public Shared Function StartNew(Optional ByVal sContext As String = "") As SqStopWatch
    Dim sw = New SqStopWatch()
    If (Enabled) Then
      sw.Context = sContext
      sw.FunctionName = LogHelpers.CurrentMethodInfo(2)
      sw.Start()
    End If
    Return sw
  End Function

  Public Sub Start()
    If (Enabled) Then
      m_sw.Start()
    End If
  End Sub
  Public Sub [Stop]()
    If (Enabled) Then
      m_sw.Stop()
    End If
  End Sub
  Public Sub Log()
    If (Enabled) Then
      JALRERA.Common.Log.InfoFormat("STOPWATCH: {0} {1}:{2}", Me.FunctionName, Me.Context, m_sw.Elapsed.TotalMilliseconds)
    End If
  End Sub
  Public Sub StopAndLog()
    [Stop]()
    If (Enabled) Then
      JALRERA.Common.Log.InfoFormat("STOPWATCH: {0} {1}:{2}", Me.FunctionName, Me.Context, m_sw.Elapsed.TotalMilliseconds)
    End If
  End Sub
End Class
