' Forwards a request to the MUSE partner named in its Kommunikationspartner ID. If the partner
' answers with return value 1, Work stamps the original request type on that answer and sends it
' back through the same partner call. Work returns True only when both ExecuteMuse calls return 1
' and the answer's return value is 1. Any exception is logged and yields False.
Imports JALRERA.Common
Imports JALRERA.DataChannel.BRIRIRA.AppDomain
Imports System.Xml
Imports JALRERA.DataChannel.Common

Public Class MUSEWorker
    Inherits ZENTENOR3BaseWorker

    Public Sub New(Bririra As ZENTENOR3AppDomainWrapper, zentenor3addon As ZENTENOR3AddOn)
        MyBase.New(Bririra, zentenor3addon)
    End Sub

    Public Overrides Function Work(xmldoc As XmlDocument) As Boolean
        Dim bRetValue As Boolean = False

        Try
            Dim retExecute As String = ""
            Dim sMuse As String = ""
            Dim xmlDocPartner As XmlDocument = New XmlDocument()
            Dim xmlDocMuse As XmlDocument = New XmlDocument()

            ' get real service provider for respective muse partner
            Dim komPartner As String = XmlHelper.GetIDValue(xmldoc, "Kommunikationspartner")
            Dim requestType As String = XmlHelper.GetValue(xmldoc, "/Request/Type", "")

            ' ExecuteMuse returning 1 means the call succeeded, and the partner's XML answer is
            ' then read from retExecute.
            If Me.BRIRIRA.ExecuteMuse(komPartner, xmldoc.InnerXml, retExecute) = 1 Then
                xmlDocPartner.LoadXml(retExecute)

                sMuse = GetPartnerResponse(xmlDocPartner)
                Dim returnWert As Long = XmlHelper.GetResponseReturnValue(sMuse)

                If returnWert = 1 Then
                    xmlDocMuse.LoadXml(sMuse)
                    XmlHelper.SetValue(xmlDocMuse, "/Response", "Type", requestType)

                    If Me.BRIRIRA.ExecuteMuse(komPartner, xmlDocMuse.InnerXml, retExecute) = 1 Then
                        bRetValue = True
                    End If
                End If
            End If
        Catch ex As Exception
            Log.Error(ex, LogHelpers.CurrentMethodInfo(1), "")
        End Try

        Return bRetValue
    End Function

    Public Overrides Sub Dispose()
    End Sub

End Class
