Imports System.Reflection
Imports System.ComponentModel

''' <summary>
''' Extensions for accesing Enum info
''' </summary>
Public Module EnumExtensions
  <System.Runtime.CompilerServices.Extension> _
  Public Function ToDescription(e As [Enum]) As String
    Dim t = e.GetType()
    Dim members = t.GetMember(e.ToString())
    Dim desc As String = Nothing

    If (members IsNot Nothing AndAlso members.Length > 0) Then
      Dim attr() As Object = members(0).GetCustomAttributes(GetType(EnumDescriptionAttribute), False)
      If (attr IsNot Nothing AndAlso attr.Length > 0) Then
        desc = (TryCast(attr(0), EnumDescriptionAttribute)).DisplayName
      Else
        desc = TM.Text(String.Format("{0}.{1}", t.Name, members(0).Name), Nothing)
      End If
    End If

    If (desc Is Nothing) Then
      Return e.ToString()
    End If

    Return desc
  End Function

  <System.Runtime.CompilerServices.Extension> _
  Public Function GetEnumTag(e As [Enum], name As String) As Object
    Dim members = e.[GetType]().GetMember(e.ToString())

    If members IsNot Nothing AndAlso members.Length > 0 Then
      Dim attr = DirectCast(members(0).GetCustomAttributes(GetType(EnumTagAttribute), False), EnumTagAttribute())
      For Each attr1 As EnumTagAttribute In attr
        If attr1.Name = name Then
          Return attr1.Tag
        End If
      Next
    End If

    Return Nothing
  End Function

  ''' <summary>
  ''' T must be an enum type, or GetValues throws ArgumentException.
  ''' </summary>
  Public Function EnumToList(Of T)() As IEnumerable(Of T)
    Dim enumType As Type = GetType(T)

    Return System.Enum.GetValues(enumType).Cast(Of T)()
  End Function

  ''' <summary>
  ''' returns the enumname based on a string which either matches the enum name
  ''' or the description attribute or its TM.Text translation.
  ''' </summary>
  ''' <param name="type">the enumtype</param>
  ''' <param name="description">the description to search in enum name, description
  ''' attribute or TM.Text translation</param>
  ''' <returns>the name of the enum, if no match is found, the description is returned</returns>
  Public Function GetEnumName(type As Type, description As String) As String
    ' Checks the System.ComponentModel DescriptionAttribute, not EnumDescriptionAttribute, and
    ' then the TM text. The first matching field wins. With no match the input comes back
    ' unchanged, so an enum name passes straight through.
    For Each fi As FieldInfo In type.GetFields()
      Dim attributes() As System.ComponentModel.DescriptionAttribute = _
     TryCast(fi.GetCustomAttributes(GetType(System.ComponentModel.DescriptionAttribute), False), System.ComponentModel.DescriptionAttribute())

      If (attributes.Length > 0 AndAlso attributes(0).Description = description) Then
        Return fi.Name
      End If

      If (TM.Text(String.Format("{0}.{1}", type.Name, fi.Name), Nothing) = description) Then
        Return fi.Name
      End If
    Next
    Return description
  End Function

  Public Function GetEnumValueFromString(Of T)(description As String) As T
    Dim sEnumName As String = GetEnumName(GetType(T), description)
    ' Throws ArgumentException when the text matches nothing and is neither an enum name nor a
    ' number.
    Return CType(System.Enum.Parse(GetType(T), sEnumName), T)
  End Function
End Module


''' <summary>
''' A name and object pair attached to enum fields and read by GetEnumTag.
''' </summary>
Public Class EnumTagAttribute
  Inherits Attribute

  Public Sub New(name As String, tag As Object)
    m_name = name
    m_tag = tag
  End Sub

  Public ReadOnly Property Name() As String
    Get
      Return m_name
    End Get
  End Property

  Public ReadOnly Property Tag() As Object
    Get
      Return m_tag
    End Get
  End Property

  Private m_name As String
  Private m_tag As Object
End Class
