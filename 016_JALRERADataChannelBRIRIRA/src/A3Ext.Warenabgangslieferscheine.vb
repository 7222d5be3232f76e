' Fetches Warenabgangslieferscheine from the partner system for one delivery point, stores each
' note through the BRIRIRA wrapper, and then reports the stored notes back. Work first checks that
' the partner is assigned type 60. It then sends a request built from an XML literal and
' String.Format, parses the Response, and wraps the per-note Put calls between
' BeginWarenAbgangsLieferscheine and EndWarenabgangslieferschein. Only after End returns True does
' it send a WarenabgangslieferscheineEmpfangen request listing the VerbrauchIDs collected while
' storing.
Imports System.Xml.Linq
Imports JALRERA.Common
Imports JALRERA.DataChannel.BRIRIRA.AppDomain
Imports JALRERA.DataChannel.Common

Public Class WarenabgangslieferscheineWorker
    Inherits ZENTENOR3BaseWorker

    Public Sub New(Bririra As ZENTENOR3AppDomainWrapper, zentenor3addon As ZENTENOR3AddOn)
        MyBase.New(Bririra, zentenor3addon)
    End Sub

    Public Overrides Function Work(ByVal xmldoc As Xml.XmlDocument) As Boolean
        Try
            Dim Success = True

            Dim partnerresponse As String
            Dim OrderInfoVerbrauchID As New Xml.XmlDocument
            Dim lieferstelle As String = XmlHelper.GetLieferstelle(xmldoc)
            Dim Kommunikationspartner As String = XmlHelper.GetIDValue(xmldoc, "Kommunikationspartner")

            ' A partner without type 60 is not treated as an error. A distinct warning is logged
            ' and True is returned, so nothing is fetched or stored.
            If Not Me.BRIRIRA.KommPartnerHasType(Kommunikationspartner, 60) Then
                Log.WarnDistinct(String.Format("Beim Kommunikationspartner '{0}' ist Typ '0060-Warenabgangslieferscheine' nicht zugeordnet!", Kommunikationspartner))
                Return True
            End If

            'Kreiere OrderInfoRequest um VerbrauchId[s] der Successful STO-Orders zu ermitteln
            Dim sXML As String

            ' Without a partner the request filters by Lieferstelle only. With one, a second ID
            ' names the partner. Both values are escaped before being formatted into the template.
            If Kommunikationspartner Is Nothing Then

                Dim oXDoc As New XDocument(New XDeclaration("1.0", "utf-8", Nothing))
                oXDoc.Add(<Request>
                              <User>
                                  <login>DCUSER</login>
                                  <password>YOUR_PASSWORD</password>
                              </User>
                              <Type>Warenabgangslieferscheine</Type>
                              <Notify>False</Notify>
                              <ID>
                                  <Key>Lieferstelle</Key>
                                  <Value>{0}</Value>
                              </ID>
                          </Request>
                    )


                sXML = oXDoc.ToString()
                partnerresponse = Me.GetPartnerResponse(String.Format(sXML, System.Security.SecurityElement.Escape(lieferstelle)))
            Else
                Dim oXDoc As New XDocument(New XDeclaration("1.0", "utf-8", Nothing))
                oXDoc.Add(<Request>
                              <User>
                                  <login>DCUSER</login>
                                  <password>YOUR_PASSWORD</password>
                              </User>
                              <Type>Warenabgangslieferscheine</Type>
                              <Notify>False</Notify>
                              <ID>
                                  <Key>Lieferstelle</Key>
                                  <Value>{0}</Value>
                              </ID>
                              <ID>
                                  <Key>Kommunikationspartner</Key>
                                  <Value>{1}</Value>
                              </ID>
                          </Request>
                    )

                sXML = oXDoc.ToString()
                partnerresponse = Me.GetPartnerResponse(String.Format(sXML, System.Security.SecurityElement.Escape(lieferstelle), System.Security.SecurityElement.Escape(Kommunikationspartner)))
            End If

            ' LoadXml throws if the response is not well-formed XML, and the catch below turns
            ' that into False.
            OrderInfoVerbrauchID.LoadXml(partnerresponse)

            Dim lstWarenabgangID = New List(Of String)

            'Beginne die Übergabe der Warenabgangslieferscheine zu Bririra
            If Me.BRIRIRA.BeginWarenAbgangsLieferscheine(Kommunikationspartner) Then
                Dim verbrauchID As Integer = 0
                Dim hdfSTOOrderNodes As Xml.XmlNodeList
                ' Each Response/Data/Warenabgangslieferschein element is passed whole, as
                ' OuterXml, to PutWarenabgangslieferschein. An empty node list still reaches End
                ' and an acknowledgement without VerbrauchIDs.
                hdfSTOOrderNodes = OrderInfoVerbrauchID.SelectNodes("/Response/Data/Warenabgangslieferschein")
                For Each xOrder As Xml.XmlNode In hdfSTOOrderNodes
                    Dim sOrderNumber As String = xOrder.Item("VerbrauchID").InnerText
                    Dim oXML As String = xOrder.OuterXml

                    ' Reset to -1 so a VerbrauchID left from the previous note is never counted;
                    ' only a positive VerbrauchID after a successful store is collected.
                    verbrauchID = -1
                    ' AndAlso checks the ID only after a successful Put. Notes that fail are
                    ' skipped without logging, and the loop continues.
                    If (Me.BRIRIRA.PutWarenabgangslieferschein(lieferstelle, oXML, verbrauchID) AndAlso verbrauchID > 0) Then
                        lstWarenabgangID.Add(CStr(verbrauchID))
                    End If
                Next

                'Beende die Übergabe der Warenabgangslieferscheine zu Bririra
                If (Me.BRIRIRA.EndWarenabgangslieferschein()) Then

                    'Send Response to Partnersystem -Setze die gefunden Lieferscheine als erfolgreich markiert
                    Dim oXDoc As New XDocument(New XDeclaration("1.0", "utf-8", Nothing))
                    oXDoc.Add(<Request>
                                  <User>
                                      <login>DCUSER</login>
                                      <password>YOUR_PASSWORD</password>
                                  </User>
                                  <Type>WarenabgangslieferscheineEmpfangen</Type>
                                  <Notify>True</Notify>
                                  <%= vbLf & "                            {0}" & vbLf & "                          " %>
                              </Request>
                        )

                    Dim sXMLstr As String = oXDoc.ToString()
                    Dim sMyID = "<ID><Key>VerbrauchID</Key><Value>{0}</Value></ID>"

                    Dim sb As New Text.StringBuilder
                    Dim sIDBlok As String
                    ' VerbrauchIDs are integers and the partner value is escaped, so the spliced IDs
                    ' stay well-formed. The partner's VerbrauchIDs of the stored notes are sent back.
                    For Each soNumber As String In lstWarenabgangID
                        ' For example, stored IDs 17 and 42 with partner P1 give two VerbrauchID
                        ' ID elements followed by one Kommunikationspartner ID, all placed at {0}.
                        sb.AppendFormat(sMyID, soNumber)
                    Next
                    If Kommunikationspartner IsNot Nothing Then
                        sb.AppendFormat("<ID><Key>Kommunikationspartner</Key><Value>{0}</Value></ID>", System.Security.SecurityElement.Escape(Kommunikationspartner))
                    End If

                    ' Only sXMLstr is parsed as a format string, so braces inside the built ID
                    ' block are inserted unchanged.
                    sIDBlok = String.Format(sXMLstr, sb.ToString)
                    ' The acknowledgement's response is not inspected. Success is True whenever
                    ' End returned True.
                    partnerresponse = Me.GetPartnerResponse(sIDBlok)
                    Success = True
                End If
            End If

            ' Success starts True and is never set to False. A False from Begin or End therefore
            ' still returns True, and the acknowledgement is skipped.
            Return Success

        Catch ex As Exception
            Log.Error(ex, LogHelpers.CurrentMethodInfo(1), "")
        End Try
        Return False

    End Function

    Public Overrides Sub Dispose()

    End Sub
End Class
