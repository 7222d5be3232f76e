Namespace Interfaces

    ''' <summary>
    ''' Numeric order does not follow the lifecycle: Starting is 6, after Crashed.
    ''' </summary>
    Public Enum ServiceState As Integer
        Undefined = 0
        Initialized = 1
        Running = 2
        Stopped = 3
        Killed = 4
        Crashed = 5
        Starting = 6
        Restart_requested = 7
    End Enum
End Namespace
