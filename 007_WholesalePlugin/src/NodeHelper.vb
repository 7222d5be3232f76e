' Wraps one XmlNode picked by XPath so callers can step down to child nodes and read element text,
' with lookups that return empty results instead of throwing.
Imports System.Xml
Imports JALRERA.Common
Public Class NodeHelper
  Private node As XmlNode
  Private m_doc As XmlDocument
  Public Sub New(doc As XmlDocument, path As String)
    m_doc = doc
    Dim nodes As XmlNodeList = doc.SelectNodes(path)
    If nodes.Count > 0 Then
      node = nodes(0)
    End If
  End Sub

  Public Sub New(n As XmlNode)
    node = n
  End Sub

  Public Sub New(n As NodeHelper, path As String)

    ' If the path matches nothing, the helper keeps the parent's node rather than becoming empty.
    node = n.node
    If node Is Nothing Then Exit Sub
    Dim nodes As XmlNodeList = node.SelectNodes(path)
    If nodes.Count > 0 Then
      node = nodes(0)
    End If
  End Sub

  ''' <summary>
  ''' A missing node, a missing child element or any error yields "".
  ''' </summary>
  Public Function [String](name As Object) As String
    Dim result As String = ""
    Try
      Dim elem As XmlElement = node(CStr(name))
      If elem IsNot Nothing Then
        result = Xmltools.GetValue(elem, "")
      End If
    Catch ex As Exception

    End Try

    Return result
  End Function

  Public Function Nodes(xpath As String) As XmlNodeList
    Try
      Return node.SelectNodes(xpath)
    Catch ex As Exception

    End Try
    Return Nothing
  End Function

End Class
