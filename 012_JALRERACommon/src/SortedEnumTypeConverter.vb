Imports Microsoft.VisualBasic
Imports System.ComponentModel
''' <summary>
''' Lists an enum's standard values in the order of the entries in m_mapNameDispName rather than in
''' declaration order.
''' </summary>
Public Class SortedEnumTypeConverter
    Inherits EnumTypeConverter
    Public Sub New(ByVal type As System.Type)
        MyBase.New(type)
    End Sub


    Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection

        Dim objArray As New ArrayList

        ' Each key is parsed as a member name of EnumType.
        For Each item As KeyValuePair(Of String, String) In m_mapNameDispName
            objArray.Add(System.Enum.Parse(EnumType, item.Key))
        Next

        Return New StandardValuesCollection(objArray)

    End Function
End Class
