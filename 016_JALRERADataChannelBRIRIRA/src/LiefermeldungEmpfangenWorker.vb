' Marks a delivery report as sent: Lieferstelle and Paketnummer are read from the message IDs and
' passed to BRIRIRA.MarkLiefermeldungAsSent, whose Boolean is logged as STEP and returned.
Imports JALRERA.DataChannel.Common
Imports JALRERA.Common

Public Class LiefermeldungEmpfangenWorker
  Inherits ZENTENOR3BaseWorker


  Sub New(Bririra As BRIRIRA.AppDomain.ZENTENOR3AppDomainWrapper, zentenor3addon As ZENTENOR3AddOn)
    MyBase.New(Bririra, zentenor3addon)
  End Sub


  Public Overrides Function Work(ByVal xmldoc As System.Xml.XmlDocument) As Boolean
    Dim sStatus As Boolean = True ' Status

    Dim Lieferstelle As String
    Dim Paketnummer As String

    Try

      LogWorkStep("START", DcLog.GetStatus(sStatus))

      Lieferstelle = XmlHelper.GetIDValue(xmldoc, "Lieferstelle")
      Paketnummer = XmlHelper.GetIDValue(xmldoc, "Paketnummer")

      'Markierung der LfMeldung aufsetzen, dass diese erfolgreich gesendet wurde.
      sStatus = BRIRIRA.MarkLiefermeldungAsSent(Lieferstelle, Paketnummer)

      LogWorkStep("STEP", DcLog.GetStatus(sStatus))
    Catch ex As Exception
      ' An exception from reading the IDs or from the marking call skips the STEP entry and sets
      ' False, but the END log below is still reached.
      Log.Error(ex, LogHelpers.CurrentMethodInfo())
      sStatus = False
    End Try


    LogWorkStep("END", DcLog.GetStatus(sStatus))
    Return sStatus
  End Function

  Public Overrides Sub Dispose()

  End Sub
End Class
