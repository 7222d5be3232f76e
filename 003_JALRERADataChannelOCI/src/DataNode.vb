''' <summary>
''' A string-keyed dictionary used as a nested page model. AddChild stores a value or a new child
''' node under a key, replacing any earlier entry. NewList stores a new node list, and
''' NewListElement appends a fresh node to a list. Each method returns what it created so the caller
''' can keep filling it.
''' </summary>
Friend Class DataNode
    Inherits Dictionary(Of String, Object)


    Dim children As New Dictionary(Of String, Dictionary(Of String, Object))

    Function AddChild(key As String, val As Object) As Object
        Me(key) = val
        Return val
    End Function

    Function AddChild(key As String) As DataNode
        Dim child As New DataNode
        Me(key) = child
        Return child
    End Function

    Function NewList(name As String) As List(Of DataNode)
        Dim l As New List(Of DataNode)
        Me(name) = l
        Return l
    End Function

    Function NewListElement(l As List(Of DataNode)) As DataNode
        Dim child As New DataNode
        l.Add(child)
        Return child
    End Function


End Class
