' Stand-in for the pharmacy robot's library CareFusion.Lib.StorageSystem (a device library that
' can't be had): the robot's connection state.
Namespace State
    Public Enum ComponentState
        NotConnected
        Ready
    End Enum
End Namespace
