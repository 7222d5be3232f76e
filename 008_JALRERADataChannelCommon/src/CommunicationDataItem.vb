' Holds the connection and login settings for one communication partner, builds that partner's
' message endpoint URL from address, port and name, and keeps a keyed set of partner IDs that
' decides whether an incoming message belongs to this item. The Serializable attribute lets .NET
' serialization persist or transfer instances.
#Region "Class CommunicationDataItem"

<Serializable()> Public Class CommunicationDataItem
  Public type As CommunicationDataType
  Public name As String
  Public port As Long
  Public address As String
  Public addOnPath As String
  Public pathToIniFile As String
  Public iniSection As String
  Public login As String
  Public password As String
  Public userlogin As String
  Public userpwd As String
  Public MelleraURL As String
  Public Zentenor3ExePath As String
  Public TempPdfPath As String
  Public userpwdcrypt As String
  Public userForFile As String
  Public pwdForFile As String
  Public urlfilePing As String
  Public urlfileLogin As String
  Public urlfiledoc As String
  Public urlfilelogout As String
  Private m_partnerIDs As Collection = New Collection ' Store unique ids to map incoming message to CommunicationDataItem
  Public Function GetFullMessageAddress() As String
    Dim Result As String = Nothing
    If InStr(address, "https://") <> 0 OrElse InStr(address, "http://") <> 0 Then
      Result = address & ":" & port & "/" & name & "/message"
    Else
      Result = "http://" & address & ":" & port & "/" & name & "/message"
    End If
    Return Result
  End Function
  Public Sub AddPartnerID(ByVal partnerID As String)
    ' The ID is both the key and the item, and Collection.Add throws an ArgumentException when the
    ' same ID is added twice.
    m_partnerIDs.Add(Key:=partnerID, Item:=partnerID)
  End Sub
  Public Function IsPartnerSupported(ByVal partnerID As String) As Boolean
    Return m_partnerIDs.Contains(partnerID)
  End Function
  Default Public ReadOnly Property GetParnterID(ByVal index As Integer) As String
    Get
      ' Collection indexes start at 1, so index 1 returns the first ID added.
      Return m_partnerIDs.Item(index)
    End Get
  End Property
End Class
#End Region
