Imports System.ComponentModel

''' <summary>
''' Shows an enum's members by their display names (EnumDescriptionAttribute or text resource,
''' see EnumExtensions.ToDescription) and converts those names back.
''' </summary>
Public Class EnumTypeConverter
    Inherits EnumConverter

    ''' <summary>
    ''' Maps each member's name (as Enum.ToString gives it) to its display text. It is filled once
    ''' in the constructor and read by both conversions.
    ''' </summary>
    Protected m_mapNameDispName As New Dictionary(Of String, String)

    Public Sub New(ByVal type As System.Type)
        MyBase.New(type)
        For Each value As [Enum] In System.Enum.GetValues(type)
            m_mapNameDispName(value.ToString()) = value.ToDescription()
        Next
    End Sub

    Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As Globalization.CultureInfo, value As Object, destinationType As Type) As Object
        ' Only string targets whose value has a known name are translated. For example, a member
        ' Red described as "Rot" becomes "Rot". Anything else goes to EnumConverter.
        If destinationType Is GetType(String) AndAlso value IsNot Nothing AndAlso m_mapNameDispName.ContainsKey(value.ToString()) Then
            Return m_mapNameDispName(value.ToString())
        End If
        Return MyBase.ConvertTo(context, culture, value, destinationType)
    End Function

    Public Overrides Function ConvertFrom(context As ITypeDescriptorContext, culture As Globalization.CultureInfo, value As Object) As Object
        If TypeOf value Is String Then
            ' Display texts are searched in order with a case-sensitive match, and the first equal
            ' one has its member name parsed back to the enum value. Strings matching no display
            ' text fall back to EnumConverter.
            For Each item In m_mapNameDispName
                If item.Value = CStr(value) Then Return System.Enum.Parse(EnumType, item.Key)
            Next
        End If
        Return MyBase.ConvertFrom(context, culture, value)
    End Function
End Class
