' Handles notifications for the MELLERA channel. Init must run first, because it stores the add-on
' that HandleMessage and InitHttpMsgMrgSender dereference, and it fetches and starts the shared
' HTTP message manager. HandleMessage passes the notification XML to the add-on's BRIRIRA domain.
' For a result of 1 it queues every non-empty response in the manager's outbox, looking the
' manager up again if it is still missing. Any outcome text collected in sInfo is finally appended
' to the extended protocol message, which is handed to the domain's Protocol method.
Imports System.IO
Imports System.Xml
Imports JALRERA.Common
Imports JALRERA.DataChannel.Common
Imports JALRERA.DataChannel.BRIRIRA.AppDomain

''' <summary>
''' Extension that runs a notification through the BRIRIRA domain and queues each returned response on
''' the shared HTTP message manager.
''' </summary>
Public Class MelleraExtensions
    Implements IA3Extension

    ''' <summary>
    ''' Set only by Init; until then HandleMessage and InitHttpMsgMrgSender would dereference
    ''' Nothing.
    ''' </summary>
    Private m_addon As ZENTENOR3AddOn
    Public ComDataItem As CommunicationDataItem

    ''' <summary>
    ''' Nothing when the host has no object under that name or the object does not implement
    ''' IHttpMessageMgr; HandleMessage retries the lookup before each response.
    ''' </summary>
    Public m_httpMsgMgr As IHttpMessageMgr

    Public Sub New(cdi As CommunicationDataItem)
        ComDataItem = cdi
    End Sub

    Public Sub Init(addon As ZENTENOR3AddOn) Implements IA3Extension.Init
        m_addon = addon
        InitHttpMsgMrgSender()
    End Sub

    Protected Sub InitHttpMsgMrgSender()
        ' Serializes the lookup and start among callers on this instance, so Init and a retry from
        ' HandleMessage cannot both call StartMgr.
        SyncLock Me
            m_httpMsgMgr = TryCast(m_addon.Host.GetObject("rhenusmsgmanager"), IHttpMessageMgr)

            If m_httpMsgMgr IsNot Nothing Then
                ' The manager is a shared host object. It is started only if it is not already
                ' running, using the "MELLERA" folder under the application base.
                If Not m_httpMsgMgr.IsRunning Then
                    Dim serviceDir As String = Path.Combine(System.AppDomain.CurrentDomain.SetupInformation.ApplicationBase, "MELLERA")
                    m_httpMsgMgr.StartMgr(serviceDir, Address(), 60, SqConst.DEFAULT_MAX_HTTPMSGS)
                End If
            End If
        End SyncLock
    End Sub

    Public Function Address() As String
        Return ComDataItem.MelleraURL
    End Function

    Public Sub HandleMessage(xmldoc As XmlDocument) Implements IA3Extension.HandleMessage
        Try
            'Methoden für Mellera-Domain
            Dim a3 As ZENTENOR3AppDomainWrapper = m_addon.BRIRIRA
            Dim xmlNotify As String = xmldoc.InnerXml

            Dim retResponses As String() = Nothing
            Dim retReturnValNotify As Integer
            Dim LogText As String = ""
            Dim xmlExtendedMsg As String = ""
            Dim sInfo As String = ""
            Dim bSetInErrorState As Boolean = False

            Dim SENDER As String = "MELLERA"

            ' A return of -1 means processing failed, 0 means ignored and 1 means responses are
            ' available; any other value runs none of the cases below, and xmlExtendedMsg is
            ' handled after the Select whatever the result.
            Dim RetValue As Integer = a3.Execute(3, SENDER, xmlNotify, retResponses, retReturnValNotify, LogText, xmlExtendedMsg)
            Select Case RetValue
                Case -1
                    'Fehler
                    sInfo = String.Format("Fehler beim Verarbeiten eines MELLERA Notifys:" & vbCrLf & "{0}" & vbCrLf & "Notify: {1}" & vbCrLf & "-----", LogText, xmlNotify)
                    Log.Info(sInfo)
                Case 0
                    Console.WriteLine("Ignored")
                Case 1
                    'erstelle empfangene Responses
                    For Each Response As String In retResponses
                        If Response <> "" Then
                            Log.InfoFormat("Sende Nachricht an MELLERA:{0}:" & vbCrLf & "{1}" & vbCrLf & "-----", Address(), Response)

                            'Nachricht direkt an Lieferscheindialog senden

                            Dim sMsgId As String = ""
                            If m_httpMsgMgr Is Nothing Then
                                ' Versuche den HttpMessageMgr neu zu versorgen, falls noch nicht geschehen oder zwischenzeitlich aufgehoben
                                InitHttpMsgMrgSender()
                            End If
                            If m_httpMsgMgr IsNot Nothing Then
                                ' sInfo is overwritten for each response, so with several
                                ' responses only the last outcome reaches the protocol below.
                                If m_httpMsgMgr.AddToOutbox(Response, sMsgId) Then
                                    sInfo = String.Format("Message zum Versenden erzeugt: ({0}, {1})", sMsgId, Address())
                                    Log.Info(sInfo)
                                Else
                                    sInfo = String.Format("Fehler beim Erzeugen der Nachricht! ({0})", sMsgId)
                                    Log.Error(sInfo)
                                End If
                            Else
                                Log.Fatal("Mellera-HttpMessageSender nicht vorhanden!", "", "")
                            End If
                        End If
                    Next
            End Select

            If xmlExtendedMsg <> "" Then
                Dim xmlDocExtended As New XmlDocument()
                xmlDocExtended.LoadXml(xmlExtendedMsg)

                ' sInfo is non-empty only after a -1 result or after at least one response was
                ' handled, so a protocol entry is added only in those cases.
                If sInfo <> "" Then
                    Dim xmlNodeProtocolHead As XmlNode = xmlDocExtended.SelectSingleNode("/Protokoll/Kopf")

                    If xmlNodeProtocolHead IsNot Nothing Then
                        Dim xmlNewPosition As XmlElement = xmlDocExtended.CreateElement("Position")
                        Dim xmlAction As XmlElement = xmlDocExtended.CreateElement("Action")
                        Dim xmlText As XmlElement = xmlDocExtended.CreateElement("Text")
                        xmlAction.InnerText = "Information"
                        xmlText.InnerText = sInfo

                        xmlNewPosition.AppendChild(xmlAction)
                        xmlNewPosition.AppendChild(xmlText)
                        xmlNodeProtocolHead.AppendChild(xmlNewPosition)
                    End If

                    If bSetInErrorState Then
                        Dim xmlNodeStatus As XmlNode = xmlDocExtended.SelectSingleNode("/Protokoll/Kopf/Schnittstellenprofil/Status")

                        If xmlNodeStatus IsNot Nothing Then
                            xmlNodeStatus.InnerText = "0"
                        End If
                    End If
                End If

                ' The protocol is sent whenever an extended message came back, even if no
                ' Information position was added.
                a3.Protocol(3, SENDER, xmlDocExtended.InnerXml)
            End If
        Catch ex As Exception
            Log.[Error](ex, LogHelpers.CurrentMethodInfo(1), "")
        End Try
    End Sub
End Class
