Namespace Interfaces
    Public Interface ISettings

        ''' <summary>
        ''' As the default member, it lets callers write settings(category, entry) for text; the
        ''' other properties take the same name pair and return typed values.
        ''' </summary>
        Default Property [String](ByVal categoryName As String, ByVal entryName As String) As String
        Property [Integer](ByVal categoryName As String, ByVal entryName As String) As Integer
        Property [Decimal](ByVal categoryName As String, ByVal entryName As String) As Decimal
        Property [Date](ByVal categoryName As String, ByVal entryName As String) As Date
        Property [Boolean](ByVal categoryName As String, ByVal entryName As String) As Boolean
    End Interface
End Namespace
