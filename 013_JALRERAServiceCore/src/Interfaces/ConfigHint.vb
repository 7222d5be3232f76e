Namespace Interfaces

    Public Enum ConfigHint As Integer
        Undefined = 0
        Folder = 1
        Filename = 2
        Number = 3
        Bool = 4
    End Enum
End Namespace
