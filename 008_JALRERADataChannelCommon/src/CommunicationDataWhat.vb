''' <summary>
''' 1-based index into a CommunicationDataItem's partner ids (GetParnterID).
''' </summary>
Public Enum CommunicationDataWhat
  Message = 1
End Enum
