' Marks a goods receipt as checked by passing the communication partner and the complete incoming
' XML (OuterXml) to BRIRIRA.MarkWareneingangChecked; its Boolean is logged as STEP and returned.
Imports JALRERA.DataChannel.Common
Imports JALRERA.Common

Public Class WareneingangCheckedWorker
  Inherits ZENTENOR3BaseWorker


  Sub New(Bririra As BRIRIRA.AppDomain.ZENTENOR3AppDomainWrapper, zentenor3addon As ZENTENOR3AddOn)
    MyBase.New(Bririra, zentenor3addon)
  End Sub


  Public Overrides Function Work(ByVal xmldoc As System.Xml.XmlDocument) As Boolean
    Dim sStatus As Boolean = True ' Status

    Dim Lieferstelle As String
    Dim Paketnummer As String
    Dim sBelegnummer As String
    Dim sVerbuchen As String
    Dim sKommPartner As String

    Try

      LogWorkStep("START", DcLog.GetStatus(sStatus))

      ' The marking call receives the partner plus the whole document rather than these separate
      ' values, so the document still carries delivery point, package, receipt number and the
      ' booking flag.
      Lieferstelle = XmlHelper.GetIDValue(xmldoc, "Lieferstelle")
      Paketnummer = XmlHelper.GetIDValue(xmldoc, "Paketnummer")
      sBelegnummer = XmlHelper.GetIDValue(xmldoc, "WareneingangBelegnummer")
      sVerbuchen = XmlHelper.GetIDValue(xmldoc, "verbuchen")
      sKommPartner = XmlHelper.GetIDValue(xmldoc, "Kommunikationspartner")

      sStatus = BRIRIRA.MarkWareneingangChecked(sKommPartner, xmldoc.OuterXml)

      LogWorkStep("STEP", DcLog.GetStatus(sStatus))
    Catch ex As Exception
      ' An exception skips the STEP log and sets False, but the END entry is still written.
      Log.Error(ex, LogHelpers.CurrentMethodInfo())
      sStatus = False
    End Try


    LogWorkStep("END", DcLog.GetStatus(sStatus))
    Return sStatus
  End Function

  Public Overrides Sub Dispose()

  End Sub
End Class
