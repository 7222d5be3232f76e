' Sends the incoming message to the partner add-on and succeeds only when the response's return
' value is exactly 1; no work steps are logged here.
Imports JALRERA.DataChannel.Common
Imports JALRERA.Common

Public Class UmbuchungEmpfangenWorker
  Inherits ZENTENOR3BaseWorker

  Sub New(Bririra As BRIRIRA.AppDomain.ZENTENOR3AppDomainWrapper, zentenor3addon As ZENTENOR3AddOn)
    MyBase.New(Bririra, zentenor3addon)
  End Sub

  Public Overrides Function Work(ByVal xmldoc As System.Xml.XmlDocument) As Boolean
    Dim sStatus As Boolean = True ' Status

    Try

      Dim sResult As String = GetPartnerResponse(xmldoc)
      ' Any other value, such as 0 or -1, yields False without logging the response message.
      If XmlHelper.GetResponseReturnValue(sResult) = 1 Then
        sStatus = True
      Else
        sStatus = False
      End If

    Catch ex As Exception
      Log.Error(ex, LogHelpers.CurrentMethodInfo())
      sStatus = False
    End Try


    Return sStatus
  End Function

  Public Overrides Sub Dispose()

  End Sub
End Class
