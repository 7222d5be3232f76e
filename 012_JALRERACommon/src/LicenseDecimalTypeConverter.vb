' Restricts an enum-backed decimal dropdown to the members the current licenses allow. Members
' tagged with NeedsLicenseAttribute appear only when ServiceManager.LicenseService reports at
' least one of their license types as existing. Untagged members always appear, and conversion is
' inherited unchanged.
Option Strict On
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Reflection


<AttributeUsage(AttributeTargets.Field, Inherited:=True, AllowMultiple:=False)> _
Public Class NeedsLicenseAttribute
  Inherits Attribute
  Private m_licenses As List(Of Integer)
  Public Sub New(licType As Integer)
    m_licenses = New List(Of Integer)()
    m_licenses.Add(licType)
  End Sub
  Public Sub New(ParamArray types() As Integer)
    m_licenses = New List(Of Integer)()
    m_licenses.AddRange(types)
  End Sub
  Public ReadOnly Property LicenseTypes() As IEnumerable(Of Integer)
    Get
      Return m_licenses
    End Get
  End Property
End Class

Public Class LicenseDecimalTypeConverter(Of T As Structure)
  Inherits DecimalTypeConverter(Of T)

  Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
    Dim lst As New List(Of String)()

    For Each fi In m_Type.GetFields(BindingFlags.Static Or BindingFlags.Public)
      Dim arr = TryCast(fi.GetCustomAttributes(GetType(NeedsLicenseAttribute), False), NeedsLicenseAttribute())
      ' The attribute allows one per field, so Length is 0 or 1. An attribute built with an empty
      ' type list hides the member.
      If arr IsNot Nothing AndAlso arr.Length = 1 Then
        For Each i In arr(0).LicenseTypes
          If (ServiceManager.LicenseService.ExistsLicense(i)) Then
            lst.Add(fi.Name)
            Exit For
          End If
        Next
      Else
        lst.Add(fi.Name)
      End If
    Next
    Return New StandardValuesCollection(lst)
  End Function
End Class
