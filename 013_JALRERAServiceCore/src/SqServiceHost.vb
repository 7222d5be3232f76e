Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports System.ServiceModel.Channels
Public Class SqServiceHost
    ''' <summary>
    ''' The single WCF host. No endpoints are added in code, so they must come from the
    ''' application's configuration.
    ''' </summary>
    Private Shared m_svh As ServiceHost

    Public Shared Function Open() As Boolean
        Try
            ' Reopening closes the previous host first, so at most one host is kept.
            If m_svh IsNot Nothing Then
                Close()
            End If
            m_svh = New ServiceHost(GetType(SqServiceApi))
            m_svh.Open()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Shared Sub Close()
        Try
            ' If Close throws, or runs before any Open, the exception is swallowed and m_svh keeps
            ' its old value.
            m_svh.Close()
            m_svh = Nothing
        Catch ex As Exception

        End Try
    End Sub
End Class
