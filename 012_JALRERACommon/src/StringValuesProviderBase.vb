' Offers a property's standard string values to a property editor, and subclasses override
' GetStringValues to build that list from the edited object. The values are not exclusive, since
' GetStandardValuesExclusive keeps its default.
Imports System.ComponentModel

Public Class StringValuesProviderBase
    Inherits System.ComponentModel.TypeConverter
    Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function
    Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
        Dim obj As Object = context.Instance
        ' When the edited instance is a PropertyAdapterBase, the list is built from the object it
        ' wraps rather than from the adapter.
        If TypeOf obj Is PropertyAdapterBase Then
            obj = DirectCast(obj, PropertyAdapterBase).Object
        End If
        Dim values As List(Of String) = GetStringValues(obj)
        Return New StandardValuesCollection(values)
    End Function
    Public Overridable Function GetStringValues(ByVal obj As Object) As Generic.List(Of String)

        ' The base class supplies an empty list.
        Return New Generic.List(Of String)
    End Function
End Class
