''' <summary>
''' An attribute that carries one string, set at construction and exposed through Value.
''' </summary>
Public Class SortAttribute
    Inherits Attribute
    Private m_value As String
    Public Sub New(ByVal value As String)
        m_value = value
    End Sub
    Public ReadOnly Property Value() As String
        Get
            Return m_value
        End Get
    End Property
End Class
