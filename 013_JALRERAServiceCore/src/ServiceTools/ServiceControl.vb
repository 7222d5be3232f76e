Namespace ServiceTools

    ''' <summary>
    ''' Consecutive codes from 1 to &amp;HA; the four NetBind codes occupy 7 to 10.
    ''' </summary>
    Public Enum ServiceControl As Integer
        [Stop] = &H1
        Pause = &H2
        [Continue] = &H3
        Interrogate = &H4
        Shutdown = &H5
        ParamChange = &H6
        NetBindAdd = &H7
        NetBindRemove = &H8
        NetBindEnable = &H9
        NetBindDisable = &HA
    End Enum
End Namespace
