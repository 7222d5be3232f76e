' Represents one queued message that the data channel processes in three phases. BeforeWork checks
' the database connection and the queue row, DoWork routes the XML either to a MUSE partner or to
' the add-on's notify handling, and AfterWork archives or deletes the queue row. DoWork passes its
' outcome to AfterWork through m_bWorkCompleted, m_archiveMsg and m_archiveMsgTxt, so the phases
' must run in that order on the same instance. When queue status fields are supported, the row's
' status is set along the way: 1 while running, 2 on success, -1 on failure and -2 for rejected or
' archived messages.
Imports System.Xml
Imports JALRERA.Common
Imports JALRERA.DataChannel.Common
Imports JALRERA.Service.Core

Public Class SqZentenorMessage
    Inherits SqMessage

    Protected m_host As ISqDataChannelHost
    ''' <summary>
    ''' AfterWork touches the queue row only when this is True; failed messages keep their row and
    ''' status.
    ''' </summary>
    Private m_bWorkCompleted As Boolean = False
    Private m_archiveMsg As Boolean = False
    Private m_archiveMsgTxt As String
    ''' <summary>
    ''' When False, no status is written, BeforeWork skips the row lookup and AfterWork always
    ''' deletes the row.
    ''' </summary>
    Private m_bMqStatusFieldsSupported As Boolean = True

    Public Sub New(host As ISqDataChannelHost, mqid As Long, sType As String, xmlDoc As XmlDocument, _
                   Optional bMqStatusFieldsSupported As Boolean = True)
        MyBase.New(mqid, sType, xmlDoc, 0)

        m_host = host
        m_bMqStatusFieldsSupported = bMqStatusFieldsSupported
    End Sub

    Public Overrides Function BeforeWork(addon As ISQDataChannelAddOn) As Boolean
        Dim bririra As ZENTENOR3AddOn = TryCast(addon, ZENTENOR3AddOn)

        'ermittelte Execution Zeit aus 3AMQ lesen
        Dim MsgType As String = ""
        Dim Ausloeser As String = ""
        Dim BEGINN As DateTime
        Dim MSGDAT As DateTime
        Dim QUELLE As String = ""
        Dim ERR_FLAG As Long
        Dim LOGFILE As String = ""
        Dim LOGKEY As String = ""
        Dim ENDE As DateTime
        Dim LOCK_FLAG As Long = 0

        If Not bririra.DBConnected Then
            Return False
        End If

        If m_bMqStatusFieldsSupported Then
            If Not bririra.BRIRIRA.GetAmqRowById(Id, MsgType, MSGDAT, Ausloeser, BEGINN, QUELLE, LOGFILE, ERR_FLAG, LOGKEY, ENDE, LOCK_FLAG) Then
                Log.WarnFormat("Missing ZENTENOR Message in s8600amq:{0}?", Id)
                Return False
            End If

            ' Status 1 marks the row as being worked on until DoWork sets a final status.
            bririra.BRIRIRA.UpdateStatus(Id, 1, "")
        End If

        Return True
    End Function

    Public Overrides Function DoWork(addon As ISQDataChannelAddOn) As Boolean
        Dim bririra As ZENTENOR3AddOn = TryCast(addon, ZENTENOR3AddOn)
        Dim bOk As Boolean = True

        ' Filtered request types skip all processing but count as success, so AfterWork still
        ' archives or deletes their row.
        If Not bririra.IsMessageFiltered(RequestType) Then
            ' The queue id is written into the document before it is passed to partner or notify
            ' handling.
            XmlHelper.SetMsgId(Doc, Id)

            If bririra.IsPartnerNotify(RequestType) Then
                If bririra.HasMusePartner Then
                    Dim sMsg As String = ""
                    If IsMessageKMPinConfig(Doc, bririra, sMsg) Then
                        Dim stemp As String = bririra.GetPartnerResponse(Doc)

                        ' An empty partner answer fails the message and sets status -2. When
                        ' status fields are unsupported, bOk stays True, so AfterWork deletes the
                        ' row.
                        If stemp = "" Then
                            If m_bMqStatusFieldsSupported Then
                                bririra.BRIRIRA.UpdateStatus(Id, -2, "")
                                bOk = False
                            End If
                        ElseIf stemp = "7" Then
                            m_archiveMsg = True
                            m_archiveMsgTxt = String.Format("MsgId {0}: Nachricht ist für den Partnertyp nicht erlaubt.", Id)
                            If m_bMqStatusFieldsSupported Then
                                ' Left caps the status text at 100 characters.
                                bririra.BRIRIRA.UpdateStatus(Id, -2, Left(m_archiveMsgTxt, 100)) 'archiviert durch negatives Status-Flag
                            End If
                            bOk = True
                        Else
                            Try
                                Dim xmldocResp As XmlDocument = New XmlDocument()
                                xmldocResp.LoadXml(stemp)

                                Dim RetValue As Long = XmlHelper.GetResponseReturnValue(xmldocResp)
                                bOk = RetValue = 1

                                ' Return values -1, -3 and -4 set status -2. Any other value
                                ' except 1 fails the message without changing its status, leaving
                                ' status 1 from BeforeWork.
                                If RetValue = -1 _
                                    OrElse RetValue = -4 _
                                    OrElse RetValue = -3 Then
                                    If m_bMqStatusFieldsSupported Then
                                        bririra.BRIRIRA.UpdateStatus(Id, -2, "")
                                    End If
                                End If

                                bOk = (RetValue = 1)
                            Catch ex As Exception
                                Log.Error(ex, LogHelpers.CurrentMethodInfo(1), "")

                                If m_bMqStatusFieldsSupported Then
                                    ' An answer that cannot be parsed or evaluated sets status -1.
                                    bririra.BRIRIRA.UpdateStatus(Id, -1, "")
                                End If

                                bOk = False
                            End Try
                        End If
                    Else
                        ' A partner missing from the configuration archives the message with bOk
                        ' still True, so AfterWork moves the row to the archive; sMsg holds the
                        ' reason.
                        m_archiveMsg = True

                        If m_bMqStatusFieldsSupported Then
                            bririra.BRIRIRA.UpdateStatus(Id, -2, Left(sMsg, 100)) 'archiviert durch negatives Status-Flag
                            m_archiveMsgTxt = String.Format("MsgId {0}: Nachricht wird archiviert, da der Kommunikationspartner der Nachricht nicht in der Konfiguration " _
                                                            & "gefunden wurde.", Id)
                        End If
                    End If
                Else
                    ' Without a configured MUSE partner nothing is sent and no status is written,
                    ' yet bOk stays True and AfterWork archives or deletes the row.
                    Log.WarnDistinct("ACHTUNG: Es ist kein MUSE Partner konfiguriert!")
                End If
            Else
                ' Non-partner notifications go to the add-on's own notify handling, with status 2
                ' on success and -1 on failure.
                bOk = bririra.WorkNotify(Doc)

                If m_bMqStatusFieldsSupported Then
                    If bOk Then
                        bririra.BRIRIRA.UpdateStatus(Id, 2, "")
                    Else
                        bririra.BRIRIRA.UpdateStatus(Id, -1, "")
                    End If
                End If
            End If
        Else
            Log.InfoFormat("SqZentenorMessage:DoWork: Filtere Message '{0}'", RequestType)
            bOk = True
        End If

        m_bWorkCompleted = bOk

        ' Extended handling runs for every message, filtered or failed, and its exceptions are
        ' ignored so they never alter the result.
        Try
            bririra.DoExtendedMessageHandling(Doc)
        Catch ex As Exception

        End Try

        Return bOk
    End Function

    Public Overrides Function AfterWork(addon As ISQDataChannelAddOn) As Boolean
        Try
            Dim bririra As ZENTENOR3AddOn = TryCast(addon, ZENTENOR3AddOn)

            If m_bWorkCompleted Then
                If m_bMqStatusFieldsSupported Then
                    If m_archiveMsg Then
                        Log.Warn(m_archiveMsgTxt)

                        If Not bririra.BRIRIRA.ArchiveMqRow(Id) Then
                            Log.WarnFormat("SqZentenorMessage.AfterWork: ArchiveMqRow failed: {0}", Id)
                        End If
                    Else
                        ' A positive keep-day count archives the row, while the default of 0
                        ' deletes it directly.
                        Dim KeepDays As Integer = Settings.Integer("BRIRIRA-Service", "Zentenor3MessageArchive-KeepDayCount", 0)

                        If 0 < KeepDays Then
                            If Not bririra.BRIRIRA.ArchiveMqRow(Id) Then
                                Log.WarnFormat("SqZentenorMessage.AfterWork: ArchiveMqRow failed: {0}", Id)

                                'In some cases, the then executed DB update may freeze until timeout, and cause NHibernate Too many active sessions
                                bririra.BRIRIRA.DeleteAmqRow(CInt(Id))
                            End If
                        Else
                            bririra.BRIRIRA.DeleteAmqRow(CInt(Id))
                        End If
                    End If
                Else
                    bririra.BRIRIRA.DeleteAmqRow(CInt(Id))
                End If
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Overrides Function HasHighPriority() As Boolean
        Return MyBase.HasHighPriority()
    End Function

    ''' <summary>
    ''' An empty communication partner counts as configured; the partner is read from this message's
    ''' own document.
    ''' </summary>
    Private Function IsMessageKMPinConfig(Doc As XmlDocument, bririra As ZENTENOR3AddOn, ByRef sMsg As String) As Boolean

        'ermittle Kom-Partner aus Nachricht
        Dim sKomPartner As String = XmlHelper.GetKommunikationsPartner(Me.Doc)
        If Not String.IsNullOrEmpty(sKomPartner) Then
            'ist der Kom-Partner in der Konfiguration?
            If IsNothing(bririra.GetPartnerForKommunikationsPartner(sKomPartner)) Then
                sMsg = String.Format("Für den Kommunikationspartner der Nachricht ({0}) kann kein Partner in der Konfiguration ermittelt werden! ",
                                     sKomPartner)
                Return False
            End If
        End If

        Return True
    End Function
End Class
