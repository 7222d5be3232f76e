' Presents an enum-backed decimal property as a dropdown of the enum's public field names. It
' translates between stored values and display text through TM.Text. ConvertTo builds lookup
' entries lazily, one per value seen, and caches them in two dictionaries. ConvertFrom only reads
' those caches, so a string converts back only after ConvertTo has run for its value on this
' converter instance. GetEnumValue does the name-to-decimal step without touching the caches.
Option Strict On
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Globalization
Imports System.Reflection


Public Class DecimalTypeConverter(Of T As Structure)
  Inherits StringConverter
  Implements IGetEnumValue

  Protected m_Type As Type = GetType(T)
  Protected m_valToStringMap As New Dictionary(Of Object, String)()
  ''' <summary>
  ''' Keyed by both the translated text and the plain member name, so either form converts back to
  ''' the same Decimal.
  ''' </summary>
  Protected m_stringToValMap As New Dictionary(Of String, Object)()

  Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
    Return True
  End Function

  ' True means show a combobox
  Public Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
    Return True
  End Function

  ' Fill the dropdown list with the enumeration values.
  Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
    Dim lst As New List(Of String)()

    For Each fi As FieldInfo In m_Type.GetFields(BindingFlags.Static Or BindingFlags.Public)
      lst.Add(fi.Name)
    Next fi
    Return New StandardValuesCollection(lst)
  End Function

  Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object
    If value Is Nothing Then
      Return Nothing
    End If
    Try
      ' Example: value 3 for a member Foo = 3 parses to Foo and looks up the text key
      ' '<EnumName>.Foo'. It then caches 3 to that text, and both the text and 'Foo' to the
      ' decimal. Any parse failure lands in the empty Catch and yields Nothing.
      If Not m_valToStringMap.ContainsKey(value) Then
        Dim sValue As String = value.ToString
        Dim eVal As T = CType([Enum].Parse(m_Type, sValue), T)
        Dim sEnum As String = eVal.ToString
        Dim sName As String = TM.Text(String.Format("{0}.{1}", m_Type.Name, sEnum), Nothing)
        Dim dValue = Decimal.Parse(CStr([Enum].Parse(m_Type, [Enum].GetName(m_Type, eVal))))
        m_valToStringMap(value) = sName
        m_stringToValMap(sName) = dValue
        m_stringToValMap(sEnum) = dValue
      End If
      Return m_valToStringMap(value).ToString
    Catch
    End Try
    Return Nothing
  End Function

  Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object) As Object
    Dim sString As String = value.ToString
    If (m_stringToValMap.ContainsKey(sString)) Then
      Return Decimal.Parse(CStr(m_stringToValMap(sString)))
    End If
    Return Nothing
  End Function

  Public Function GetEnumValue(sValue As String) As Object Implements IGetEnumValue.GetEnumValue
    Try
      Dim eVal As T = CType([Enum].Parse(m_Type, sValue), T)
      Return Decimal.Parse(CStr([Enum].Parse(m_Type, [Enum].GetName(m_Type, eVal))))
    Catch
    End Try
    Return Nothing
  End Function

End Class
