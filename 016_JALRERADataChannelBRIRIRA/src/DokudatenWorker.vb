Imports JALRERA.DataChannel.Common
Imports JALRERA.Common

''' <summary>
''' Forwards a document data request and, on return value 1, passes the response and the partner
''' data to BRIRIRA.Dokudaten.
''' </summary>
Class DokudatenWorker
  Inherits ZENTENOR3BaseWorker

  Sub New(ByVal bririra As BRIRIRA.AppDomain.ZENTENOR3AppDomainWrapper, zentenor3Addon As ZENTENOR3AddOn)
    MyBase.New(bririra, zentenor3Addon)
  End Sub

  Public Overrides Function Work(ByVal xmldoc As System.Xml.XmlDocument) As Boolean
    Dim sStatus As Boolean = True ' Status

    Dim sKommunikationspartner As String = Nothing

    ' Never assigned here, so Dokudaten always receives Nothing for it.
    Dim kndNr As String = Nothing


    sKommunikationspartner = XmlHelper.GetIDValue(xmldoc, "Kommunikationspartner")

    ' Kommunikationspartner ist optional. Wenn kein Partner gefunden wird, nichts tun.
    If sKommunikationspartner Is Nothing Or sKommunikationspartner = Nothing Then

      ' Return True da sonst die Datei nicht verarbeitet wird.
      Return True
    End If

    ' A missing or empty partner returns True before this point, with no warning and no work
    ' steps logged.
    LogWorkStep("START", DcLog.GetStatus(sStatus))

    XmlHelper.NotifyToQuery(xmldoc)

    ' A Nothing response from a failed add-on call is not checked separately here; it goes
    ' straight into GetResponseReturnValue.
    Dim sResponse As String = GetPartnerResponse(xmldoc)

    ' Antwort auswerten: Sollen Daten abgeholt werden?
    If XmlHelper.GetResponseReturnValue(sResponse) = 1 Then

      sStatus = True
      LogWorkStep("REQUEST", DcLog.GetStatus(sStatus))

      Dim kp As CommunicationDataItem
      ' Passed on as returned, even when it is Nothing, whereas UmbuchungWorker skips the store
      ' in that case.
      kp = Zentenor3Addon.GetPartnerForKommunikationsPartner(sKommunikationspartner)

      ' Only -1 counts as failure. No STEP is logged, so only END carries this result.
      sStatus = Not (BRIRIRA.Dokudaten(sResponse, sKommunikationspartner, kndNr, kp) = -1)


    Else
      sStatus = False
      LogWorkStep("REQUEST", DcLog.GetStatus(sStatus), XmlHelper.GetResponseReturnMessage(sResponse))
    End If


    LogWorkStep("END", DcLog.GetStatus(sStatus))
    Return sStatus
  End Function

  Public Overrides Sub Dispose()

  End Sub
End Class
