' Defines data holders for an HTTP response cache. CacheEntry stores one response: its body bytes,
' status, headers, storage time, optional expiry and a removal flag. CacheKey identifies an entry
' by request URI plus user agent. CacheKey overrides Equals and GetHashCode together, so keys with
' the same strings match when used in hashed collections.
Imports System.Collections.Generic
Imports System.Net

Namespace HTTPProxyServer
Public Class CacheEntry

    Private m_Key As CacheKey
    ''' <summary>
    ''' Nullable, so an entry may carry no expiry time at all (Nothing).
    ''' </summary>
    Private m_Expires As Nullable(Of DateTime)
    Private m_DateStored As DateTime
    Private m_ResponseBytes As Byte()
    Private m_StatusCode As HttpStatusCode
    Private m_StatusDescription As String
    ''' <summary>
    ''' A list of name/value pairs rather than a dictionary, so repeated header names and their
    ''' order are kept.
    ''' </summary>
    Private m_Headers As List(Of Tuple(Of String, String))
    Private m_FlagRemove As Boolean

    Public Property Key() As CacheKey
        Get
            Return m_Key
        End Get
        Set(ByVal value As CacheKey)

            m_Key = value
        End Set
    End Property

    Public Property Expires() As Nullable(Of DateTime)
        Get
            Return m_Expires
        End Get
        Set(ByVal value As Nullable(Of DateTime))

            m_Expires = value
        End Set
    End Property

    Public Property DateStored() As DateTime
        Get
            Return m_DateStored
        End Get
        Set(ByVal value As DateTime)

            m_DateStored = value
        End Set
    End Property
    Public Property ResponseBytes() As Byte()
        Get
            Return m_ResponseBytes
        End Get
        Set(ByVal value As Byte())

            m_ResponseBytes = value
        End Set
    End Property
    Public Property StatusCode() As HttpStatusCode
        Get
            Return m_StatusCode
        End Get
        Set(ByVal value As HttpStatusCode)

            m_StatusCode = value
        End Set
    End Property
    Public Property StatusDescription() As String
        Get
            Return m_StatusDescription
        End Get
        Set(ByVal value As String)

            m_StatusDescription = value
        End Set
    End Property

    Public Property Headers() As List(Of Tuple(Of String, String))
        Get
            Return m_Headers
        End Get
        Set(ByVal value As List(Of Tuple(Of String, String)))
            m_Headers = value
        End Set
    End Property

    Public Property FlagRemove As Boolean
        Get
            Return m_FlagRemove
        End Get
        Set(value As Boolean)
            m_FlagRemove = value
        End Set
    End Property


End Class

Public Class CacheKey

    Public Property AbsoluteUri() As String
    Public Property UserAgent() As String

    ''' <summary>
    ''' Both strings are stored as given, without normalization, so two keys match only on the exact
    ''' strings.
    ''' </summary>
    Public Sub New(ByVal requestUri As String, ByVal userAgent As String)

        Me.AbsoluteUri = requestUri
        Me.UserAgent = userAgent

    End Sub

    ''' <summary>
    ''' Two keys are equal when both the URI and the user agent compare equal; Nothing or any other
    ''' type gives False. VB's string "=" treats Nothing and "" as equal.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean

        Dim other As CacheKey = TryCast(obj, CacheKey)

        If other IsNot Nothing Then

            Return other.AbsoluteUri = Me.AbsoluteUri AndAlso other.UserAgent = Me.UserAgent

        End If

        Return False

    End Function

    ''' <summary>
    ''' Equal keys give equal hashes because VB's "&amp;" turns Nothing into "". Different keys can
    ''' still share a hash: "a/b" with "c" and "a/" with "bc" both hash "a/bc", and Equals then
    ''' tells them apart.
    ''' </summary>
    Public Overrides Function GetHashCode() As Integer

        Return (Me.AbsoluteUri & Me.UserAgent).GetHashCode()

    End Function

End Class
End Namespace
