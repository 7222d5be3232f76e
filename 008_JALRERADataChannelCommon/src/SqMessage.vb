' A queued request that carries an id, request type, XML document, status and priority. The agent
' calls the three hooks in the order BeforeWork, DoWork, AfterWork, and each default returns True.
' GetMessageIdString builds and caches a key from the document's type and ID entries that is used
' to detect duplicate requests.
Imports System.Xml
Public Class SqMessage
#Region "enumerations"
  Public Enum Status
    Created
    Running
    Completed
    Aborted
  End Enum
#End Region
  Public Id As Long
  Public RequestType As String
  Public Doc As XmlDocument
  Public MsgStatus As Status
  Public Priority As Byte
  Public MsgIdString As String = Nothing
  Public Sub New(ByVal id As Long, ByVal sType As String, ByVal xmlDoc As XmlDocument, Optional ByVal nPriority As Byte = 0)
    Me.Id = id
    Me.RequestType = sType
    Me.Doc = xmlDoc
    MsgStatus = Status.Created
    Me.Priority = nPriority
  End Sub
  Public Overridable Function BeforeWork(ByVal addon As ISQDataChannelAddOn) As Boolean
    Return True
  End Function
  Public Overridable Function DoWork(ByVal addon As ISQDataChannelAddOn) As Boolean
    Return True
  End Function
  Public Overridable Function AfterWork(ByVal addon As ISQDataChannelAddOn) As Boolean
    Return True
  End Function
  ''' <summary>
  ''' Only the listed request types count as high priority. Any other value, including Nothing,
  ''' returns False.
  ''' </summary>
  Public Overridable Function HasHighPriority() As Boolean
    Select Case Me.RequestType
      Case "AnforderungEmpfangen", "LiefermeldungEmpfangen", "UmbuchungEmpfangen", "WarenabgangslieferscheineEmpfangen", "Dokudaten", "Umbuchung", _
        "Warenabgangslieferscheine", "OffeneBestellungen", "Anforderung", "OciOrder"
        Return True
      Case Else
        Return False
    End Select
  End Function
  Public Function GetMessageIdString() As String
    ' Cached after the first call, so later changes to Doc do not change the key; adding and
    ' removing a message in the agent rely on getting the same key.
    If MsgIdString IsNot Nothing Then Return MsgIdString
    Try
      Dim sb As New System.Text.StringBuilder
      Dim typeNode As XmlNode = Doc.SelectSingleNode("Request/Type")
      Dim keyList As XmlNodeList = Doc.SelectNodes("Request/ID")
      sb.Append("Type:")
      sb.Append(typeNode.InnerText)
      sb.Append(";")
      For Each key In keyList
        ' DataNew entries are left out, so requests that differ only there get the same key, e.g.
        ' Type "Anforderung" with IDs (Nr, 5) and (DataNew, 1) gives
        ' "Type:Anforderung;Key:Nr;Value:5;".
        If key("Key").InnerText <> "DataNew" Then
          sb.Append("Key:")
          sb.Append(key("Key").InnerText)
          sb.Append(";")
          sb.Append("Value:")
          sb.Append(key("Value").InnerText)
          sb.Append(";")
        End If
      Next
      MsgIdString = sb.ToString
    Catch ex As Exception
      ' A missing Type node, or an ID without Key or Value, throws, and the key falls back to the
      ' whole document text, which is cached as well.
      MsgIdString = Doc.InnerText
    End Try
    Return MsgIdString
  End Function

End Class
