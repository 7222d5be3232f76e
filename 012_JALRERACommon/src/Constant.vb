''' <summary>
''' Shared Long return codes, where Ok is 1, NotAllowed is 7 and the error codes are negative, plus
''' default account constants for the MUSE user.
''' </summary>
Public Module Constant

  Public Const Ok As Long = 1
  Public Const [Error] As Long = -1
  Public Const ConnectionError As Long = -3
  Public Const TimeoutError As Long = -4
  Public Const DbConnectError As Long = -5
  Public Const DbVersionError As Long = -6
  Public Const SQNullProxyIntValue As Long = -999123999
  Public Const NotAllowed As Long = 7

  ' [10.12.2009] Neue Benutzer für verschiedene Zwecke
  ' Default Konstanten für MUSE-Benutzer
  Public Const csMuseUser As String = "MUSE"
  Public Const csMuseUserDbPW As String = "<db-password>"
  Public Const csMuseUserAppPW As String = "<app-password>"


End Module

''' <summary>
''' Implementers turn a string into an enum value, returned as Object.
''' </summary>
Public Interface IGetEnumValue
  Function GetEnumValue(sValue As String) As Object
End Interface
