' Collects the outcome of one SecurPharm call: an XML status id and message, two HTTP status
' codes, a date, and a list of handling messages read from JSON. Each AddHandlingMessage call
' appends one entry built from a JSON token. GetCount, GetId and GetText then read the entries
' back by zero-based index, in the order they were added.
Imports System.Net
Imports Newtonsoft.Json.Linq

Public Class SecurPharmHandlingMessage

#Region "Variables"
    Private m_XmlId As Integer
    Private m_XmlMsg As String
    Private m_HttpStatusCodeActualDate As HttpStatusCode
    Private m_ActualDate As DateTime
    Private m_HttpStatusCode As HttpStatusCode

    Private m_HandlingsMessageList As New List(Of HandlingMessage)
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
    ''' Sets the id and the message together, so the pair always comes from one call.
    ''' </summary>
    Public Sub XmlStatus(id As Integer, msg As String)
        XmlId = id
        XmlMsg = msg
    End Sub

    Public Property HttpStatusCodeActualDate() As HttpStatusCode
        Get
            Return m_HttpStatusCodeActualDate
        End Get
        Set(ByVal value As HttpStatusCode)
            m_HttpStatusCodeActualDate = value
        End Set
    End Property

    Public Property ActualDate() As Date
        Get
            Return m_ActualDate
        End Get
        Set(ByVal value As Date)
            m_ActualDate = value
        End Set
    End Property

    ''' <summary>
    ''' The getter formats with the current culture's default pattern, so its output does not follow
    ''' the yyyy-MM-dd format the setter expects.
    ''' </summary>
    Public Property ActualDate_String() As String
        Get
            Return m_ActualDate.ToString()
        End Get
        Set(value As String)
            ' Null or empty input resets the date to DateTime.MinValue. Other input must be
            ' exactly yyyy-MM-dd, or ParseExact throws.
            If String.IsNullOrEmpty(value) Then
                m_ActualDate = Nothing
            Else
                m_ActualDate = DateTime.ParseExact(value, "yyyy-MM-dd", System.Globalization.DateTimeFormatInfo.InvariantInfo)
            End If
        End Set
    End Property

    Public Property HttpStatusCode() As HttpStatusCode
        Get
            Return m_HttpStatusCode
        End Get
        Set(ByVal value As HttpStatusCode)
            m_HttpStatusCode = value
        End Set
    End Property


    ''' <summary>
    ''' Each of "hid", "act" and "text" is optional. With errorWhenNoMatch False, SelectToken
    ''' returns Nothing for a missing path, so that field stays Nothing. An entry is still appended
    ''' when all three are missing.
    ''' </summary>
    Public Sub AddHandlingMessage(jsonToken As JToken)
        Dim message As New HandlingMessage()
        Dim field As JToken = jsonToken.SelectToken("hid", False)
        If Not IsNothing(field) Then message.Hid = field.Value(Of String)
        field = jsonToken.SelectToken("act", False)
        If Not IsNothing(field) Then message.Act = field.Value(Of String)
        field = jsonToken.SelectToken("text", False)
        If Not IsNothing(field) Then message.Text = field.Value(Of String)
        m_HandlingsMessageList.Add(message)
    End Sub

    Public Function GetCount() As Integer
        Return m_HandlingsMessageList.Count
    End Function

    ''' <summary>
    ''' ElementAt throws ArgumentOutOfRangeException for any index outside 0 to GetCount() - 1.
    ''' </summary>
    Public Function GetId(index As Integer) As String
        Return m_HandlingsMessageList.ElementAt(index).Hid
    End Function

    Public Function GetText(index As Integer) As String
        Return m_HandlingsMessageList.ElementAt(index).Text
    End Function
    ''' <summary>
    ''' One handling message as read from JSON. Its Act value is stored, but the outer class exposes
    ''' only Hid and Text.
    ''' </summary>
    Private Class HandlingMessage

#Region "Variables"
        Private m_Hid As String
        Private m_Act As String
        Private m_Text As String
#End Region

        Public Property Hid() As String
            Get
                Return m_Hid
            End Get
            Set(ByVal value As String)
                m_Hid = value
            End Set
        End Property
        Public Property Act() As String
            Get
                Return m_Act
            End Get
            Set(ByVal value As String)
                m_Act = value
            End Set
        End Property
        Public Property Text() As String
            Get
                Return m_Text
            End Get
            Set(ByVal value As String)
                m_Text = value
            End Set
        End Property
    End Class
End Class
