''' <summary>
''' Holds property descriptors that can be looked up by name and reordered. Find returns the first
''' descriptor whose name matches, optionally ignoring case, or Nothing when there is no match.
''' SortUsingSortAttribute sorts with PropertyDescriptorListSorter only when at least one descriptor
''' carries a SortOrderAttribute, and otherwise leaves the order unchanged.
''' </summary>
Public Class PropertyDescriptorList
    Inherits List(Of System.ComponentModel.PropertyDescriptor)
    Public Function Find(ByVal propertyName As String, ByVal ignoreCase As Boolean) As System.ComponentModel.PropertyDescriptor
        For Each pd As System.ComponentModel.PropertyDescriptor In Me
            If String.Compare(pd.Name, propertyName, ignoreCase) = 0 Then
                Return pd
            End If
        Next

        Return Nothing
    End Function
    Public Sub SortUsingSortAttribute()
        If ExistSortOrderAttribute() = False Then Exit Sub
        Me.Sort(New PropertyDescriptorListSorter())
    End Sub
    Private Function ExistSortOrderAttribute() As Boolean
        For Each pd As System.ComponentModel.PropertyDescriptor In Me
            For Each a As Attribute In pd.Attributes
                If TypeOf a Is SortOrderAttribute Then
                    Return True
                End If
            Next
        Next
        Return False
    End Function

End Class
