Namespace ServiceTools

    Public Enum WinServiceState As Integer
        ''' <summary>
        ''' &amp;HFFFFFFFF is an Integer literal in VB, so Unknown equals -1, below NotFound (0).
        ''' </summary>
        Unknown = &HFFFFFFFF
        NotFound = &H0
        Stopped = &H1
        StartPending = &H2
        StopPending = &H3
        Running = &H4
        ContinuePending = &H5
        PausePending = &H6
        Paused = &H7
    End Enum
End Namespace
