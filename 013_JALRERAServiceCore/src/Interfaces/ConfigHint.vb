Namespace Interfaces

    Public Enum ConfigHint As Integer
        Undefined = 0
        Folder = 1
        Filename = 2
        Number = 3
        Bool = 4
        TextBox = 5
        Password = 6
        ''' <summary>
        ''' These aliases share values with earlier members, so ToString on such a value may return
        ''' either name.
        ''' </summary>
        CheckBox = Bool
        Numeric = Number
        ConfigHintFolder = Folder
        ConfigHintFile = Filename
        ConfigHintYesNo = Bool
    End Enum
End Namespace
