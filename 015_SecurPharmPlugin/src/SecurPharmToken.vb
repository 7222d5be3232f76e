''' <summary>
''' SecurPharmConfig holds a client's certificate setup and owns one SecurPharmToken.
''' InitCertificate loads the certificate in one of two ways. On first use it reads the file, stores
''' its bytes as Base64, encrypts the TAN and sets SaveConfigDb. Otherwise it decrypts the stored
''' TAN and uses the stored Base64 data. In both cases it opens the certificate with the TAN as
''' password, records its validity period and adds it to CertificateCollection. SecurPharmToken
''' holds the access-token response fields. TokenRefreshed must be called after ExpiresIn is set,
''' because IsValid compares the current time with the refresh time that call computes.
''' </summary>
Public Class SecurPharmConfig

#Region "Variables"
    ''' <summary>
    ''' Becomes True only when InitCertificate took the file branch. At that point CertificateBase64
    ''' and CertificateTANCrypt have just been produced, and nothing else holds them yet.
    ''' </summary>
    Dim m_SaveConfigDb As Boolean = False
    Private m_certificatError As String

    Private m_Id As Integer
    Private m_ClientId As Integer
    Private m_Client As String
    Private m_certificateDownloadMsg As String

    Private m_CertificateBase64 As String
    Private m_CertificateFile As String
    Private m_CertificateId As String
    Private m_CertificateServer As String
    Private m_CertificateTAN As String
    Private m_CertificateTANCrypt As String
    Private m_CertificateValidFrom As Date
    Private m_CertificateValidTo As Date

    ''' <summary>
    ''' Each InitCertificate call adds one certificate and never clears the collection, so a second
    ''' call leaves two entries.
    ''' </summary>
    Private m_CertificateCollection As New Security.Cryptography.X509Certificates.X509Certificate2Collection
    ''' <summary>
    ''' Created with the config and reachable only through the read-only Token property, so callers
    ''' share this one instance.
    ''' </summary>
    Dim m_Token As New SecurPharmToken
#End Region

#Region "Properties config"
    Public Property SaveConfigDb() As Boolean
        Get
            Return m_SaveConfigDb
        End Get
        Set(ByVal value As Boolean)
            m_SaveConfigDb = value
        End Set
    End Property

    Public Property CertificateErrorMsg() As String
        Get
            Return m_certificatError
        End Get
        Set(ByVal value As String)
            m_certificatError = value
        End Set
    End Property

    Public Property Id() As Integer
        Get
            Return m_Id
        End Get
        Set(ByVal value As Integer)
            m_Id = value
        End Set
    End Property

    Public Property ClientId() As Integer
        Get
            Return m_ClientId
        End Get
        Set(ByVal value As Integer)
            m_ClientId = value
        End Set
    End Property

    Public Property Client() As String
        Get
            Return m_Client
        End Get
        Set(ByVal value As String)
            m_Client = value
        End Set
    End Property

    Public Property CertificateBase64() As String
        Get
            Return m_CertificateBase64
        End Get
        Set(ByVal value As String)
            m_CertificateBase64 = value
        End Set
    End Property

    Public Property CertificateFile() As String
        Get
            Return m_CertificateFile
        End Get
        Set(ByVal value As String)
            m_CertificateFile = value
        End Set
    End Property

    Public Property CertificateId() As String
        Get
            Return m_CertificateId
        End Get
        Set(ByVal value As String)
            m_CertificateId = value
        End Set
    End Property
    Public Property CertificateServer() As String
        Get
            Return m_CertificateServer
        End Get
        Set(ByVal value As String)
            m_CertificateServer = value
        End Set
    End Property
    Public Property CertificateTAN() As String
        Get
            Return m_CertificateTAN
        End Get
        Set(ByVal value As String)
            m_CertificateTAN = value
        End Set
    End Property

    Public Property CertificateTANCrypt() As String
        Get
            Return m_CertificateTANCrypt
        End Get
        Set(ByVal value As String)
            m_CertificateTANCrypt = value
        End Set
    End Property

    Public Property CertificateValidFrom() As Date
        Get
            Return m_CertificateValidFrom
        End Get
        Set(ByVal value As Date)
            m_CertificateValidFrom = value
        End Set
    End Property

    Public Property CertificateValidTo() As Date
        Get
            Return m_CertificateValidTo
        End Get
        Set(ByVal value As Date)
            m_CertificateValidTo = value
        End Set
    End Property
    Public Property CertificateDownloadMsg() As String
        Get
            Return m_certificateDownloadMsg
        End Get
        Set(ByVal value As String)
            m_certificateDownloadMsg = value
        End Set
    End Property
#End Region

    Public ReadOnly Property CertificateCollection() As Security.Cryptography.X509Certificates.X509Certificate2Collection
        Get
            Return m_CertificateCollection
        End Get
    End Property

    ''' <summary>
    ''' Needs CertificateFile and CertificateTAN when CertificateBase64 is empty, and needs
    ''' CertificateTANCrypt otherwise. A missing file, bad Base64, undecryptable TAN or wrong
    ''' password throws, and the collection is then left unchanged.
    ''' </summary>
    Public Sub InitCertificate()
        Dim cert As Security.Cryptography.X509Certificates.X509Certificate2

        If String.IsNullOrEmpty(CertificateBase64) Then ' convert cert to base64
            Dim crypt As New TripleDESCrypt()
            SaveConfigDb = True
            ' The whole certificate file is read into memory. ReadAllBytes throws if the file does
            ' not exist.
            CertificateBase64 = System.Convert.ToBase64String(System.IO.File.ReadAllBytes(CertificateFile))
            ' Produces the stored form of the TAN; the Else branch turns it back into plain text
            ' with DecryptData, using a key that every TripleDESCrypt instance shares.
            CertificateTANCrypt = crypt.EncryptData(CertificateTAN)
        Else
            Dim crypt As New TripleDESCrypt()
            CertificateTAN = crypt.DecryptData(CertificateTANCrypt)
        End If

        ' The TAN is used as the password to open the certificate data, so a wrong TAN throws
        ' here.
        cert = New Security.Cryptography.X509Certificates.X509Certificate2(System.Convert.FromBase64String(CertificateBase64), CertificateTAN)
        ' The validity dates come from the certificate itself and replace any earlier values.
        CertificateValidFrom = cert.NotBefore
        CertificateValidTo = cert.NotAfter
        m_CertificateCollection.Add(cert)
    End Sub

    Public ReadOnly Property Token() As SecurPharmToken
        Get
            Return m_Token
        End Get
    End Property
End Class


Public Class SecurPharmToken

#Region "Variables"
    Private m_XmlId As Integer
    Private m_XmlMsg As String
    Private m_AccesToken As String
    Private m_ExpiresIn As Integer
    Private m_RefreshToken As String
    Private m_RefreshExpiresIn As Integer
    Private m_TokenType As String
    Private m_NotBeforePolicy As Integer
    Private m_SessionState As String
    ''' <summary>
    ''' Stays DateTime.MinValue until TokenRefreshed is called, which keeps IsValid False until
    ''' then.
    ''' </summary>
    Private m_TokenRefreshAt As Date
#End Region


    Public Property XmlId() As Integer
        Get
            Return m_XmlId
        End Get
        Set(ByVal value As Integer)
            m_XmlId = value
        End Set
    End Property

    Public Property XmlMsg() As String
        Get
            Return m_XmlMsg
        End Get
        Set(ByVal value As String)
            m_XmlMsg = value
        End Set
    End Property

    ''' <summary>
    ''' Sets the id and the message together, so the pair always comes from one response.
    ''' </summary>
    Public Sub XmlStatus(id As Integer, msg As String)
        XmlId = id
        XmlMsg = msg
    End Sub

    Public Property AccesToken() As String
        Get
            Return m_AccesToken
        End Get
        Set(ByVal value As String)
            m_AccesToken = value
        End Set
    End Property

    Public Property ExpiresIn() As Integer
        Get
            Return m_ExpiresIn
        End Get
        Set(ByVal value As Integer)
            m_ExpiresIn = value
        End Set
    End Property

    Public Property RefreshToken() As String
        Get
            Return m_RefreshToken
        End Get
        Set(ByVal value As String)
            m_RefreshToken = value
        End Set
    End Property

    Public Property RefreshExpiresIn() As Integer
        Get
            Return m_RefreshExpiresIn
        End Get
        Set(ByVal value As Integer)
            m_RefreshExpiresIn = value
        End Set
    End Property

    Public Property TokenType() As String
        Get
            Return m_TokenType
        End Get
        Set(ByVal value As String)
            m_TokenType = value
        End Set
    End Property

    Public Property NotBeforePolicy() As Integer
        Get
            Return m_NotBeforePolicy
        End Get
        Set(ByVal value As Integer)
            m_NotBeforePolicy = value
        End Set
    End Property

    Public Property TokenRefreshAt() As Date
        Get
            Return m_TokenRefreshAt
        End Get
        Set(ByVal value As Date)
            m_TokenRefreshAt = value
        End Set
    End Property

    Public Property SessionState() As String
        Get
            Return m_SessionState
        End Get
        Set(ByVal value As String)
            m_SessionState = value
        End Set
    End Property

    ''' <summary>
    ''' Returns False when there is no access token or the refresh time has already passed. A token
    ''' that was never marked refreshed therefore counts as invalid.
    ''' </summary>
    Public Function IsValid() As Boolean
        If (String.IsNullOrEmpty(AccesToken) = True) Then
            Return False
        ElseIf (Date.Compare(TokenRefreshAt, Date.Now()) < 0) Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Sub TokenRefreshed()
        ' The token is treated as stale 100 seconds before it expires. With ExpiresIn 300, IsValid
        ' turns False 200 seconds from now. With ExpiresIn below 100, the time is already in the
        ' past and IsValid is False at once.
        TokenRefreshAt = Date.Now().AddSeconds(ExpiresIn - 100)
    End Sub

End Class
