#Region "Class MessageRecord"
''' <summary>
''' Record of a stored message. Every field except Id, Message, Type and StatusDescription is
''' nullable, so an unset date, status or count reads as Nothing rather than a default value such as
''' zero.
''' </summary>
Public Class MessageRecord
  ''' <summary>
  ''' Id is a plain Long, so a record that was never given an Id reads 0, not Nothing. Code that
  ''' tells new records from stored ones cannot test it for Nothing.
  ''' </summary>
  Private _id As Long
  Private _message As String
  Private _edate As Date?
  Private _udate As Date?
  Private _type As String
  ''' <summary>
  ''' Status and StatusDescription are stored separately. Setting one never updates or clears the
  ''' other, so callers must keep them consistent.
  ''' </summary>
  Private _status As Integer?
  Private _statusDescription As String
  Private _processingStart As Date?
  Private _processingCount As Integer?


  ''' <summary>
  ''' Each property below passes straight through to its field with no checks or conversion, so any
  ''' value is kept exactly as given, including Nothing.
  ''' </summary>
  Public Property Id() As Long
    Get
      Return Me._id
    End Get
    Set(ByVal Value As Long)
      Me._id = Value
    End Set
  End Property

  Public Property Message() As String
    Get
      Return Me._message
    End Get
    Set(ByVal Value As String)
      Me._message = Value
    End Set
  End Property

  Public Property Edate() As Date?
    Get
      Return Me._edate
    End Get
    Set(ByVal Value As Date?)
      Me._edate = Value
    End Set
  End Property

  Public Property Udate() As Date?
    Get
      Return Me._udate
    End Get
    Set(ByVal Value As Date?)
      Me._udate = Value
    End Set
  End Property

  Public Property Type() As String
    Get
      Return Me._type
    End Get
    Set(ByVal Value As String)
      Me._type = Value
    End Set
  End Property

  Public Property Status() As Integer?
    Get
      Return Me._status
    End Get
    Set(ByVal Value As Integer?)
      Me._status = Value
    End Set
  End Property

  Public Property StatusDescription() As String
    Get
      Return Me._statusDescription
    End Get
    Set(ByVal Value As String)
      Me._statusDescription = Value
    End Set
  End Property

  Public Property ProcessingStart() As Date?
    Get
      Return Me._processingStart
    End Get
    Set(ByVal Value As Date?)
      Me._processingStart = Value
    End Set
  End Property

  ''' <summary>
  ''' ProcessingCount starts as Nothing, and adding to an empty nullable gives Nothing. For example,
  ''' Nothing + 1 is Nothing, so set the count to 0 before counting up.
  ''' </summary>
  Public Property ProcessingCount() As Integer?
    Get
      Return Me._processingCount
    End Get
    Set(ByVal Value As Integer?)
      Me._processingCount = Value
    End Set
  End Property

End Class
#End Region
