Namespace ServiceTools

    ''' <summary>
    ''' Flags lets these rights combine with Or.
    ''' </summary>
    <Flags()> _
    Public Enum ServiceAccessRights As Integer
        QueryConfig = &H1
        ChangeConfig = &H2
        QueryStatus = &H4
        EnumerateDependants = &H8
        Start = &H10
        [Stop] = &H20
        PauseContinue = &H40
        Interrogate = &H80
        UserDefinedControl = &H100
        [Delete] = &H10000
        StandardRightsRequired = &HF0000
        ''' <summary>
        ''' Delete (&amp;H10000) already lies inside StandardRightsRequired (&amp;HF0000), so the
        ''' result is &amp;HF0000 Or &amp;H1FF, which gives &amp;HF01FF.
        ''' </summary>
        AllAccess = _
            (StandardRightsRequired Or QueryConfig Or ChangeConfig Or _
            QueryStatus Or EnumerateDependants Or Start Or [Stop] Or _
            PauseContinue Or Interrogate Or UserDefinedControl Or Delete)
    End Enum
End Namespace
