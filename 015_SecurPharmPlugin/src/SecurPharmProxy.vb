Imports System.IO
Imports System.Reflection
Imports JALRERA.Common
Imports System.Threading
Imports System.Xml
Imports JALRERA.DataChannel.Common
Imports JALRERA.DataChannel.BRIRIRA
Imports System.Diagnostics
Imports System.Threading.Thread
Imports System.Text.RegularExpressions
Imports System.Web.HttpUtility
Imports System.Web

''' <summary>
''' Listens for XML requests over an HTTP server, dispatches them by root element name, and runs two
''' background loops: one re-reads cached notifications every NotificationTimeout seconds, the other
''' refreshes handling messages. Per-client settings live in m_configList. InitConfigList fills it
''' once, and DownloadCertificate later swaps single entries, so readers copy or search it under a
''' lock on the list itself. Work on one request id is serialized through m_sppInWork, so the HTTP
''' path and the cached-notification loop can run side by side without handling the same id twice.
''' </summary>
Public Class SecurPharmProxy

#Region " Properties "
    ''' <summary>
    ''' Declared WithEvents so its OnProcessRequest event can be wired to HandleRequest in Init; it
    ''' wraps m_Server, which owns the listening port.
    ''' </summary>
    Private WithEvents m_httpServer As JALRERA.Common.HttpServer

    Private m_handlingRefreshThread As Thread
    Private m_cachedNotificationThread As Thread
    Private m_notificationHandlerThread As Thread

    ''' <summary>
    ''' Loop flags for HandlingRefresh and CachedNotificationHandler; Dispose clears them so each
    ''' loop ends at its next condition check.
    ''' </summary>
    Private m_handlingRefresherRunning As Object = True
    Private m_cachedNotificationHandlerRunning As Object = True

    ''' <summary>
    ''' Seconds between checks in HandlingRefresh; 86400 seconds is one day, multiplied by 1000 for
    ''' Thread.Sleep.
    ''' </summary>
    Private m_refreshMessageInterval As Object = 86400 '1 Tag

    Private m_Server As JALRERA.Common.Server

    ''' <summary>
    ''' Request ids, as strings, currently claimed by SecurPharm; every add and remove there happens
    ''' under m_lockSppInWork, and an id is removed in a Finally so a failed run does not block
    ''' later attempts.
    ''' </summary>
    Private m_sppInWork As New List(Of String)
    Private m_lockSppInWork As New Object

    ''' <summary>
    ''' Created in Init; every database call in this class goes through it, so the loops and request
    ''' handlers depend on Init having got past that point.
    ''' </summary>
    Public Property m_db As SecurPharmDB
    Private Property m_auth As SecurPharmAuthentication

    ''' <summary>
    ''' TCP port handed to the server in Init; changing it after Init has no effect because the
    ''' server is created only once.
    ''' </summary>
    Public Property Port As Integer = 8020
    Public Property Testsystem As Boolean
    Public Property UrlAuthentifizierungsServer As String
    Public Property UrlApothekenServer As String
    Public Property ProxyServerAddress As String
    Public Property ProxyServerPort As Integer
    Public Property ProxyServerUser As String
    Public Property ProxyServerPwd As String
    Public Property Kommunikationspartner As String
    Private m_NotificationTimeout As Long
    ''' <summary>
    ''' Seconds between runs of the cached-notification loop, also passed to the database as the
    ''' notification timeout. The setter clamps to 2..900: a value of 1 is stored as 2 and 1000 as
    ''' 900.
    ''' </summary>
    Public Property NotificationTimeout() As Long
        Get
            Return m_NotificationTimeout
        End Get
        Set(ByVal value As Long)
            If value < 2 Then value = 2
            If value > 900 Then value = 900 ' Max. 15 Minuten um Warten
            m_NotificationTimeout = value
        End Set
    End Property

    ''' <summary>
    ''' One entry per client certificate. m_configListInitiated turns True once InitConfigList has
    ''' finished, even when no certificate node was found, and PingSecurePharm waits on that flag.
    ''' </summary>
    Private m_configList As New List(Of SecurPharmConfig)
    Private m_configListInitiated As Boolean

    ''' <summary>
    ''' The three writers emit one element holding a typed value; XmlWriter.WriteValue formats a
    ''' Boolean as true/false and a Date in XML Schema dateTime form, which is how
    ''' DownloadCertificate serializes status and validity dates.
    ''' </summary>
    Private Sub XmlWriteElementBoolean(xw As Xml.XmlWriter, name As String, value As Boolean)
        xw.WriteStartElement(name)
        xw.WriteValue(value)
        xw.WriteEndElement()
    End Sub

    Private Sub XmlWriteElementDate(xw As Xml.XmlWriter, name As String, value As Date)
        xw.WriteStartElement(name)
        xw.WriteValue(value)
        xw.WriteEndElement()
    End Sub

    Private Sub XmlWriteElementString(xw As Xml.XmlWriter, name As String, value As String)
        xw.WriteStartElement(name)
        xw.WriteValue(value)
        xw.WriteEndElement()
    End Sub

#End Region

#Region " Default "
    ''' <summary>
    ''' Only the authentication helper is created here, and it receives this instance; server,
    ''' database and threads are created in Init.
    ''' </summary>
    Public Sub New()
        Me.m_auth = New SecurPharmAuthentication(Me)
    End Sub
#End Region

    ''' <summary>
    ''' Returns True only when the configuration list loaded without certificate or save errors. The
    ''' background threads are started either way, so a False result still leaves the listener and
    ''' both loops running.
    ''' </summary>
    Public Function Init() As Boolean

        Init = False

        Try

            ' This guard makes repeated Init calls do nothing and return False once a server
            ' exists.
            If m_Server Is Nothing Then
                m_Server = New JALRERA.Common.Server(Port)
                m_httpServer = New JALRERA.Common.HttpServer(m_Server)
                ' Removing before adding keeps exactly one HandleRequest subscription on this HTTP
                ' server instance.
                RemoveHandler m_httpServer.OnProcessRequest, AddressOf HandleRequest
                AddHandler m_httpServer.OnProcessRequest, AddressOf HandleRequest

                m_db = New SecurPharmDB
                ' The partner name must be set before InitZentenor runs on this object.
                m_db.Kommunikationspartner = Kommunikationspartner
                m_db.InitZentenor()

                Dim xmlConfig = m_db.GetConfig

                ' The configuration must be loaded before the loops start, because both read
                ' m_configList on their first pass.
                If InitConfigList(xmlConfig) Then
                    Init = True
                End If

                StartHandlingMessageRefresher()
                StartCachedNotificationHandler()

            End If
        Catch ex As Exception
            ' Without a listener (port busy) the plugin's start handles the error.
            If m_Server Is Nothing Then Throw
            ' Reached when the server exists but a later step failed; the error is only logged and
            ' Init returns False.
            JALRERA.Common.Log.Error(ex)
        End Try
    End Function

    ''' <summary>
    ''' Starts the loop on its own named thread; Dispose later clears the running flag and aborts
    ''' this thread.
    ''' </summary>
    Private Sub StartCachedNotificationHandler()
        m_cachedNotificationThread = New Thread(AddressOf CachedNotificationHandler)
        m_cachedNotificationThread.Name = "CachedNotificationHandlerThread"
        m_cachedNotificationThread.Start()
    End Sub

    ''' <summary>
    ''' Runs on the cached-notification thread. The timeout is pushed to the database once. Then the
    ''' loop alternates between a full pass over all clients and a sleep of NotificationTimeout
    ''' seconds; a value of 60 gives a 60000 ms pause.
    ''' </summary>
    Private Sub CachedNotificationHandler()
        ' Setze NotificationTimeout
        If m_db.SetNotificationTimeout(m_NotificationTimeout) Then
            JALRERA.Common.Log.Info($"NotificationTimeout im Addon wurde auf {m_NotificationTimeout} Sekunden gesetzt.")
        Else
            JALRERA.Common.Log.Info($"NotificationTimeout im Addon konnte nicht gesetzt werden.")
        End If

        While m_cachedNotificationHandlerRunning
            JALRERA.Common.Log.Info("Verarbeitung von zwischengespeicherten Notifications gestartet")
            ProcessNotifications()
            JALRERA.Common.Log.Info("Verarbeitung von zwischengespeicherten Notifications beendet")

            Thread.Sleep(1000 * m_NotificationTimeout)
        End While
    End Sub

    ''' <summary>
    ''' Handles each client whose certificate loaded without error. It fetches that client's cached
    ''' notification ids from the database and feeds each one back into ProcessRequest as a
    ''' synthetic Notification document, one after another on this thread. Clients with a
    ''' certificate error are skipped apart from the log line.
    ''' </summary>
    Private Sub ProcessNotifications()
        ' A certificate download replaces entries of the list meanwhile.
        Dim configs As SecurPharmConfig()
        SyncLock m_configList
            ' Working on a copy lets DownloadCertificate replace entries during this pass without
            ' invalidating the enumeration.
            configs = m_configList.ToArray()
        End SyncLock
        For Each config As SecurPharmConfig In configs

            JALRERA.Common.Log.Info("SecurPharm: Abruf von Notifications für Mandant '" & config.Client & "'.")

            If String.IsNullOrEmpty(config.CertificateErrorMsg) Then
                JALRERA.Common.Log.Info("SecurPharm: Zertifikat vorhanden")
                Dim zentenorNotificationString As String = ""

                Try
                    Dim sppidElementList As IEnumerable(Of String) = New List(Of String)
                    Dim a = DateTime.Now
                    JALRERA.Common.Log.LogSecurPharmDebug("Beginn Abruf: " & a.ToLongTimeString() & "." & a.Millisecond.ToString, "", "")
                    Dim beginUsedMemory = (Process.GetCurrentProcess().WorkingSet64 / 1024)
                    JALRERA.Common.Log.LogSecurPharmDebug("UsedMemory (KB): " & beginUsedMemory.ToString, "", "")
                    ' The timeout is passed negated together with the client id. The result is
                    ' expected to be XML with a CachedNotifications root holding SPPID children,
                    ' or Nothing.
                    zentenorNotificationString = m_db.GetCachedNotifications(-NotificationTimeout, config.ClientId)
                    Dim b = DateTime.Now
                    JALRERA.Common.Log.LogSecurPharmDebug("Ende Abruf: " & b.ToLongTimeString() & "." & b.Millisecond.ToString & " Dauer: " & (b - a).TotalMilliseconds.ToString & "ms", "", "")
                    Dim afterGetCachedNotificationsUsedMemory = (Process.GetCurrentProcess().WorkingSet64 / 1024)
                    JALRERA.Common.Log.LogSecurPharmDebug("UsedMemory (KB): " & afterGetCachedNotificationsUsedMemory.ToString & " Consumption (KB): " & (afterGetCachedNotificationsUsedMemory - beginUsedMemory).ToString, "", "")
                    ' At this point the list is still the empty placeholder, so this logs zero;
                    ' the real count follows after parsing.
                    JALRERA.Common.Log.LogSecurPharmDebug(sppidElementList.Count.ToString & " Notifications für Mandant '" & config.Client & "'.", "", "")
                    If Not IsNothing(zentenorNotificationString) Then
                        ' First() throws when the root is not CachedNotifications; that exception
                        ' lands in the Catch below and ends this client's pass. The Select is
                        ' deferred, so the XML is walked again each time the sequence is counted
                        ' or enumerated.
                        sppidElementList = XDocument.Parse(zentenorNotificationString).Elements(XName.Get("CachedNotifications")).First().Elements(XName.Get("SPPID")).Select(Function(sppid) sppid.Value)
                        JALRERA.Common.Log.LogSecurPharmDebug(sppidElementList.Count.ToString & " Notifications für Mandant '" & config.Client & "'.", "", "")
                    Else
                        JALRERA.Common.Log.LogSecurPharmDebug("zentenorNotificationString isNothing = " & IsNothing(zentenorNotificationString).ToString, "", "")
                    End If

                    For Each sppid As String In sppidElementList
                        ' Skips ids that a thread-pool worker is already handling. SecurPharm
                        ' repeats the check under its lock, so an id that slips through here is
                        ' still refused there.
                        If m_sppInWork.Contains(sppid) = False Then
                            JALRERA.Common.Log.Info("SecurPharm: zwischengespeicherte Notification (SPPID = " & sppid & ") für Mandant '" & config.Client & "' wird bearbeitet.")
                            Dim notification As XElement = New XElement("Notification")
                            notification.Add(New XElement("SPPID", sppid))
                            ' Passing parallel as False runs the work synchronously here instead
                            ' of on the thread pool; the returned response string is discarded.
                            ProcessRequest(notification.ToString, False)
                        Else
                            JALRERA.Common.Log.LogSecurPharm($"SPPID {sppid} wird bereits durch einen anderen Thread bearbeitet", "", "")
                        End If
                    Next
                Catch ex As Exception
                    ' Diagnostic dump for the failing client; the loop then continues with the
                    ' next client.
                    JALRERA.Common.Log.LogSecurPharm("IsNothing(m_db) = " & IsNothing(m_db).ToString, "error")
                    JALRERA.Common.Log.LogSecurPharm("CachedNotificationString = " & zentenorNotificationString.ToString, "error")
                    JALRERA.Common.Log.LogSecurPharm("NotificationTimeout = " & NotificationTimeout.ToString, "error")
                    JALRERA.Common.Log.LogSecurPharm("Exception", "", "", ex)
                End Try

            End If
        Next
    End Sub

    Private Sub StartHandlingMessageRefresher()
        m_handlingRefreshThread = New Thread(AddressOf HandlingRefresh)
        m_handlingRefreshThread.Name = "SecurPharmHandlingRefreshThread"
        m_handlingRefreshThread.Start()
    End Sub

    ''' <summary>
    ''' Runs on the handling-refresh thread. It wakes once per m_refreshMessageInterval and calls
    ''' the service only when the stored retrieval date is missing or more than seven days old. With
    ''' the default interval, a refresh happens on the first daily check after the date is over a
    ''' week old.
    ''' </summary>
    Private Sub HandlingRefresh()

        While m_handlingRefresherRunning

            Dim handlingMessageRetrievalDate = m_db.HandlingMessage_GetRetrievalDate()

            If IsNothing(handlingMessageRetrievalDate) OrElse (handlingMessageRetrievalDate.AddDays(7) < Now) Then
                JALRERA.Common.Log.Info("Abruf von SecurPharm Handlingmessages")
                Me.RefreshHandlingMessage()
            End If

            Thread.Sleep(1000 * m_refreshMessageInterval)

        End While

    End Sub

    ''' <summary>
    ''' Uses the first client's certificate and token to call the service. The returned message is
    ''' written to the database only if the service reported XmlId 1 and the message is newer than
    ''' the latest one already stored for that client. With saveToDB False the service is still
    ''' called but nothing is stored.
    ''' </summary>
    Private Sub RefreshHandlingMessage(Optional saveToDB As Boolean = True)
        ' Abruf nur über den ersten Mandanten möglich
        Dim service As New SecurPharmService
        Dim config As SecurPharmConfig
        SyncLock m_configList
            ' Read under the list lock because DownloadCertificate may be swapping entries at the
            ' same time.
            config = m_configList.FirstOrDefault
        End SyncLock

        Try
            If Not config Is Nothing Then
                If String.IsNullOrEmpty(config.CertificateErrorMsg) Then

                    service.ProxyServerAddress = ProxyServerAddress
                    service.ProxyServerPort = ProxyServerPort
                    service.ProxyServerUser = ProxyServerUser
                    service.ProxyServerPwd = ProxyServerPwd
                    service.Testsystem = Testsystem
                    service.Url_AuthentifizierungsServer = UrlAuthentifizierungsServer
                    service.Url_ApothekenServer = UrlApothekenServer
                    service.CertificateCollection = config.CertificateCollection
                    service.Token = config.Token

                    ' The newest stored date is handed to the service call and compared again
                    ' below before saving.
                    Dim newestMessageDate As Date = m_db.HandlingMessage_GetMaxDate(config.ClientId)

                    Dim handlingMessage As New SecurPharmHandlingMessage
                    service.HandlingMessage_Refresh(handlingMessage, newestMessageDate)

                    ' If XmlId is 1 and the stored newest date is older than the message's
                    ' ActualDate, the message is stored. An equal or older ActualDate leaves the
                    ' database untouched.
                    If handlingMessage.XmlId = 1 AndAlso (IsNothing(newestMessageDate) Or (newestMessageDate < handlingMessage.ActualDate)) Then
                        If saveToDB Then
                            m_db.HandlingMessage_Refresh(handlingMessage)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            JALRERA.Common.Log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clearing the flags first means a loop that is between iterations ends on its own. Closing
    ''' the server stops new HTTP requests, and the aborts stop threads that are still sleeping.
    ''' Thread-pool work items queued by ProcessRequest are not tracked here.
    ''' </summary>
    Friend Sub Dispose()
        m_handlingRefresherRunning = False
        m_cachedNotificationHandlerRunning = False
        If m_Server IsNot Nothing Then m_Server.Close()
        If m_handlingRefreshThread IsNot Nothing Then m_handlingRefreshThread.Abort()
        If m_cachedNotificationThread IsNot Nothing Then m_cachedNotificationThread.Abort()
    End Sub


    ''' <summary>
    ''' Called by the HTTP server for each request, with the XML document carried in the query
    ''' string. The lock on m_httpServer lets only one request be processed at a time across all
    ''' connections. Errors are logged and not rethrown.
    ''' </summary>
    Private Sub HandleRequest(ByVal request As JALRERA.Common.HttpRequest, ByRef response As String, ByRef contentType As String)
        Try
            SyncLock m_httpServer
                contentType = "text/xml"
                response = ProcessRequest(request.QueryString, True)
            End SyncLock
        Catch ex As Exception
            JALRERA.Common.Log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Parses the request, switches on the root element name and returns the response XML as a
    ''' string. An unknown root name sets no response, so the log call near the end throws, the
    ''' Catch logs it, and "&lt;Empty /&gt;" is returned. The parse above the Try is not caught
    ''' here, so malformed XML throws to the caller; HandleRequest and ProcessNotifications both
    ''' catch it.
    ''' </summary>
    Public Function ProcessRequest(ByVal xmlRequest As Object, Optional ByVal parallel As Object = True) As String

        Log.LogSecurPharm(vbCrLf + xmlRequest.ToString, "in")

        ' Two parsed forms are kept: this XDocument for LINQ lookups, and the XmlDocument below,
        ' whose root node goes to the database layer and to DownloadCertificate.
        Dim xDocRequ As XDocument = XDocument.Parse(xmlRequest)
        Dim xmlResponse As String
        Dim parsingError As String = ""

        Dim service As New SecurPharmService
        Dim request = New SecurPharmDataRequest

        Try

            Dim xmlDocRequ As New XmlDocument
            xmlDocRequ.LoadXml(xmlRequest)

            Dim xmlNodeRequestRoot As XmlNode
            xmlNodeRequestRoot = xmlDocRequ.DocumentElement

            Select Case xmlNodeRequestRoot.Name
                Case "PingRequest"
                    Dim alltests As New List(Of XElement)

                    ' The response is built with "{0}" as placeholder text and filled in by
                    ' String.Format after the ping, once the overall result is known.
                    Dim xDocResponse As New XDocument(New XDeclaration("1.0", "UTF-8", Nothing))
                    xDocResponse.Add(New XElement(XName.Get("Response"), New XElement("Successful", "{0}")))

                    ' Fills alltests with one PingTest element per client; each is appended under
                    ' Response.
                    Dim pingSuccessful As Boolean = PingSecurePharm(alltests)

                    For Each pingTest In alltests
                        xDocResponse.Elements(XName.Get("Response")).First().Add(pingTest)
                    Next

                    If pingSuccessful Then
                        xmlResponse = String.Format(xDocResponse.ToString, "true")
                    Else
                        xmlResponse = String.Format(xDocResponse.ToString, "false")
                    End If

                ' DownloadCertificate writes xmlResponse itself; after an exception it leaves it
                ' unset, which yields "<Empty />" at the end.
                Case "NGDA_Certificate"
                    ' Download des Zertifikates
                    DownloadCertificate(xmlNodeRequestRoot, xmlResponse)

                Case "Notification"

                    JALRERA.Common.Log.Info("Verarbeite Notification")

                    Dim xDocResponse As New XDocument(New XDeclaration("1.0", "UTF-8", Nothing))
                    ' The SPPID is echoed from the request, and Status and Msg hold the
                    ' placeholders "{0}" and "{1}" for String.Format below. A Notification without
                    ' an SPPID child throws here and ends in the outer Catch.
                    xDocResponse.Add(New XElement(XName.Get("Response"), New XElement("SPPID", xDocRequ.Elements(XName.Get("Notification")).FirstOrDefault().Elements(XName.Get("SPPID")).FirstOrDefault().Value), New XElement("Status", "{0}"), New XElement("Msg", "{1}")))

                    ' Fills request from the notification node. False means the node could not be
                    ' turned into a request, and parsingError then carries the reason.
                    If m_db.Notification(request, xmlNodeRequestRoot, parsingError) Then
                        Dim config As SecurPharmConfig
                        SyncLock m_configList
                            ' The lock guards against DownloadCertificate replacing the entry
                            ' during the search.
                            config = m_configList.Find(Function(x) x.ClientId = request.ClientId)
                        End SyncLock

                        If Not IsNothing(config) AndAlso String.IsNullOrEmpty(config.CertificateErrorMsg) Then
                            request.Origin = xmlNodeRequestRoot.Name

                            ' HTTP callers get an immediate "1" answer while the work continues on
                            ' the thread pool. The cached-notification loop passes False and waits
                            ' for the work to finish.
                            If parallel Then
                                ThreadPool.QueueUserWorkItem(Sub() HandleDataRequest(request, config))
                            Else
                                HandleDataRequest(request, config)
                            End If

                            ' This answer only means the work was accepted; SecurPharm records the
                            ' outcome in the database.
                            xmlResponse = String.Format(xDocResponse.ToString, "1", "Notification wird verarbeitet")

                        Else
                            ' Reached both when no config matches the client id and when that
                            ' client's certificate failed to load.
                            xmlResponse = String.Format(xDocResponse.ToString, "-1", "Kein Schnittstellenprofil für Mandant gefunden.")
                        End If

                    Else
                        xmlResponse = String.Format(xDocResponse.ToString, "-1", parsingError)
                    End If

                Case "AuthenticateRequest"
                    JALRERA.Common.Log.Info("Verarbeite AuthenticateRequest")

                    ' The authentication helper returns the full response; it is passed on only if
                    ' it validates against securPharm.xsd.
                    Dim response As String = m_auth.Authenticate(xmlRequest)

                    If IsValidXML(response, parsingError) Then
                        xmlResponse = response
                    Else
                        Log.LogSecurPharm("Response not Valid: Original-Response= " & vbCrLf & response)
                        xmlResponse = GenerateResponse(False, SecurPharmAuthentication.EMessageID.XMLParsingError, parsingError)
                    End If
                Case "VersionRequest"
                    ' The request is validated against the schema first. Then PartnerType, Partner
                    ' and Client are echoed back together with the lower of the plugin and add-on
                    ' versions.
                    If IsValidXML(xmlRequest, parsingError) Then
                        Dim version = GetSecurPharmVersion()

                        Dim xmlDocResponse As New XDocument(New XDeclaration("1.0", "UTF-8", Nothing))
                        xmlDocResponse.Add(New XElement(XName.Get("VersionResponse"),
                                                        New XElement(XName.Get("PartnerType"), xDocRequ.Elements(XName.Get("VersionRequest")).FirstOrDefault.Elements(XName.Get("PartnerType")).FirstOrDefault.Value),
                                                        New XElement(XName.Get("Partner"), xDocRequ.Elements(XName.Get("VersionRequest")).FirstOrDefault.Elements(XName.Get("Partner")).FirstOrDefault.Value),
                                                        New XElement(XName.Get("Client"), xDocRequ.Elements(XName.Get("VersionRequest")).FirstOrDefault.Elements(XName.Get("Client")).FirstOrDefault.Value),
                                                        New XElement(XName.Get("Version"), version)))
                        xmlResponse = xmlDocResponse.ToString
                    Else
                        xmlResponse = GenerateResponse(False, SecurPharmAuthentication.EMessageID.XMLParsingError, parsingError)
                    End If

                    ' The built response is validated too. An invalid one is logged and replaced
                    ' by a parsing-error response instead of being sent as is; the empty Then
                    ' branch is the success path.
                    If IsValidXML(xmlResponse, parsingError) Then

                    Else
                        Log.LogSecurPharm("Response not Valid: Original-Response= " & vbCrLf & xmlResponse)
                        xmlResponse = GenerateResponse(False, SecurPharmAuthentication.EMessageID.XMLParsingError, parsingError)
                    End If

                ' External requests go through a schema check and a token check. Then they either
                ' query the status of an existing id or create a new request that is stored and
                ' queued.
                Case "Request"

                    JALRERA.Common.Log.Info("Verarbeite Request")

                    If IsValidXML(xmlRequest, parsingError) Then

                        Try

                            Dim xDocRequest As XDocument = XDocument.Parse(xmlRequest)
                            Dim xElementToken As XElement = xDocRequest.Element("Request").Element("Token")
                            Dim xElementType As XElement = xDocRequest.Element("Request").Element("Type")

                            ' Token validity is checked before anything is stored; an unknown or
                            ' expired token gets an UnknownCredentials response.
                            If m_auth.IsAuthenticated(xElementToken) Then
                                ' GETSTATUS reads the stored state for the given ID and creates no
                                ' new request.
                                If xElementType.Value = "GETSTATUS" Then
                                    Dim id As String = xDocRequest.Element("Request").Element("ID").Value
                                    xmlResponse = GetStatusForId(id)
                                Else
                                    ' Stores the request in the database. A positive Id is the new
                                    ' database id; negative values are the rejection codes mapped
                                    ' in the Select below.
                                    request = ParseAndSaveExternalRequest(xDocRequest)
                                    If request.Id > 0 Then

                                        Dim config = m_configList.Find(Function(x) x.ClientId = request.ClientId)

                                        If Not IsNothing(config) AndAlso String.IsNullOrEmpty(config.CertificateErrorMsg) Then

                                            request.Origin = xmlNodeRequestRoot.Name
                                            ' Always queued, so the caller gets the "Request wird
                                            ' verarbeitet" answer at once and can later fetch the
                                            ' outcome with GETSTATUS.
                                            ThreadPool.QueueUserWorkItem(Sub() HandleDataRequest(request, config))
                                            xmlResponse = GenerateResponse(True, SecurPharmAuthentication.EMessageID.AuthenticationSuccessful, "Request wird verarbeitet", request)
                                            JALRERA.Common.Log.Info($"Request {request.Id} wird verarbeitet")
                                        Else
                                            xmlResponse = GenerateResponse(False, SecurPharmAuthentication.EMessageID.UnknownPartner, "Kein Schnittstellenprofil für Mandant gefunden.", request)
                                        End If

                                    Else
                                        ' Maps the negative ids from ParseAndSaveExternalRequest
                                        ' and the database save to error responses. -7 is reported
                                        ' as successful because no verification is needed. Ids not
                                        ' listed here, including 0, leave xmlResponse unset before
                                        ' the final schema check.
                                        Select Case request.Id
                                            Case -1
                                                xmlResponse = GenerateResponse(False, SecurPharmAuthentication.EMessageID.InvalidData, "Nachricht konnte nicht gespeichert werden.", request)
                                            Case -2
                                                xmlResponse = GenerateResponse(False, SecurPharmAuthentication.EMessageID.InvalidData, "ID bereits vorhanden. Nachricht wurde nicht gespeichert.", request)
                                            Case -3
                                                xmlResponse = GenerateResponse(False, SecurPharmAuthentication.EMessageID.UnknownClient, "Mandant nicht gefunden. Nachricht wurde nicht gespeichert.", request)
                                            Case -4
                                                xmlResponse = GenerateResponse(False, SecurPharmAuthentication.EMessageID.InvalidData, "PPN und GTIN sind leer. Nachricht wurde nicht gespeichert.", request)
                                            Case -5
                                                xmlResponse = GenerateResponse(False, SecurPharmAuthentication.EMessageID.ServerError, "Fehler beim Laden der Artikeldaten. Nachricht wurde nicht gespeichert.", request)
                                            ' -6 "Rücklaufschein storniert" von m_db.ZentenorAppDomain.IsVerificationRequired() abfangen, führt zur Abarbeitung mit einer "alten" Packung (passiert nur bei explizitem stornieren)
                                            Case -7
                                                xmlResponse = GenerateResponse(True, SecurPharmAuthentication.EMessageID.NoVerificationRequired, "Diese Packung ist nicht Verifikationspflichtig.", request)
                                            Case Else

                                        End Select
                                    End If
                                End If
                            Else
                                xmlResponse = GenerateResponse(False, SecurPharmAuthentication.EMessageID.UnknownCredentials, "Authentifizierung nicht erfolgreich oder Token abgelaufen.")
                            End If
                        Catch ex As Exception
                            ' Any failure while reading the request elements, such as a missing
                            ' Token, Type or ID, is reported to the caller as a parsing error
                            ' carrying the exception message.
                            xmlResponse = GenerateResponse(False, SecurPharmAuthentication.EMessageID.XMLParsingError, ex.Message)
                            JALRERA.Common.Log.Error(ex)
                        End Try
                    Else
                        xmlResponse = GenerateResponse(False, SecurPharmAuthentication.EMessageID.XMLParsingError, parsingError)
                    End If

                    ' Same final schema check as for VersionRequest.
                    If IsValidXML(xmlResponse, parsingError) Then

                    Else
                        Log.LogSecurPharm("Response not Valid: Original-Response= " & vbCrLf & xmlResponse)
                        xmlResponse = GenerateResponse(False, SecurPharmAuthentication.EMessageID.XMLParsingError, parsingError)
                    End If
            End Select

            ' Throws if no branch set xmlResponse. The Catch below only logs it, and the Nothing
            ' check afterwards supplies the fallback.
            Log.LogSecurPharm(vbCrLf + xmlResponse.ToString, "out")

        Catch ex As Exception
            JALRERA.Common.Log.LogSecurPharm(vbCrLf + ex.Message, "error", "", ex)
        End Try

        JALRERA.Common.Log.Info("Verarbeitung abgeschlossen")

        If IsNothing(xmlResponse) Then
            JALRERA.Common.Log.LogSecurPharm("Response not Valid: Original-Response= " & "Nothing")
            xmlResponse = "<Empty />"
        End If

        ' Applied to every response, including the fallback.
        XmlHelper.ReplaceGermanSigns(xmlResponse)
        Return xmlResponse
    End Function

    Private Function GetSecurPharmVersion() As String
        Dim result As String

        ' The plugin DLL is looked up in the application base directory, not in this assembly's
        ' own folder.
        Dim sPath As String = System.AppDomain.CurrentDomain.BaseDirectory & "SecurPharmPlugin.dll"
        Dim addonversionResp = m_db.ZentenorAppDomain.GetA3ServiceVersion()
        Dim pluginversion = GetPluginVersion(sPath)
        Dim addonversion = GetAddonVersion(addonversionResp)

        Dim minVersion As Version
        If pluginversion < addonversion Then
            minVersion = pluginversion
        Else
            minVersion = addonversion
        End If

        If minVersion.Revision > 0 Then
            Dim rev = Chr(minVersion.Revision + Asc("A") - 1)
            result = $"{minVersion.Major}.{minVersion.Minor}.{minVersion.Build}{rev}"
        Else
            result = $"{minVersion.Major}.{minVersion.Minor}.{minVersion.Build}"
        End If

        Return result
    End Function

    ''' <summary>
    ''' Reads Response/Data/Version, strips its first three characters, and turns a trailing letter
    ''' on the build part into a numeric revision. Example: "xxx5.3.12B" becomes "5.3.12B", split
    ''' into 5, 3 and "12B"; build 12 and letter B give revision 2, so the result is 5.3.12.2.
    ''' Without a letter the revision is 0. A parse failure is logged and yields 0.0.0.0.
    ''' </summary>
    Private Shared Function GetAddonVersion(addonversionResp As String) As Version
        Dim doc = New XDocument()
        Try
            Dim addonVersion = XDocument.Parse(addonversionResp).Elements(XName.Get("Response")).FirstOrDefault.Elements(XName.Get("Data")).FirstOrDefault.Elements(XName.Get("Version")).FirstOrDefault.Value

            If Not String.IsNullOrEmpty(addonVersion) Then
                addonVersion = addonVersion.Substring("A3 ".Length)
                Dim addOnVersionNumber = addonVersion.Split(".")
                ' Grows the array to four slots so index 3 can hold the revision even when the
                ' string had only three parts.
                ReDim Preserve addOnVersionNumber(3)
                Dim buildAndRevision As String = addOnVersionNumber(2)
                If Not IsNumeric(buildAndRevision) Then
                    ' Keeps everything before the last occurrence of the final character, which
                    ' drops the trailing letter.
                    addOnVersionNumber(2) = Left(buildAndRevision, buildAndRevision.LastIndexOf(Right(buildAndRevision, 1)))
                    addOnVersionNumber(3) = Right(buildAndRevision, 1)
                    addOnVersionNumber(3) = (Asc(addOnVersionNumber(3)) - Asc("A") + 1).ToString
                Else
                    addOnVersionNumber(3) = "0"
                End If
                Return New Version(CInt(addOnVersionNumber(0)), CInt(addOnVersionNumber(1)), CInt(addOnVersionNumber(2)), CInt(addOnVersionNumber(3)))
            End If
        Catch ex As Exception
            Log.Error(ex)
            Return New Version("0.0.0.0")
        End Try

    End Function

    ''' <summary>
    ''' Reads the file version from the DLL's version resource. It returns Nothing if the file is
    ''' missing, and also when the version text cannot be parsed, after logging the error.
    ''' </summary>
    Private Shared Function GetPluginVersion(sPathAndFile As String) As Version
        Try
            If File.Exists(sPathAndFile) Then
                Return New Version(FileVersionInfo.GetVersionInfo(sPathAndFile).FileVersion)
            End If
        Catch ex As Exception
            Log.Error(ex)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Pings the authentication and verification servers once per client, using that client's
    ''' certificate and token. Returns True only if no ping failed and every client's certificate
    ''' loaded. Clients with a certificate error are not pinged; they only add a PingTest with
    ''' CertificateValid false.
    ''' </summary>
    Private Function PingSecurePharm(ByRef alltests As List(Of XElement)) As Boolean

        Dim authServerReached As Boolean = True
        Dim verificationServerReached As Boolean = True
        Dim certificatesValid As Boolean = True

        Log.LogSecurPharm("Ping: Service erreicht.")

        Dim service As New SecurPharmService

        service.ProxyServerAddress = ProxyServerAddress
        service.ProxyServerPort = ProxyServerPort
        service.ProxyServerUser = ProxyServerUser
        service.ProxyServerPwd = ProxyServerPwd
        service.Testsystem = Testsystem
        service.Url_AuthentifizierungsServer = UrlAuthentifizierungsServer
        service.Url_ApothekenServer = UrlApothekenServer

        Dim begin = DateTime.Now
        ' An HTTP ping can arrive while Init is still loading certificates. This polls every 500
        ' ms for up to 10 seconds, then reads the list anyway.
        While (Not m_configListInitiated) And (begin.AddSeconds(10) > DateTime.Now)
            Thread.Sleep(500)
        End While

        For Each config As SecurPharmConfig In m_configList

            Dim pingTest = New XElement("PingTest",
                                     New XElement("Client", config.Client),
                                     New XElement("ClientNumber", config.ClientId))

            Dim resultAuthServer As String = ""
            Dim resultVerificationServer As String = ""

            ' One service instance is reused for all clients, so its token and certificates are
            ' replaced on every pass.
            service.Token = config.Token
            service.CertificateCollection = config.CertificateCollection

            If String.IsNullOrEmpty(config.CertificateErrorMsg) Then

                If service.PingAuthServer(resultAuthServer) Then
                    Log.LogSecurPharm("Ping: Authentifizierungserver erreicht.")
                Else
                    authServerReached = False
                End If

                If service.PingVerificationServer(resultVerificationServer) Then
                    Log.LogSecurPharm("Ping: Verifizierungsserver erreicht.")
                Else
                    verificationServerReached = False
                End If

            Else
                certificatesValid = False
            End If

            pingTest.Add(New XElement("Successful", authServerReached AndAlso verificationServerReached AndAlso String.IsNullOrEmpty(config.CertificateErrorMsg)))
            pingTest.Add(New XElement("CertificateValid", String.IsNullOrEmpty(config.CertificateErrorMsg)))
            ' Each server reply is appended only if it parses as XML; an empty or non-XML reply is
            ' logged and left out.
            Try
                pingTest.Add(XElement.Parse(resultAuthServer))
            Catch ex As Exception
                Log.Error(ex)
            End Try

            Try
                pingTest.Add(XElement.Parse(resultVerificationServer))
            Catch ex As Exception
                Log.Error(ex)
            End Try

            alltests.Add(pingTest)

        Next

        Return verificationServerReached And authServerReached And certificatesValid ' Falls einer der Tests falsch ist

    End Function

    ''' <summary>
    ''' Turns the database's status XML into the same Response format as GenerateResponse, echoing
    ''' the requested id. Return is read as an integer and converted to Boolean, so any non-zero
    ''' value means success. MessageId is converted to the enum by its numeric value.
    ''' </summary>
    Private Function GetStatusForId(ByVal id As String) As String
        Dim xDoc As XDocument = XDocument.Parse(m_db.GetStatus(id))
        Dim returnValue As Integer = xDoc.Elements(XName.Get("Response")).FirstOrDefault.Elements(XName.Get("Return")).Value
        Dim messageId As String = xDoc.Elements(XName.Get("Response")).FirstOrDefault.Elements(XName.Get("MessageId")).Value
        Dim message As String = xDoc.Elements(XName.Get("Response")).FirstOrDefault.Elements(XName.Get("Message")).Value
        Dim code As String = xDoc.Elements(XName.Get("Response")).FirstOrDefault.Elements(XName.Get("Code")).Value
        Dim state As String = xDoc.Elements(XName.Get("Response")).FirstOrDefault.Elements(XName.Get("State")).Value
        Dim reason As String = xDoc.Elements(XName.Get("Response")).FirstOrDefault.Elements(XName.Get("Reason")).Value
        Dim request As New SecurPharmDataRequest With {.ClientTransaktionscode_String = id}
        Return GenerateResponse(returnValue, CType(messageId, SecurPharmAuthentication.EMessageID), message, request, code, state, reason)
    End Function

    ''' <summary>
    ''' Builds the common Response document. ID is left empty when no request is given or its
    ''' transaction code is Guid.Empty. Return is "1" or "0" from successful, and MessageID is the
    ''' enum's integer value.
    ''' </summary>
    Private Function GenerateResponse(ByVal successful As Boolean, ByVal msgId As SecurPharmAuthentication.EMessageID, ByVal msg As String, Optional ByVal dataRequest As SecurPharmDataRequest = Nothing, Optional ByVal code As String = "", Optional ByVal state As String = "", Optional ByVal reason As String = "") As String
        Dim id As String
        If IsNothing(dataRequest) OrElse dataRequest.ClientTransaktionscode = Guid.Empty Then
            id = ""
        Else
            id = dataRequest.ClientTransaktionscode_String
        End If

        Dim xDocResponse As New XDocument(New XDeclaration("1.0", "utf-8", Nothing))
        xDocResponse.Add(New XElement(ConstXml.Node__Response, New XElement(ConstXml.Node__Return, If(successful, "1", "0")), New XElement("MessageID", Convert.ToInt32(msgId)), New XElement("Message", msg), New XElement("ID", id), New XElement("Code", code), New XElement("State", state), New XElement("Reason", reason)))
        Return xDocResponse.ToString()
    End Function

    ''' <summary>
    ''' Turns an external Request element into a SecurPharmDataRequest and stores it. The returned
    ''' Id is the new database id or a negative code: -3 for an unknown client, -7 when no
    ''' verification is required, or another negative value from the verification check or the save.
    ''' </summary>
    Private Function ParseAndSaveExternalRequest(xDocRequ As XDocument) As SecurPharmDataRequest
        Dim xElementRequest As XElement
        xElementRequest = xDocRequ.Element(ConstXml.Node__Request)

        Dim request As New SecurPharmDataRequest
        Dim requestId, verificationRequired As Integer
        Dim pznFromPPZ As Boolean = True
        Dim pznTrenner As String = "04150"
        Dim pznPos As Integer
        Dim voucherType As Integer
        Dim voucherPos As Integer

        request.Aktion = xElementRequest.Element("Type").Value
        request.ActionCodeId = request.GetAktionId
        ' A result of -1 means no client id was found for the Client value.
        request.ClientId = m_db.ZentenorAppDomain.GetMZEFromMat(xElementRequest.Element("Client").Value)

        If request.ClientId = -1 Then
            request.Id = -3
            Return request
        End If

        verificationRequired = m_db.ZentenorAppDomain.IsVerificationRequired(
            xElementRequest.Element("PPN").Value,
            xElementRequest.Element("GTIN").Value,
            xElementRequest.Element("LotNumber").Value,
            xElementRequest.Element("ExpiryDate").Value,
            xElementRequest.Element("SerialNumber").Value, request.ClientId)
        ' A result of 0 stops with -7. -6 is treated like a required verification and processing
        ' continues. Any other negative value becomes the request Id and stops here, while
        ' positive values continue.
        Select Case verificationRequired
            Case 0 'keine Verifikation notwendig
                request.Id = -7
                Return request
            Case -6 ' Rücklaufschein storniert
                verificationRequired = 1
            Case Is < 0   ' < 0 Für Statistikzwecke, weiterarbeiten!!!!!!
                request.Id = verificationRequired
                Return request
        End Select


        ' An explicit PZN element wins; otherwise the PZN is derived from the product code below.
        If (xElementRequest.Elements("PZN").Any()) Then
            pznFromPPZ = False
            request.PZN = xElementRequest.Element("PZN").Value
        End If

        ' PPN takes precedence over GTIN. If both are empty, Kodierschema stays unset and
        ' IsAllowedSendNGDA later rejects the request.
        If Not String.IsNullOrEmpty(xElementRequest.Element("PPN").Value) Then
            request.Kodierschema = "PPN"
            request.Produktcode = xElementRequest.Element("PPN").Value
            If pznFromPPZ Then
                ' Mid is 1-based: for a 12-character PPN it takes characters 3 to 10, skipping the
                ' first two and the last two characters.
                request.PZN = Mid(request.Produktcode, 3, 8)
            End If
        ElseIf Not String.IsNullOrEmpty(xElementRequest.Element("GTIN").Value) Then
            request.Kodierschema = "GTIN"
            request.Produktcode = xElementRequest.Element("GTIN").Value
            If pznFromPPZ Then

                ' The PZN is the 8 characters right after the separator string. IndexOf is 0-based
                ' and Mid is 1-based, hence the +1. With the separator found at index 1, Mid
                ' starts at position 7, which is index 6.
                pznPos = request.Produktcode.IndexOf(pznTrenner)
                If pznPos > -1 Then
                    request.PZN = Mid(request.Produktcode, (pznPos + Len(pznTrenner) + 1), 8)
                End If
            End If
        End If

        If xElementRequest.Elements("ExpiryDateString").Any() Then
            request.ExpiryDateString = xElementRequest.Element("ExpiryDateString").Value
        End If

        request.Chargeninformation = xElementRequest.Element("LotNumber").Value
        request.Verfallsdatum_XmlString = xElementRequest.Element("ExpiryDate").Value
        request.Seriennummer = xElementRequest.Element("SerialNumber").Value
        request.ClientTransaktionscode_String = xElementRequest.Element("ID").Value

        Try
            ' A value of 1 maps to 3 and 2 maps to 10. Any other number leaves voucherType at 0,
            ' and a missing or non-numeric value is logged and also leaves 0.
            If CInt(xElementRequest.Element("VoucherType").Value) = 1 Then
                voucherType = 3 ' ZENTENOR Tabelle ID für RT
            ElseIf CInt(xElementRequest.Element("VoucherType").Value) = 2 Then
                voucherType = 10 ' ZENTENOR Tabelle ID für LS
            End If
        Catch ex As Exception
            JALRERA.Common.Log.Error(ex)
        End Try
        Try

            ' A missing or non-numeric VoucherPos is logged and stored as 0.
            voucherPos = CInt(xElementRequest.Element("VoucherPos").Value)
        Catch ex As Exception
            JALRERA.Common.Log.Error(ex)
        End Try

        Dim a = DateTime.Now
        Log.LogSecurPharmDebug("PASR Beginn Speichern: " & a.ToLongTimeString() & "." & a.Millisecond.ToString, "", "")
        Dim beginUsedMemory = (Process.GetCurrentProcess().WorkingSet64 / 1024)
        Log.LogSecurPharmDebug("PASR UsedMemory (KB): " & beginUsedMemory.ToString, "", "")
        ' Returns the new id or a negative error code, which the caller maps to a response.
        requestId = m_db.ZentenorAppDomain.SaveExternalSecurPharmRequest(request.ClientTransaktionscode_String, request.Produktcode, request.Seriennummer, request.ActionCodeId, request.Chargeninformation, request.Verfallsdatum, xElementRequest.Element("VoucherID").Value, voucherPos, request.ClientId, 0, voucherType, request.PZN, request.ExpiryDateString)
        Dim b = DateTime.Now
        Log.LogSecurPharmDebug("PASR Ende Speichern: " & b.ToLongTimeString() & "." & b.Millisecond.ToString & " Dauer: " & (b - a).TotalMilliseconds.ToString & "ms", "", "")
        Dim beginSaveConfigUsedMemory = (Process.GetCurrentProcess().WorkingSet64 / 1024)
        Log.LogSecurPharmDebug("PASR UsedMemory (KB): " & beginSaveConfigUsedMemory.ToString & " Consumption (KB): " & (beginSaveConfigUsedMemory - beginUsedMemory).ToString, "", "")

        request.Id = requestId
        Return request
    End Function

    ''' <summary>
    ''' Every schema check in this class uses securPharm.xsd; parsingError receives the validation
    ''' message on failure.
    ''' </summary>
    Private Function IsValidXML(ByVal xml As String, ByRef parsingError As String) As Boolean
        Return XmlHelper.IsValidXML(xml, "securPharm.xsd", parsingError)
    End Function

    ''' <summary>
    ''' Wrapper used as the thread-pool work item. It catches and logs every exception, so a failing
    ''' request does not propagate out of the worker.
    ''' </summary>
    Private Function HandleDataRequest(ByVal request As SecurPharmDataRequest, ByVal config As SecurPharmConfig) As ThreadStart
        Try
            SecurPharm(request, config)
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Function

    ''' <summary>
    ''' Handles one request end to end. It claims the id in m_sppInWork, records the start in the
    ''' database, runs the local checks, calls the service only when all checks pass, and records
    ''' the outcome. If the same id arrives twice at once, it is processed once and the second
    ''' caller only logs.
    ''' </summary>
    Private Function SecurPharm(ByVal request As SecurPharmDataRequest, ByVal config As SecurPharmConfig) As Boolean
        Dim result As Boolean
        Dim successful As Boolean = True
        Dim dbResult As Integer = SecurPharmDB.ConstReturn.Ok

        Dim response As New SecurPharmDataResponse

        ' Hash code of the current thread, used only in log lines.
        Dim threadId As Integer = Threading.Thread.CurrentThread.GetHashCode

        SyncLock m_lockSppInWork
            If Not m_sppInWork.Contains(request.Id.ToString) Then
                m_sppInWork.Add(request.Id.ToString)
                result = True
            Else
                Log.LogSecurPharm($"SPPID {request.Id.ToString} wird/wurde bereits durch einen anderen Thread bearbeitet")
            End If
        End SyncLock

        If result Then
            Try

                Dim processingStart = DateTime.Now

                Log.LogSecurPharm($"SPPID {request.Id.ToString} wird durch Thread {threadId.ToString} bearbeitet.")
                ' Requests without a transaction code get a fresh GUID before the database and
                ' service calls.
                If request.ClientTransaktionscode = Guid.Empty Then request.ClientTransaktionscode = Guid.NewGuid

                ' First database write for this request, passing 2. The same method is called
                ' again later with 4, 1 or 3, depending on the outcome.
                dbResult = m_db.SecurPharmAPI(request, response, 2)

                'Any child request cannot be sent because of ZENTENOR contraints
                If dbResult = SecurPharmDB.ConstReturn.Ok Then
                    ' Local validity checks run only after the database accepted the request. A
                    ' failure is recorded as NotAllowed, with the feedback code set in response.
                    If Not IsAllowedSendNGDA(request, response) Then dbResult = SecurPharmDB.ConstReturn.NotAllowed
                End If

                'Number of child requests exceeds ZENTENOR constraints 
                If dbResult = SecurPharmDB.ConstReturn.Ok Then
                    ' Reached only when the local checks passed. This database check may also
                    ' return NotAllowed or one of the in-progress codes handled below.
                    dbResult = m_db.IsAllowedDecommission(request, response)

                    'Only for UndoDecommission needed
                    If dbResult = SecurPharmDB.ConstReturn.Ok AndAlso request.GetAPI = "UndoDecommission" Then
                        dbResult = m_db.RefTransactionServer(request)
                    End If
                End If

                ' NotificationAlreadyFinished and PpnInProgress only log, leaving the request to
                ' the other worker. Other result values do nothing here.
                Select Case dbResult
                    Case SecurPharmDB.ConstReturn.NotAllowed
                        m_db.SecurPharmAPI(request, response, 4)
                    Case SecurPharmDB.ConstReturn.Ok
                        Dim service As New SecurPharmService

                        service.ProxyServerAddress = ProxyServerAddress
                        service.ProxyServerPort = ProxyServerPort
                        service.ProxyServerUser = ProxyServerUser
                        service.ProxyServerPwd = ProxyServerPwd
                        service.Testsystem = Testsystem
                        service.Url_AuthentifizierungsServer = UrlAuthentifizierungsServer
                        service.Url_ApothekenServer = UrlApothekenServer
                        service.CertificateCollection = config.CertificateCollection
                        service.Token = config.Token

                        service.SecurPharm(request, response)

                        Dim threadStop = DateTime.Now

                        ' Elapsed milliseconds from claiming the id to the end of the service
                        ' call, stored with the result.
                        response.Time = (threadStop.Subtract(processingStart)).TotalMilliseconds

                        ' XmlId 1 marks a successful service reply and selects 1 for the final
                        ' database write; anything else selects 3.
                        If response.XmlId = 1 Then
                            m_db.SecurPharmAPI(request, response, 1)
                        Else
                            m_db.SecurPharmAPI(request, response, 3)
                        End If
                    Case SecurPharmDB.ConstReturn.NotificationAlreadyFinished ' Andere Anmeldung
                        Log.LogSecurPharm($"SPPID {request.Id.ToString} wurde bereits durch einen anderen Thread auf 'InArbeit' oder 'Erledigt' gesetzt.")
                    Case SecurPharmDB.ConstReturn.PpnInProgress ' Gleiche Packung 
                        Log.LogSecurPharm($"SPPID {request.Id.ToString}: Die selbe Packung (PPN,Charge,Seriennummer) wird bereits durch einen anderen Thread bearbeitet (SPPID <> {request.Id.ToString}, doppel gescannte Packung).")
                End Select
            Finally
                SyncLock m_lockSppInWork
                    ' Always released, even when the service call throws, so a later pass can pick
                    ' the id up again.
                    m_sppInWork.Remove(request.Id.ToString)
                End SyncLock
            End Try

        End If

        Return successful
    End Function

    ''' <summary>
    ''' Local plausibility check before anything is sent. A request processed 500 times or more is
    ''' rejected with the feedback code ending in -002. Otherwise product code, expiry date, batch
    ''' and serial number are checked in turn, and any failure sets the code ending in -003. Once a
    ''' group fails, later groups are skipped.
    ''' </summary>
    Private Function IsAllowedSendNGDA(request As SecurPharmDataRequest, response As SecurPharmDataResponse) As Boolean
        Dim allowedNGDA As Boolean = True
        ' Umlauts and ß are not allowed in batch or serial number.
        Dim chars As Regex = New Regex("[ÄÖÜäöüß]")

        If request.ProcessingCount >= 500 Then
            allowedNGDA = False
            response.CodeRueckmeldung = "ZENTENOR-002"
        End If

        If allowedNGDA Then

            Select Case request.Kodierschema
                Case "PPN"
                    ' A PPN must be 12 digits, start with 11, and end with the two-digit checksum
                    ' of its first 10 characters. For example "1100000000" has checksum 21, so
                    ' "110000000021" passes.
                    If request.Produktcode.Length <> 12 OrElse Not IsNumeric(request.Produktcode) Then
                        allowedNGDA = False
                    Else

                        If request.Produktcode.Substring(0, 2) <> "11" Then
                            allowedNGDA = False
                        Else
                            Dim check = request.Produktcode.Substring(10, 2)
                            If check <> GetCheckSumPPN(request.Produktcode) Then
                                allowedNGDA = False
                            End If
                        End If
                    End If

                Case "GTIN"
                    ' A GTIN must be 14 digits whose last digit is the check digit over the first
                    ' 13. For example "1000000000000" gives check digit 7, so "10000000000007"
                    ' passes.
                    If request.Produktcode.Length <> 14 OrElse Not IsNumeric(request.Produktcode) Then
                        allowedNGDA = False
                    Else
                        Dim check = request.Produktcode.Substring(13, 1)
                        If check <> GetCheckSumGTIN(request.Produktcode) Then
                            allowedNGDA = False
                        End If
                    End If
                Case Else
                    allowedNGDA = False
            End Select

            If allowedNGDA Then
                ' ExpiryDateString is YYMMDD, with the year read as 20YY. A day of 00 means month
                ' precision, so only year*100+month is compared with today's year plus 20 and
                ' month. Otherwise the full YYYYMMDD number is compared with today shifted by 20
                ' years. Anything later is rejected, and there is no lower bound.
                If request.ExpiryDateString.Length <> 6 OrElse Not IsNumeric(request.ExpiryDateString) Then
                    allowedNGDA = False
                Else

                    Dim actualVerificationDate As Integer
                    Dim maxVerificationDate As Integer
                    Dim dtToday As Date = Date.Today
                    Dim year As Integer = CInt(request.ExpiryDateString.Substring(0, 2)) + 2000
                    Dim month As Integer = CInt(request.ExpiryDateString.Substring(2, 2))
                    Dim day As Integer = CInt(request.ExpiryDateString.Substring(4, 2))

                    If day = 0 Then

                        actualVerificationDate = year * 100 + month
                        maxVerificationDate = (dtToday.Year + 20) * 100 + dtToday.Month

                    Else

                        actualVerificationDate = year * 10000 + month * 100 + day
                        maxVerificationDate = (dtToday.Year + 20) * 10000 + dtToday.Month * 100 + dtToday.Day
                    End If

                    If actualVerificationDate > maxVerificationDate Then
                        allowedNGDA = False
                    End If

                End If

            End If

            If allowedNGDA Then
                ' The batch may be empty but must be at most 20 characters; the serial number must
                ' be 1 to 20 characters.
                If request.Chargeninformation.Length > 20 OrElse chars.IsMatch(request.Chargeninformation) Then
                    allowedNGDA = False
                End If
            End If

            If allowedNGDA Then
                If IsNothing(request.Seriennummer) OrElse request.Seriennummer.Length > 20 OrElse request.Seriennummer.Length = 0 OrElse chars.IsMatch(request.Seriennummer) Then
                    allowedNGDA = False
                End If
            End If

            If Not allowedNGDA Then
                response.CodeRueckmeldung = "ZENTENOR-003"
            End If
        End If
        Return allowedNGDA
    End Function

    ''' <summary>
    ''' Weights the character codes (not the digit values) of the first 10 characters by 2 to 11,
    ''' takes the sum mod 97 and pads to two digits. Example: for "1100000000", 49*2 + 49*3 +
    ''' 48*(4+…+11) = 245 + 2880 = 3125, and 3125 mod 97 = 21, giving "21".
    ''' </summary>
    Private Function GetCheckSumPPN(ppn As String) As String
        Dim checkSumFaktor As Integer() = {2, 3, 4, 5, 6, 7, 8, 9, 10, 11}
        Dim checkSum As Integer = 0

        For x As Integer = 0 To 9
            checkSum += Asc(ppn.Substring(x, 1)) * checkSumFaktor(x)
        Next

        Dim checkDigit = checkSum Mod 97

        Return checkDigit.ToString("00")
    End Function

    ''' <summary>
    ''' Weights the first 13 digits 3,1,3,… from the left and takes the sum mod 10. The check digit
    ''' is 10 minus that remainder, or 0 when the remainder is 0. Example: "1000000000000" sums to
    ''' 3, so the check digit is 7.
    ''' </summary>
    Private Function GetCheckSumGTIN(gtin As String) As String
        Dim checkSumFaktor As Integer() = {3, 1, 3, 1, 3, 1, 3, 1, 3, 1, 3, 1, 3}
        Dim checkSum As Integer = 0

        For x As Integer = 0 To 12
            checkSum += CInt(gtin.Substring(x, 1)) * checkSumFaktor(x)
        Next

        Dim checkDigit = checkSum Mod 10
        If checkDigit <> 0 Then
            checkDigit = 10 - checkDigit
        End If

        Return checkDigit.ToString("0")
    End Function

    ''' <summary>
    ''' Builds m_configList from the Certificate nodes of the configuration XML and saves the list
    ''' back to the database. A certificate that fails to initialize is still added, with its
    ''' message in CertificateErrorMsg, which makes the other methods skip that client. Returns
    ''' False if any certificate failed or the save returned Err. With no Certificate nodes it
    ''' returns True without saving.
    ''' </summary>
    Private Function InitConfigList(xmlConfig As String) As Boolean

        Dim configOk As Boolean = True
        Dim node As XmlNode
        Dim assemblyPath As String = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)

        Dim xmlDocConfig As New XmlDocument

        xmlDocConfig.LoadXml(xmlConfig)

        Dim certificateNodes As XmlNodeList = xmlDocConfig.DocumentElement.SelectNodes("Certificate")
        Dim count As Integer = certificateNodes.Count

        If count > 0 Then

            For c As Integer = 0 To count - 1

                Dim certificateNode = certificateNodes.Item(c)

                Dim config = New SecurPharmConfig

                ' Id, ClientId and Client are required. If any is missing, the node throws out of
                ' this method, and Init then only logs the error.
                config.Id = certificateNode.SelectSingleNode("Id").FirstChild.Value
                config.ClientId = certificateNode.SelectSingleNode("ClientId").FirstChild.Value
                config.Client = certificateNode.SelectSingleNode("Client").FirstChild.Value

                node = certificateNode.SelectSingleNode("CertificateFile")
                ' Certificate files are expected in a Certificate subfolder next to this assembly.
                If Not IsNothing(node) Then config.CertificateFile = assemblyPath + "\Certificate\" + node.FirstChild.Value

                node = certificateNode.SelectSingleNode("CertificateTAN")
                If Not IsNothing(node) Then config.CertificateTAN = node.FirstChild.Value

                node = certificateNode.SelectSingleNode("CertificateFileBase64")
                If Not IsNothing(node) Then config.CertificateBase64 = node.FirstChild.Value

                node = certificateNode.SelectSingleNode("CertificateTANCrypt")
                If Not IsNothing(node) Then config.CertificateTANCrypt = node.FirstChild.Value

                Try
                    config.InitCertificate()
                Catch ex As Exception
                    config.CertificateErrorMsg = ex.Message
                    ' A failed certificate is marked not to be saved to the database
                    ' configuration.
                    config.SaveConfigDb = False
                    configOk = False
                    JALRERA.Common.Log.Error(ex)
                End Try

                ' Added without taking the list lock; this runs inside Init before the loops are
                ' started.
                m_configList.Add(config)

            Next

            If m_db.SaveConfig(m_configList) = SecurPharmDB.ConstReturn.Err Then
                configOk = False
            End If

        End If

        m_configListInitiated = True
        Return configOk
    End Function

    ''' <summary>
    ''' Handles an NGDA_Certificate request. It collects the client and certificate fields, makes
    ''' sure both the plain and the encrypted TAN are set, and lets the service download the
    ''' certificate. On success it replaces the client's entry in m_configList. The response carries
    ''' status, download message, Base64 certificate, encrypted TAN and validity dates, and is
    ''' written even when the download failed.
    ''' </summary>
    Private Function DownloadCertificate(ByVal xmlNodeRequest As XmlNode, ByRef xmlResponse As String) As Boolean
        Dim successful As Boolean = True
        Dim service As SecurPharmService

        Dim config As New SecurPharmConfig
        Dim node As XmlNode


        node = xmlNodeRequest.SelectSingleNode("Id")
        If Not IsNothing(node) Then config.Id = node.FirstChild.Value

        node = xmlNodeRequest.SelectSingleNode("Client")
        If Not IsNothing(node) Then config.Client = node.FirstChild.Value

        node = xmlNodeRequest.SelectSingleNode(ConstXml.Element__ClientId)
        If Not IsNothing(node) Then config.ClientId = node.FirstChild.Value

        node = xmlNodeRequest.SelectSingleNode("CertificateServer")
        If Not IsNothing(node) Then config.CertificateServer = node.FirstChild.Value

        node = xmlNodeRequest.SelectSingleNode(ConstXml.Element__CertificateId)
        If Not IsNothing(node) Then config.CertificateId = node.FirstChild.Value

        node = xmlNodeRequest.SelectSingleNode("CertificateTAN")
        If Not IsNothing(node) Then config.CertificateTAN = node.FirstChild.Value

        node = xmlNodeRequest.SelectSingleNode("CertificateTANCrypt")
        If Not IsNothing(node) Then config.CertificateTANCrypt = node.FirstChild.Value

        ' Only one TAN form is needed as input: a plain TAN is encrypted for the response, and an
        ' encrypted one is decrypted for the download.
        If String.IsNullOrEmpty(config.CertificateTANCrypt) Then
            Dim tripleDESCrypt As New TripleDESCrypt
            config.CertificateTANCrypt = tripleDESCrypt.EncryptData(config.CertificateTAN)
        Else
            Dim tripleDESCrypt As New TripleDESCrypt
            config.CertificateTAN = tripleDESCrypt.DecryptData(config.CertificateTANCrypt)
        End If

        service = New SecurPharmService

        Try
            service.ProxyServerAddress = Me.ProxyServerAddress
            service.ProxyServerPort = Me.ProxyServerPort
            service.ProxyServerUser = Me.ProxyServerUser
            service.ProxyServerPwd = Me.ProxyServerPwd

            ' Only the proxy settings are copied to the service; the download uses the fields
            ' gathered in config.
            If service.DownloadCertificate(config) Then

                ' The replacement happens under the list lock, so readers that lock the list see
                ' either the old or the new entry. Matching is by Id, so an unknown Id simply adds
                ' a new entry.
                SyncLock m_configList
                    Dim c = m_configList.Find(Function(x) x.Id = config.Id)
                    If Not IsNothing(c) Then m_configList.Remove(c)

                    config.InitCertificate()

                    m_configList.Add(config)
                End SyncLock

            Else
                successful = False
            End If

            ' The document is written to a string, and xmlResponse is read only after the inner
            ' Using has closed the XmlWriter, so all output has been flushed.
            Using outputWriter As New StringWriterUtf8
                Using writer As XmlWriter = XmlWriter.Create(outputWriter)
                    writer.WriteStartDocument()
                    writer.WriteStartElement(ConstXml.Node__Response)
                    ' Return wraps Status and Msg; the certificate fields follow as its siblings
                    ' under Response.
                    writer.WriteStartElement(ConstXml.Node__Return)
                    XmlWriteElementBoolean(writer, ConstXml.Element__Status, successful)
                    XmlWriteElementString(writer, ConstXml.Element__Msg, config.CertificateDownloadMsg)
                    writer.WriteEndElement()
                    XmlWriteElementString(writer, ConstXml.Element__CertificateFileBase64, config.CertificateBase64)
                    XmlWriteElementString(writer, ConstXml.Element__CertificateTANCrypt, config.CertificateTANCrypt)
                    XmlWriteElementDate(writer, ConstXml.Element__CertificateValidFrom, config.CertificateValidFrom)
                    XmlWriteElementDate(writer, ConstXml.Element__CertificateValidTo, config.CertificateValidTo)
                    writer.WriteEndElement()
                    writer.WriteEndDocument()
                End Using
                xmlResponse = outputWriter.ToString
            End Using

        Catch ex As Exception
            successful = False
            JALRERA.Common.Log.Error(ex)
        End Try

        Return successful

    End Function

#Region " Structures "

    ''' <summary>
    ''' Element names used in requests and responses. ProcessRequest matches root names as literal
    ''' strings, so these constants and those literals must be kept in step.
    ''' </summary>
    Public Structure ConstXml
        Public Const Node__AuthenticateRequest = "AuthenticateRequest"
        Public Const Node__Certificate = "Certificate"
        Public Const Node__NGDA_Certificate = "NGDA_Certificate"
        Public Const Node__Notification = "Notification"
        Public Const Node__Request = "Request"
        Public Const Node__PingRequest = "PingRequest"
        Public Const Node__VersionRequest = "VersionRequest"

        Public Const Node__Response = "Response"
        Public Const Node__Return = "Return"
        Public Const Element__CertificateFile = "CertificateFile"
        Public Const Element__CertificateFileBase64 = "CertificateFileBase64"
        Public Const Element__CertificateTAN = "CertificateTAN"
        Public Const Element__CertificateTANCrypt = "CertificateTANCrypt"
        Public Const Element__CertificateValidFrom = "CertificateValidFrom"
        Public Const Element__CertificateValidTo = "CertificateValidTo"
        Public Const Element__Client = "Client"
        Public Const Element__ClientId = "ClientId"
        Public Const Element__Id = "Id"
        Public Const Element__Status = "Status"
        Public Const Element__Msg = "Msg"
        Public Const Element__CertificateId = "CertificateId"
        Public Const Element__CertificateServer = "CertificateServer"
    End Structure

#End Region


End Class
