' Common base for the workers: it holds the BRIRIRA domain wrapper and the add-on given at
' construction, plus a per-worker log context used by LogWorkStep. GetPartnerResponse sends a
' request to the add-on and logs request and response under the context's prefix; subclasses
' implement Work on top of these members.
Imports JALRERA.DataChannel.Common
Imports JALRERA.Common

Public MustInherit Class ZENTENOR3BaseWorker
  Inherits SqDataChannelWork

  Private m_Zentenor3Addon As ZENTENOR3AddOn
  Private m_ZENTENOR3AppDom As BRIRIRA.AppDomain.ZENTENOR3AppDomainWrapper

  Protected m_logContext As New DcLog.LogContext

  ''' <summary>
  ''' Throwing makes the parameterless constructor unusable even through reflection, so workers must
  ''' be built with the wrapper and the add-on.
  ''' </summary>
  Private Sub New()
    ' Konstruktor unterdrücken
    Throw New NotSupportedException()
  End Sub

  Friend Sub New(ByVal bririra As BRIRIRA.AppDomain.ZENTENOR3AppDomainWrapper, zentenor3Addon As ZENTENOR3AddOn)
    m_ZENTENOR3AppDom = bririra
    m_Zentenor3Addon = zentenor3Addon
    ' Every worker's log context starts with prefix "A".
    m_logContext.MsgPrefix = "A"
  End Sub

  Friend ReadOnly Property Zentenor3Addon() As ZENTENOR3AddOn
    Get
      Return m_Zentenor3Addon
    End Get
  End Property


  Friend ReadOnly Property [BRIRIRA]() As BRIRIRA.AppDomain.ZENTENOR3AppDomainWrapper
    Get
      Return m_ZENTENOR3AppDom
    End Get
  End Property

  Public Sub LogWorkStep(sStep As String, sStatus As String, Optional sStatusDetail As String = "")

    DcLog.LogWorkStep(m_logContext, sStep, sStatus, sStatusDetail)
  End Sub


  ''' <summary>
  ''' Fills id, type and key info from the message; because a failure is swallowed, fields set
  ''' before the failing call keep their new values.
  ''' </summary>
  Public Sub InitLogContext(doc As System.Xml.XmlDocument)
    Try
      m_logContext.MsgId = XmlHelper.GetMsgId(doc)
      m_logContext.MsgType = XmlHelper.GetRequestType(doc)
      m_logContext.MsgKeyInfo = XmlHelper.GetIdValueString(doc)

    Catch ex As Exception
      ' kann fehlschlagen wenn Msg fehlerhaft...
    End Try
  End Sub


  ''' <summary>
  ''' A parse failure returns an empty string, whereas the document overload returns Nothing on
  ''' failure.
  ''' </summary>
  Friend Overloads Function GetPartnerResponse(ByVal sXml As String) As String
    Try
      Dim doc As New System.Xml.XmlDocument
      doc.LoadXml(sXml)
      Return GetPartnerResponse(doc)

    Catch ex As Exception
      Log.Error(ex, LogHelpers.CurrentMethodInfo())
    End Try
    Return ""
  End Function

  Friend Overloads Function GetPartnerResponse(ByVal xmldoc As System.Xml.XmlDocument) As String

    ' Stays Nothing when anything in the Try throws, including the request logging before the
    ' call; the error is logged in that case.
    Dim sResponse As String = Nothing
    Try
      Dim sMessageType As String
      sMessageType = XmlHelper.GetRequestType(xmldoc)

      '' Request/Input zu Addon
      DcLog.LogData(sMessageType, String.Format("{0}: {1} sends Request: {2}", m_logContext.MsgPrefixId, Zentenor3Addon.Host.Name, xmldoc.InnerXml))

      sResponse = Zentenor3Addon.GetPartnerResponse(xmldoc)

      '' Response/Ausgabe von ZENTENOR (Addon) 
      DcLog.LogData(sMessageType, String.Format("{0}: {1} receives Response: {2}", m_logContext.MsgPrefixId, Zentenor3Addon.Host.Name, sResponse))

    Catch ex As Exception
      Log.Error(ex, LogHelpers.CurrentMethodInfo())
    End Try

    Return sResponse
  End Function


End Class
