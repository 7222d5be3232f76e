' Requests data of Type Kostenstelleninventur from the partner system for one delivery point and
' passes a successful answer to the BRIRIRA wrapper. Work reads the delivery point and document
' IDs from the incoming message. It builds an XML request from a literal template whose {n}
' placeholders are filled with String.Format, and sends it through GetPartnerResponse. The
' partner's return value decides whether the answer is stored, and the stages are logged as START,
' REQUEST and END.
Imports System.Xml.Linq
Imports JALRERA.Common
Imports JALRERA.DataChannel.BRIRIRA.AppDomain
Imports JALRERA.DataChannel.Common

Public Class KostenstellenInventurUnterzeichnetWorker
    Inherits ZENTENOR3BaseWorker


    Public Sub New(Bririra As ZENTENOR3AppDomainWrapper, zentenor3addon As ZENTENOR3AddOn)
        MyBase.New(Bririra, zentenor3addon)
    End Sub

    Public Overrides Function Work(xmldoc As Xml.XmlDocument) As Boolean


        Try

            Dim Success As Boolean = True
            Me.LogWorkStep("START", DcLog.GetStatus(Success), "")

            Dim partnerresponse As String
            ' These values are read from the incoming message. The code treats Nothing as an
            ' absent ID, and that choice selects the request shape below.
            Dim lieferstelle As String = XmlHelper.GetLieferstelle(xmldoc)
            Dim BelegNummer As String = XmlHelper.GetIDValue(xmldoc, "BelegNummer")
            Dim KommunikationspartnerDok As String = XmlHelper.GetIDValue(xmldoc, "Kommunikationspartner")
            Dim BelegNummerExtern As String = XmlHelper.GetIDValue(xmldoc, "BelegNummer_extern")

            Dim OrderInfo As New Xml.XmlDocument
            ' Without a Kommunikationspartner the request carries two IDs, Lieferstelle and the
            ' document number. With one, a third ID names the partner.
            If KommunikationspartnerDok Is Nothing Then
                Dim oXDoc As New XDocument(New XDeclaration("1.0", "utf-8", Nothing))
                oXDoc.Add(<Request>
                    <User>
                        <login>DCUSER</login>
                        <password>YOUR_PASSWORD</password>
                    </User>
                    <Type>Kostenstelleninventur</Type>
                    <Notify>FALSE</Notify>
                    <ID>
                        <Key>Lieferstelle</Key>
                        <Value>{0}</Value>
                    </ID>
                    <ID>
                        <Key>{1}</Key>
                        <Value>{2}</Value>
                    </ID>
                </Request>
                          )
                ' ToString yields the template as text with the {n} placeholders still literal, so
                ' String.Format can fill them. The template must contain no other braces, or
                ' String.Format throws a FormatException.
                Dim sXML As String = oXDoc.ToString()

                ' The external document number takes precedence. If BelegNummer_extern is present,
                ' it is sent under that key and BelegNummer is ignored. Values are escaped with
                ' SecurityElement.Escape so that &, < and quotes cannot break the XML that LoadXml
                ' parses. The key is a fixed literal.
                If Not IsNothing(BelegNummerExtern) Then
                    OrderInfo.LoadXml(String.Format(sXML, System.Security.SecurityElement.Escape(lieferstelle), "BelegNummer_extern", System.Security.SecurityElement.Escape(BelegNummerExtern)))
                Else
                    OrderInfo.LoadXml(String.Format(sXML, System.Security.SecurityElement.Escape(lieferstelle), "BelegNummer", System.Security.SecurityElement.Escape(BelegNummer)))
                End If
            Else
                'Send Request with KommunikationspartnerDok
                Dim oXDoc As New XDocument(New XDeclaration("1.0", "utf-8", Nothing))
                oXDoc.Add(<Request>
                              <User>
                                  <login>DCUSER</login>
                                  <password>YOUR_PASSWORD</password>
                              </User>
                              <Type>Kostenstelleninventur</Type>
                              <Notify>FALSE</Notify>
                              <ID>
                                  <Key>Lieferstelle</Key>
                                  <Value>{0}</Value>
                              </ID>
                              <ID>
                                  <Key>{1}</Key>
                                  <Value>{2}</Value>
                              </ID>
                              <ID>
                                  <Key>Kommunikationspartner</Key>
                                  <Value>{3}</Value>
                              </ID>
                          </Request>
                )

                Dim sXML As String = oXDoc.ToString()

                ' The precedence matches the branch above, with the escaped partner value filling
                ' {3}.
                If Not IsNothing(BelegNummerExtern) Then
                    OrderInfo.LoadXml(String.Format(sXML, System.Security.SecurityElement.Escape(lieferstelle), "BelegNummer_extern", System.Security.SecurityElement.Escape(BelegNummerExtern), System.Security.SecurityElement.Escape(KommunikationspartnerDok)))
                Else
                    OrderInfo.LoadXml(String.Format(sXML, System.Security.SecurityElement.Escape(lieferstelle), "BelegNummer", System.Security.SecurityElement.Escape(BelegNummer), System.Security.SecurityElement.Escape(KommunikationspartnerDok)))
                End If

            End If

            partnerresponse = Me.GetPartnerResponse(OrderInfo)

            ' Only a return value of exactly 1 counts as acceptance. Any other value logs the
            ' partner's return message and skips storing.
            If XmlHelper.GetResponseReturnValue(partnerresponse) = 1 Then
                Success = True
                Me.LogWorkStep("REQUEST", Common.DcLog.GetStatus(Success), "")
                ' The overall result then comes from storing, since PutKostenstellenInventur must
                ' also return 1. The partner value is passed even when it is Nothing.
                Success = (Me.BRIRIRA.PutKostenstellenInventur(KommunikationspartnerDok, lieferstelle, partnerresponse) = 1)
            Else
                Success = False
                Me.LogWorkStep("REQUEST", DcLog.GetStatus(Success), XmlHelper.GetResponseReturnMessage(partnerresponse))
            End If
            Me.LogWorkStep("END", DcLog.GetStatus(Success), "")

            Return Success

        Catch ex As Exception
            ' On any exception the error is logged, END is not logged, and the function falls
            ' through to return False.
            Log.Error(ex, LogHelpers.CurrentMethodInfo(1), "")
        End Try
        Return False

    End Function

    Public Overrides Sub Dispose()

    End Sub


End Class
