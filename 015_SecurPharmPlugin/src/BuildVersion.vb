''' <summary>
''' Holds fixed version constants and formats them into one display string; BuildVersionPart formats
''' its own four numbers but takes the machine and date text from BuildVersion, so both strings end
''' with the same bracketed suffix.
''' </summary>
Public Class BuildVersion
    Public Const Major As Integer = 24
    Public Const Minor As Integer = 0
    Public Const Patch As Integer = 3
    Public Const Revision As Integer = 93888
    Public Const BuildMachine As String = "buildhost01.example"
    Public Const BuildDate As String = "19.03.2024 05:28:26"
    Private Shared parts As New Dictionary(Of String, BuildVersionPart)
    Public Shared Function FullVersion() As String
        Return String.Format("Version {0}.{1}.{2}.{3} [{4}/{5}]", Major, Minor, Patch, Revision, BuildMachine, BuildDate)
    End Function
    Public Shared Function Part(name As String) As BuildVersionPart
        ' The dictionary indexer matches the exact key, so a name that is not present raises
        ' KeyNotFoundException rather than returning Nothing.
        Return parts(name)
    End Function
End Class
Public Class BuildVersionPart
    Public Major As Integer = 0
    Public Minor As Integer = 0
    Public Patch As Integer = 0
    Public Revision As Integer = 0
    Public Function FullVersion() As String
        Return String.Format("Version {0}.{1}.{2}.{3} [{4}/{5}]", Major, Minor, Patch, Revision, BuildVersion.BuildMachine, BuildVersion.BuildDate)
    End Function
End Class
