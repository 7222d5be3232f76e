' Reads named child values of one XML node, given directly or taken as the first XPath match in a
' document.
Imports System.Xml

''' <summary>
''' Helper Class for Import-Export/ Validieren 
''' </summary>
''' <remarks></remarks>
Public Class NodeHelper
  Private node As XmlNode

  Public Sub New(doc As XmlDocument, path As String)
    Dim nls As XmlNodeList = doc.SelectNodes(path)
    ' If nothing matches, node stays Nothing, and String then returns an empty string because the
    ' exception is caught.
    If nls.Count > 0 Then node = nls(0)
  End Sub

  Public Sub New(n As XmlNode)
    Me.node = n
  End Sub

  Public Function [String](name As Object) As String
    Dim s As String = ""
    Try
      s = XmlHelper.GetValue(node.Item(CStr(name)), "")
    Catch ex As Exception
    End Try
    Return s
  End Function
End Class
