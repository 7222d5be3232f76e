' Records that budget data were sent. It reads the delivery point, communication partner and
' package number from the message and hands them to BRIRIRA.MarkBudgetdatenGesendet, whose Boolean
' becomes the result; no add-on request is made.
Imports JALRERA.DataChannel.Common
Imports JALRERA.Common

Public Class BudgedatenEmpfangenWorker
  Inherits ZENTENOR3BaseWorker

  Sub New(ByVal bririra As BRIRIRA.AppDomain.ZENTENOR3AppDomainWrapper, zentenor3Addon As ZENTENOR3AddOn)
    MyBase.New(bririra, zentenor3Addon)
  End Sub


  Public Overrides Function Work(ByVal xmldoc As System.Xml.XmlDocument) As Boolean
    Dim sStatus As Boolean = True

    LogWorkStep("START", DcLog.GetStatus(sStatus))

    ' Any exception while reading the IDs or marking sets the result to False, and the END step is
    ' still logged afterwards.
    Try

      Dim sLf As String = XmlHelper.GetLieferstelle(xmldoc)

      Dim sKommPartner = XmlHelper.GetIDValue(xmldoc, "Kommunikationspartner")
      Dim sPaketnummer As String = XmlHelper.GetIDValue(xmldoc, "Paketnummer")

      'Markierung aufsetzen, dass eine Anforderung gesendet wurde
      sStatus = BRIRIRA.MarkBudgetdatenGesendet(sKommPartner, sLf, sPaketnummer)


    Catch ex As Exception
      Log.Error(ex, LogHelpers.CurrentMethodInfo())
      sStatus = False
    End Try

    LogWorkStep("END", DcLog.GetStatus(sStatus))

    Return sStatus
  End Function

  Public Overrides Sub Dispose()

  End Sub
End Class
