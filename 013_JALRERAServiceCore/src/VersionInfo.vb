Imports System.IO

Public Class VersionInfo

    ''' <summary>
    ''' Resolves sFile against the AppDomain base directory. Returns an empty string when the file
    ''' is missing or reading fails (the error is logged), and FileVersion itself may be Nothing for
    ''' a file with no version resource.
    ''' </summary>
    Public Shared Function GetVersion(sFile As String) As String
        Dim Result As String = ""
        Dim fileName As String
        Dim vInfo As FileVersionInfo

        Try
            fileName = AppDomain.CurrentDomain.BaseDirectory & sFile

            If File.Exists(fileName) Then
                vInfo = FileVersionInfo.GetVersionInfo(fileName)
                Result = vInfo.FileVersion
            End If
        Catch ex As Exception
            JALRERA.Common.Log.Error(ex)
        End Try

        Return Result
    End Function

    Public Shared Function SQService() As String
        ' The name is resolved in the base directory itself.
        Return GetVersion("sqService.exe")
    End Function

    Public Shared Function MUSEService() As String
        Return GetVersion("JALRERA.DataChannel.MUSE.dll")
    End Function

    Public Shared Function ZENTENOR3Service() As String
        ' A subfolder path relative to the base directory, passed through the same concatenation.
        Return GetVersion("ZENTENOR\JALRERA.DataChannel.BRIRIRA.NET.dll")
    End Function

End Class
