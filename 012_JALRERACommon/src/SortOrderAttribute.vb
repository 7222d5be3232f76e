' Lets properties carry a numeric sort position and supplies two comparers, one for non-generic
' and one for generic sorting of PropertyDescriptor collections. Both read the first
' SortOrderAttribute among each descriptor's attributes and compare the numbers in ascending
' order. The two classes hold the same logic, so a change to one belongs in the other.
Option Strict On
Imports System.ComponentModel


<AttributeUsage(AttributeTargets.Property, Inherited:=True, AllowMultiple:=False)> _
Public Class SortOrderAttribute
  Inherits Attribute

  Public Property SortOrder() As Integer
    Get
      Return m_SortOrder
    End Get
    Set(value As Integer)
      m_SortOrder = value
    End Set
  End Property
  ''' <summary>
  ''' Zero when set without a value, which places such properties ahead of unmarked ones.
  ''' </summary>
  Private m_SortOrder As Integer = 0

  Public Sub New()
  End Sub

  Public Sub New(sortOrder As Integer)
    m_SortOrder = sortOrder
  End Sub
End Class

Friend Class PropertyDescriptorCollectionSorter
  Implements System.Collections.IComparer
  Public Function Compare(xparam As Object, yparam As Object) As Integer Implements System.Collections.IComparer.Compare
    Dim x As PropertyDescriptor = TryCast(xparam, PropertyDescriptor)
    Dim y As PropertyDescriptor = TryCast(yparam, PropertyDescriptor)
    ' Nothing sorts before any descriptor; two Nothings are equal.
    If x Is Nothing AndAlso y IsNot Nothing Then
      Return -1
    End If

    If x IsNot Nothing AndAlso y Is Nothing Then
      Return 1
    End If

    If x Is Nothing AndAlso y Is Nothing Then
      Return 0
    End If

    ' Unmarked descriptors default to Integer.MaxValue and so sort last. Example: SortOrder 2
    ' against an unmarked descriptor gives 2 < MaxValue, so -1. A descriptor marked with
    ' Integer.MaxValue ties with unmarked ones.
    Dim sortOrderX As Integer = Integer.MaxValue
    Dim sortOrderY As Integer = Integer.MaxValue

    For Each attr As Attribute In x.Attributes
      If TypeOf attr Is SortOrderAttribute Then
        sortOrderX = (TryCast(attr, SortOrderAttribute)).SortOrder
        Exit For
      End If
    Next

    For Each attr As Attribute In y.Attributes
      If TypeOf attr Is SortOrderAttribute Then
        sortOrderY = (TryCast(attr, SortOrderAttribute)).SortOrder
        Exit For
      End If
    Next
    ' Compares rather than subtracts, so extreme values such as Integer.MinValue against MaxValue
    ' cannot overflow.
    If sortOrderX > sortOrderY Then
      Return 1
    End If
    If sortOrderX < sortOrderY Then
      Return -1
    End If
    Return 0
  End Function
End Class

Friend Class PropertyDescriptorListSorter
  Implements IComparer(Of PropertyDescriptor)
  Public Function Compare(x As PropertyDescriptor, y As PropertyDescriptor) As Integer Implements IComparer(Of PropertyDescriptor).Compare
    If x Is Nothing AndAlso y IsNot Nothing Then
      Return -1
    End If

    If x IsNot Nothing AndAlso y Is Nothing Then
      Return 1
    End If

    If x Is Nothing AndAlso y Is Nothing Then
      Return 0
    End If

    Dim sortOrderX As Integer = Integer.MaxValue
    Dim sortOrderY As Integer = Integer.MaxValue

    For Each attr As Attribute In x.Attributes
      If TypeOf attr Is SortOrderAttribute Then
        sortOrderX = (TryCast(attr, SortOrderAttribute)).SortOrder
        Exit For
      End If
    Next

    For Each attr As Attribute In y.Attributes
      If TypeOf attr Is SortOrderAttribute Then
        sortOrderY = (TryCast(attr, SortOrderAttribute)).SortOrder
        Exit For
      End If
    Next
    If sortOrderX > sortOrderY Then
      Return 1
    End If
    If sortOrderX < sortOrderY Then
      Return -1
    End If
    Return 0
  End Function
End Class
