''' <summary>
''' Config name prefixes for the four logging levels.
''' </summary>
Public Class ConstConfigNamePrefix
  Public Const Data As String = "Log_Data_"
  Public Const Warning As String = "Log_Warning_"
  Public Const Info As String = "Log_Info_"
  Public Const Debug As String = "Log_Debug_"
End Class
