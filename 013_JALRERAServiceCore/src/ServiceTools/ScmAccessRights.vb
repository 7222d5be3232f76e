Namespace ServiceTools

    ''' <summary>
    ''' Flags lets these bits combine with Or.
    ''' </summary>
    <Flags()> _
    Public Enum ScmAccessRights As Integer
        Connect = &H1
        CreateService = &H2
        EnumerateService = &H4
        Lock = &H8
        QueryLockStatus = &H10
        ModifyBootConfig = &H20
        StandardRightsRequired = &HF0000
        ''' <summary>
        ''' Combines every right above: &amp;HF0000 Or &amp;H3F gives &amp;HF003F.
        ''' </summary>
        AllAccess = (StandardRightsRequired Or Connect Or CreateService Or EnumerateService Or Lock Or QueryLockStatus Or ModifyBootConfig)
    End Enum
End Namespace
