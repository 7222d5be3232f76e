Imports JALRERA.DataChannel.Common
Imports JALRERA.Common

''' <summary>
''' Forwards a partner request to the add-on and, when the answer has return value 1, records it
''' through BRIRIRA.Anforderung.
''' </summary>
Class AnforderungWorker
  Inherits ZENTENOR3BaseWorker

  Sub New(Bririra As BRIRIRA.AppDomain.ZENTENOR3AppDomainWrapper, zentenor3addon As ZENTENOR3AddOn)
    MyBase.New(Bririra, zentenor3addon)
  End Sub
  Public Overrides Function Work(ByVal xmldoc As System.Xml.XmlDocument) As Boolean
    Dim sStatus As Boolean = True ' Status

    Dim sResponse As String
    Dim sLieferstelle As String = Nothing
    Dim sKommunikationspartner As String = Nothing
    Dim lAnforderId As Long


    sLieferstelle = XmlHelper.GetLieferstelle(xmldoc)
    sKommunikationspartner = XmlHelper.GetIDValue(xmldoc, "Kommunikationspartner")
    lAnforderId = XmlHelper.GetIDValueLong(xmldoc, "AnforderID")

    ' Kommunikationspartner ist optional. Wenn kein Partner gefunden wird, nichts tun.
    If sKommunikationspartner Is Nothing Or sKommunikationspartner = Nothing Then
      ' Or evaluates both sides, and comparing a string with Nothing is also true for an empty
      ' string, so an empty partner value takes this path too.
      Log.WarnFormat("ZENTENOR:Anforderung:Kein Partner gefunden (Lieferstelle:{0},AnforderID:{1})", sLieferstelle, lAnforderId)
      ' Return True da sonst die Datei nicht verarbeitet wird.
      Return True
    End If


    ' START is logged only after the partner check, so a message without a partner leaves only
    ' the warning in the log.
    LogWorkStep("START", DcLog.GetStatus(sStatus), "")

    ' Runs on the same xmldoc instance that is forwarded below, so it has to stay before
    ' GetPartnerResponse.
    XmlHelper.NotifyToQuery(xmldoc)

    sResponse = GetPartnerResponse(xmldoc)
    ' Nothing means the add-on call threw, because the base method swallows the exception; in
    ' that case no REQUEST step is logged.
    If sResponse Is Nothing Then
      sStatus = False
    Else

      ' Antwort auswerten: Sollen Daten abgeholt werden?
      If XmlHelper.GetResponseReturnValue(sResponse) = 1 Then

        sStatus = True
        LogWorkStep("REQUEST", DcLog.GetStatus(sStatus), "")

        ' Zeit der letzten Anforderung eintragen
        sStatus = Not (BRIRIRA.Anforderung(sLieferstelle, lAnforderId, sResponse, sKommunikationspartner) = -1)

        ' Only -1 from Anforderung counts as failure; any other return value is success.
        LogWorkStep("STEP", DcLog.GetStatus(sStatus), "")

      Else
        ' Any return value other than 1 counts as refused, and the partner's message goes into
        ' the REQUEST detail.
        sStatus = False
        LogWorkStep("REQUEST", DcLog.GetStatus(sStatus), XmlHelper.GetResponseReturnMessage(sResponse))
      End If
    End If


    LogWorkStep("END", DcLog.GetStatus(sStatus), "")
    Return sStatus
  End Function

  Public Overrides Sub Dispose()

  End Sub

End Class
