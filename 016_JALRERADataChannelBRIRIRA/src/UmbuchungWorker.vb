' Registers a rebooking with the partner add-on and, on return value 1, passes that result to
' BRIRIRA.PutUmbuchung together with a second request carrying the partner's login data. The
' partner must have type 61, or the message is skipped as handled. Both requests are XML literals
' turned into String.Format templates whose values are escaped before insertion. A failed put only
' logs a warning, so the result is False only after an exception.
Imports JALRERA.DataChannel.Common
Imports JALRERA.Common

Public Class UmbuchungWorker
  Inherits ZENTENOR3BaseWorker


  Sub New(ByVal bririra As BRIRIRA.AppDomain.ZENTENOR3AppDomainWrapper, zentenor3Addon As ZENTENOR3AddOn)
    MyBase.New(bririra, zentenor3Addon)
  End Sub

  Public Overrides Function Work(ByVal xmldoc As System.Xml.XmlDocument) As Boolean
    Dim sStatus As Boolean = True ' Status

    Try

      Dim sXmlResult As String

      Dim sLf As String = XmlHelper.GetLieferstelle(xmldoc)
      Dim sKommunikationspartner As String = XmlHelper.GetIDValue(xmldoc, "Kommunikationspartner")
      ' Returning True marks the message as handled although nothing is sent to the add-on.
      If (Not BRIRIRA.KommPartnerHasType(sKommunikationspartner, 61)) Then
        Log.WarnDistinct(String.Format("Beim Kommunikationspartner '{0}' ist Typ '0061-Stationsumbuchungen' nicht zugeordnet!", sKommunikationspartner))
        Return True
      End If

      ' The rebooking number comes from the ID with key Umbuchung and is sent under the same key
      ' in both requests.
      Dim sUmbuchungsNummer As String = XmlHelper.GetIDValue(xmldoc, "Umbuchung")

      '' Umbuchung anmelden
      Dim sXmlRequest As String
      ' Without a partner the request carries only delivery point and rebooking number, so {0} and
      ' {1} are its only placeholders; with a partner a third ID fills {2}.
      If (sKommunikationspartner Is Nothing) Then
        ' The placeholders are plain text until String.Format fills them after ToString, so
        ' the values are escaped there.
        Dim doc As XDocument = <?xml version="1.0" encoding="utf-8"?>
                                 <Request>
                                   <User>
                                     <login>*</login>
                                     <password>*</password>
                                   </User>
                                   <Type>Umbuchung</Type>
                                   <Notify>False</Notify>
                                   <ID>
                                     <Key>Lieferstelle</Key>
                                     <Value>{0}</Value>
                                   </ID>
                                   <ID>
                                     <Key>Umbuchung</Key>
                                     <Value>{1}</Value>
                                   </ID>
                                 </Request>
        sXmlRequest = doc.ToString()
        ' SecurityElement.Escape turns characters such as & and < into entities, so a delivery
        ' point "A&B" is inserted as "A&amp;B" and the text stays well-formed XML; the string
        ' overload of GetPartnerResponse parses it again before sending.
        sXmlResult = GetPartnerResponse(String.Format(sXmlRequest, System.Security.SecurityElement.Escape(sLf), System.Security.SecurityElement.Escape(sUmbuchungsNummer)))

      Else
        Dim doc As XDocument = <?xml version="1.0" encoding="utf-8"?>
                                 <Request>
                                   <User>
                                     <login>*</login>
                                     <password>*</password>
                                   </User>
                                   <Type>Umbuchung</Type>
                                   <Notify>False</Notify>
                                   <ID>
                                     <Key>Lieferstelle</Key>
                                     <Value>{0}</Value>
                                   </ID>
                                   <ID>
                                     <Key>Umbuchung</Key>
                                     <Value>{1}</Value>
                                   </ID>
                                   <ID>
                                     <Key>Kommunikationspartner</Key>
                                     <Value>{2}</Value>
                                   </ID>
                                 </Request>
        sXmlRequest = doc.ToString()
        sXmlResult = GetPartnerResponse(String.Format(sXmlRequest, System.Security.SecurityElement.Escape(sLf), System.Security.SecurityElement.Escape(sUmbuchungsNummer), System.Security.SecurityElement.Escape(sKommunikationspartner)))

      End If

      ' Any other value skips the put step entirely, yet the method still returns True below.
      If XmlHelper.GetResponseReturnValue(sXmlResult) = 1 Then

        ' Second template with Notify True and type UmbuchungEmpfangen: {0} and {1} take the
        ' partner's login and password, {2} to {4} delivery point, rebooking number and partner.
        Dim docPut As XDocument = <?xml version="1.0" encoding="utf-8"?>
                                    <Request>
                                      <User>
                                        <login>{0}</login>
                                        <password>{1}</password>
                                      </User>
                                      <Type>UmbuchungEmpfangen</Type>
                                      <Notify>True</Notify>
                                      <ID>
                                        <Key>Lieferstelle</Key>
                                        <Value>{2}</Value>
                                      </ID>
                                      <ID>
                                        <Key>Umbuchung</Key>
                                        <Value>{3}</Value>
                                      </ID>
                                      <ID>
                                        <Key>Kommunikationspartner</Key>
                                        <Value>{4}</Value>
                                      </ID>
                                    </Request>
        Dim sRequest As String = docPut.ToString()

        Dim kp As CommunicationDataItem = Zentenor3Addon.GetPartnerForKommunikationsPartner(sKommunikationspartner)
        ' Without partner data for this name no ticket is built and PutUmbuchung is not called.
        If Not kp Is Nothing Then
          Dim sTicket As String = String.Format(sRequest, System.Security.SecurityElement.Escape(kp.login), System.Security.SecurityElement.Escape(kp.password), System.Security.SecurityElement.Escape(sLf), System.Security.SecurityElement.Escape(sUmbuchungsNummer), System.Security.SecurityElement.Escape(sKommunikationspartner))

          ' The first response is passed on unchanged, paired with the filled-in ticket.
          Dim sPutResult As String = BRIRIRA.PutUmbuchung(sLf, sXmlResult, sTicket)

          ' A put answer other than 1 is only logged and does not change the status.
          If XmlHelper.GetResponseReturnValue(sPutResult) <> 1 Then
            Log.Warn(XmlHelper.GetResponseReturnMessage(sPutResult), "", "")
          End If
        End If
      End If

      ' Reached on every path without an exception, including the skipped put cases.
      sStatus = True

    Catch ex As Exception
      Log.Error(ex, LogHelpers.CurrentMethodInfo())
      sStatus = False
    End Try

    Return sStatus
  End Function


  Public Overrides Sub Dispose()

  End Sub
End Class
