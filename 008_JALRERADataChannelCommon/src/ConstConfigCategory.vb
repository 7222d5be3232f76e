''' <summary>
''' Config category names: the four logging filter categories share an sqDataChannel prefix, next to
''' the channel and service section names.
''' </summary>
Public Class ConstConfigCategory
  Public Const Data As String = "sqDataChannel-Logging-Filter:Data"
  Public Const Warning As String = "sqDataChannel-Logging-Filter:Warning"
  Public Const Info As String = "sqDataChannel-Logging-Filter:Info"
  Public Const Debug As String = "sqDataChannel-Logging-Filter:Debug"
  Public Const SqDataChannel As String = "sqDataChannel"
  Public Const MuseService As String = "MUSE-Service"
  Public Const Zentenor3Service As String = "BRIRIRA-Service"

End Class
