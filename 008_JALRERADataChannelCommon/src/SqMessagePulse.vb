Public Class SqMessagePulse
  Private m_anProcessLevel(16) As Boolean
  Private m_started(16) As Date
  ''' <summary>
  ''' Interval per level in seconds; from level 1 each interval doubles, 60 up to 983040.
  ''' </summary>
  Private m_nSekTab() As Integer = {1, 60, 120, 240, 480, 960, 1920, 3840, 7680, 15360, 30720, 61440, 122880, 245760, 491520, 983040}
  Private nMaxSecondsValue As Integer = m_nSekTab(UBound(m_nSekTab))
  Public Event Pulse(ByVal dt As Date)

  Public Sub Init(ByVal started As DateTime)
    For n As Integer = 0 To 16
      m_started(n) = started
      m_anProcessLevel(n) = False
    Next
  End Sub

  ''' <summary>
  ''' Scans levels from the longest interval down and returns the first whose interval has elapsed
  ''' since its reset, restarting that level; returns 0 if none. Pulse fires only beyond 983040
  ''' seconds.
  ''' </summary>
  Public Function GetNextValue() As Integer
    For n As Integer = UBound(m_nSekTab) To 0 Step -1
      Dim ndiff As Long = Math.Abs(DateDiff(DateInterval.Second, m_started(n), Now))
      If ndiff <= nMaxSecondsValue Then
        m_anProcessLevel(n) = m_nSekTab(n) <= ndiff Mod nMaxSecondsValue
      Else
        ' Time is gone beyond max seconds value triggering all active processes.
        ' No time reverence must be handled due to the fact, the process is running until
        ' done regardless the time reverence..
        m_anProcessLevel(n) = True
      End If
      If m_anProcessLevel(n) Then
        m_started(n) = Now
        If ndiff > nMaxSecondsValue Then RaiseEvent Pulse(Now)
        Return n
      End If
    Next
    Return 0
  End Function

End Class
