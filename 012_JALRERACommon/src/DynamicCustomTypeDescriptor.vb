Imports System.ComponentModel

''' <summary>
''' The type descriptor that DynamicTypeDescriptionProvider hands out for an instance: the
''' parent's descriptor, with the instance as owner of its properties.
''' </summary>
Public Class DynamicCustomTypeDescriptor
    Inherits CustomTypeDescriptor

    Private ReadOnly m_instance As Object

    Public Sub New(parent As ICustomTypeDescriptor, instance As Object)
        MyBase.New(parent)
        m_instance = instance
    End Sub

    Public Overrides Function GetPropertyOwner(pd As PropertyDescriptor) As Object
        Return m_instance
    End Function
End Class
