' Declares Win32 logon constants and native calls for version queries, password checks, logon and
' handle closing, plus two Windows version helpers. IsWindowsNT reads the version bits from
' GetVersion, while WindowsVersion reads the CurrentVersion registry value and returns an empty
' string on any failure.
Imports Microsoft.Win32
Imports System.Security.Principal
Public Module WinSystem
    Public Const LOGON32_LOGON_INTERACTIVE As Integer = 2
    Public Const LOGON32_LOGON_NETWORK As Integer = 3
    Public Const LOGON32_LOGON_BATCH As Integer = 4
    Public Const LOGON32_LOGON_SERVICE As Integer = 5
    Public Const LOGON32_LOGON_UNLOCK As Integer = 7
    Public Const LOGON32_LOGON_NETWORK_CLEARTEXT As Integer = 8
    Public Const LOGON32_LOGON_NEW_CREDENTIALS As Integer = 9

    Public Const LOGON32_PROVIDER_DEFAULT As Integer = 0
    Public Const LOGON32_PROVIDER_WINNT35 As Integer = 1
    Public Const LOGON32_PROVIDER_WINNT40 As Integer = 2
    Public Const LOGON32_PROVIDER_WINNT50 As Integer = 3

    Public Declare Function GetVersion Lib "kernel32" () As Integer

    Function IsWindowsNT() As Boolean
        ' GetVersion sets the high bit on non-NT platforms, so a clear bit means an NT-based
        ' system.
        Return (GetVersion() And &H80000000) = 0
    End Function

    Public Declare Function WNetVerifyPasswordA Lib "mpr.dll" (ByVal lpszPassword As String, ByRef pfMatch As Integer) As Integer
    Public Declare Function LogonUser Lib "advapi32.dll" Alias "LogonUserA" (ByVal lpszUsername As String, ByVal lpszDomain As String, ByVal lpszPassword As String, ByVal dwLogonType As Integer, ByVal dwLogonProvider As Integer, ByRef phToken As Long) As Integer
    Public Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer

    'Check Registry-Entry for WinNT version. Works for Windows NT (3.5.1, 4.0) and Windows 2000.
    Function WindowsVersion() As String
        Try
            Dim regKey As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion")
            ' A missing key or value leaves Nothing here, so the dereference throws and the Catch
            ' returns "".
            WindowsVersion = regKey.GetValue("CurrentVersion").ToString
            regKey.Close()
        Catch ex As Exception
            WindowsVersion = ""
        End Try
    End Function

End Module
