Namespace Interfaces
    ''' <summary>
    ''' One setting a plugin declares: its name, text, default, editor hint and place in the list.
    ''' </summary>
    <Serializable()>
    Public Class ConfigEntry
        Public Property Name As String
        Public Property Description As String = ""
        Public Property DefaultValue As String = ""
        Public Property Hint As ConfigHint = ConfigHint.Undefined
        Public Property Sort As Integer
    End Class
End Namespace
