Namespace ServiceTools

    ''' <summary>
    ''' Without Flags these values 0 to 4 are alternatives, not combinable bits.
    ''' </summary>
    Public Enum ServiceBootFlag As Integer
        Start = &H0
        SystemStart = &H1
        AutoStart = &H2
        DemandStart = &H3
        Disabled = &H4
    End Enum
End Namespace
