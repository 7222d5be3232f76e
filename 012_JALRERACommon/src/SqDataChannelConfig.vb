' Loads an XML channel configuration whose path is read from settings.xml in the working
' directory. It then answers port lookups by host, and by host and partner. When either file is
' missing, the document stays Nothing and every lookup returns an empty list.
Option Strict On
Option Explicit On

Imports System.IO
Imports System.Xml
Public Class SqDataChannelConfig
  Private m_xmlDocument As XmlDocument

  Public Sub New()
    If File.Exists("settings.xml") Then
      Dim sPath As String = Tools.GetXPathInnerTextFromXmlFile("/SqSettings/Categories/Category[@Name='sqDataChannel']/Entries/Entry/Value", "settings.xml", Nothing, "", True)
      If File.Exists(sPath) Then
        m_xmlDocument = New XmlDocument
        m_xmlDocument.Load(sPath)
      End If
    End If
  End Sub

  Public Function GetHostPorts(ByVal sHost As String) As List(Of String)
    If (m_xmlDocument IsNot Nothing) Then
      ' Matched port texts are joined with ';' and split again, with empty pieces dropped and
      ' duplicates removed.
      Return Tools.GetXPathInnerTextFromXmlFile("/Configuration/Hosts/Host[@Name='" & sHost & "']/Port", "", m_xmlDocument, ";", True).Split(CType(";", Char()), StringSplitOptions.RemoveEmptyEntries).Distinct.ToList
    End If
    Return New List(Of String)
  End Function
  Public Function GetPartnerPorts(ByVal sPartner As String, ByVal sHost As String) As List(Of String)
    If (m_xmlDocument IsNot Nothing) Then
      Return Tools.GetXPathInnerTextFromXmlFile("/Configuration/Hosts/Host[@Name='" & sHost & "']/Partners/Partner[@Name='" & sPartner & "']/Port", "", m_xmlDocument, ";", True).Split(CType(";", Char()), StringSplitOptions.RemoveEmptyEntries).Distinct.ToList
    End If
    Return New List(Of String)
  End Function
End Class
