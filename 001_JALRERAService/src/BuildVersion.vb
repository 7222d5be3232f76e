''' <summary>
''' Holds fixed version constants and formats them as one display string. BuildVersionPart uses the
''' same format with its own four numbers, but it takes the machine and date from BuildVersion, so
''' both strings carry one build stamp.
''' </summary>
Public Class BuildVersion
    Public Const Major As Integer = 15
    Public Const Minor As Integer = 0
    Public Const Patch As Integer = 39
    Public Const Revision As Integer = 80987
    Public Const BuildMachine As String = "buildhost.example"
    Public Const BuildDate As String = "01.06.2021 16:26:47"

    Public Shared Function FullVersion() As String
        Return String.Format("Version {0}.{1}.{2}.{3} [{4}/{5}]", Major, Minor, Patch, Revision, BuildMachine, BuildDate)
    End Function

    Private Shared parts As Dictionary(Of String, BuildVersionPart) = New Dictionary(Of String, BuildVersionPart)

    ''' <summary>
    ''' Looks the name up in the shared dictionary; a name that is not present raises
    ''' KeyNotFoundException rather than returning Nothing.
    ''' </summary>
    Public Shared Function Part(name As String) As BuildVersionPart
        Return parts(name)
    End Function

End Class

Public Class BuildVersionPart
    Public Major As Integer = 0
    Public Minor As Integer = 0
    Public Patch As Integer = 0
    Public Revision As Integer = 0

    ''' <summary>
    ''' Only the four numbers come from this instance; the machine and date always come from the
    ''' BuildVersion constants.
    ''' </summary>
    Public Function FullVersion() As String
        Return String.Format("Version {0}.{1}.{2}.{3} [{4}/{5}]", Major, Minor, Patch, Revision, BuildVersion.BuildMachine, BuildVersion.BuildDate)
    End Function
End Class
