' Wraps the type's previous description provider. Descriptors for object instances come back as
' DynamicCustomTypeDescriptor, while type-only requests pass straight to the previous provider.
Option Strict On
Imports System
Imports System.ComponentModel

Public Class DynamicTypeDescriptionProvider
  Inherits TypeDescriptionProvider

  Private m_parent As TypeDescriptionProvider = Nothing

  Public Sub New()
  End Sub

  Public Sub New(parent As TypeDescriptionProvider)
    MyBase.New(parent)
    m_parent = parent
  End Sub

  Public Overrides Function GetTypeDescriptor(objectType As Type, instance As Object) As ICustomTypeDescriptor
    ' Removing itself first makes GetProvider return the provider underneath, then it
    ' re-registers.
    If m_parent Is Nothing Then
      TypeDescriptor.RemoveProvider(Me, objectType)
      m_parent = TypeDescriptor.GetProvider(objectType)
      TypeDescriptor.AddProvider(Me, objectType)
    End If

    If instance IsNot Nothing Then
      Return New DynamicCustomTypeDescriptor(m_parent.GetTypeDescriptor(instance), instance)
    Else
      Return m_parent.GetTypeDescriptor(objectType)
    End If
  End Function
End Class
