' Builds an XmlDocument step by step: the constructor writes an XML 1.0 declaration, the root
' element comes from the constructor, NewRoot or the first parentless Add, and Add appends child
' elements with optional text. GetDocument returns the live document, so later Add calls still
' change it.
Imports System.Xml


Public Class XmlBuilder

  Private m_doc As XmlDocument
  Private m_DocRoot As XmlElement

  Public Sub New(Optional rootNodeName As String = "")
    m_doc = New XmlDocument()
    Dim dec As XmlDeclaration = m_doc.CreateXmlDeclaration("1.0", Nothing, Nothing)
    m_doc.AppendChild(dec)
    If Not String.IsNullOrEmpty(rootNodeName) Then
      NewRoot(rootNodeName)
    End If
  End Sub

  ''' <summary>
  ''' XmlDocument allows only one document element, so calling this when a root already exists
  ''' throws.
  ''' </summary>
  Public Sub NewRoot(name As String)
    m_DocRoot = m_doc.CreateElement(name)
    m_doc.AppendChild(m_DocRoot)
  End Sub

  Public Function Add(name As String) As XmlElement
    ' If no root exists yet, the first parentless Add creates one named "Data".
    If m_DocRoot Is Nothing Then
      NewRoot("Data")
    End If
    Dim n As XmlElement = m_doc.CreateElement(name)
    m_DocRoot.AppendChild(n)
    Return n
  End Function

  Public Function Add(parent As XmlElement, name As String, value As String) As XmlElement
    Dim n As XmlElement = m_doc.CreateElement(name)
    If Not String.IsNullOrEmpty(value) Then
      n.InnerText = value
    End If
    parent.AppendChild(n)
    Return n
  End Function

  Public Function GetDocument() As XmlDocument
    Return m_doc
  End Function

  Public Shared Function Escape(sText As String) As String
    Dim sReturn As String = sText
    ' "&" has to be replaced first. Otherwise the entities from the later steps would be escaped
    ' again, e.g. "&lt;" would become "&amp;lt;".
    sReturn = Replace(sReturn, "&", "&amp;")
    sReturn = Replace(sReturn, "<", "&lt;")
    sReturn = Replace(sReturn, ">", "&gt;")
    sReturn = Replace(sReturn, "'", "&apos;")
    sReturn = Replace(sReturn, """", "&quot;")

    Return sReturn
  End Function
End Class
