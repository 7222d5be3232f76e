Namespace ServiceTools

    ''' <summary>
    ''' Values rise with severity, from Ignore 0 to Critical 3.
    ''' </summary>
    Public Enum ServiceError As Integer
        Ignore = &H0
        Normal = &H1
        Severe = &H2
        Critical = &H3
    End Enum
End Namespace
