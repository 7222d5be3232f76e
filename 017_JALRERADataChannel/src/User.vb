''' <summary>
''' A partner's login for the host's web service (Partner/User of the sqDataChannel config file).
''' </summary>
<Serializable()>
Public Class User
    Private m_loginName As String
    Private m_password As String
    Private m_partner As JALRERA.DataChannel.Common.CommunicationDataItem

    Public Sub New(ByVal login As String, ByVal pwd As String, ByVal partner As JALRERA.DataChannel.Common.CommunicationDataItem)
        m_loginName = login
        m_password = pwd
        m_partner = partner
    End Sub

    Public ReadOnly Property LoginName() As String
        Get
            Return m_loginName
        End Get
    End Property

    Public ReadOnly Property Partner() As JALRERA.DataChannel.Common.CommunicationDataItem
        Get
            Return m_partner
        End Get
    End Property

    ''' <summary>
    ''' The request carries the password as the config file holds it (CryptedPassWord).
    ''' </summary>
    Public Function IsLoginValid(ByVal pwd As String) As Boolean
        Return m_password = pwd
    End Function
End Class
