Imports System.Net
Imports System.ServiceModel
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization
Imports JALRERA.Common

'Interface für den OnSite Proxy
Public Class WholesaleProxy

    Public Enum PartnerType
        Unknown
        Solraro
    End Enum

    ''' <summary>
    ''' GetRequestType derives these values from the request's Type element; any unrecognized text
    ''' becomes UnknownRequest.
    ''' </summary>
    Public Enum RequestType
        UnknownRequest
        GetConfiguration
        SetConfiguration
        Bestandsabfrage
        Bestellung
        LieferscheinListe
        LieferscheinDetail
        Ping
        Vertragsdaten
        Lieferavis
        Lieferavis_bestaetigen
    End Enum

    ''' <summary>
    ''' WithEvents lets Init attach HandleRequest to OnProcessRequest; each incoming HTTP request is
    ''' routed through that handler.
    ''' </summary>
    Private WithEvents m_httpServer As HttpServer
    Private m_Server As JALRERA.Common.Server
    Private m_nPort As Integer = 8020
    ''' <summary>
    ''' Shared template built once by the shared constructor. After ToString, {0} takes the result
    ''' text and {1} the concatenated Partner entries, both filled by GetConfiguration through
    ''' String.Format.
    ''' </summary>
    Private Shared m_outerResponse
    ''' <summary>
    ''' Per-instance template for one Partner entry: {0} is the dictionary key (partner name or
    ''' server number) and {1} the handler's configuration details.
    ''' </summary>
    Private xPartnerResponse

    Shared Sub New()
        ' The braces inside the XML literal are plain text, not embedded expressions; they only
        ' become String.Format placeholders after ToString.
        m_outerResponse =
                     <?xml version="1.0" encoding="UTF-8"?>
                     <Response>
                         <Result>{0}</Result>
                         <Type>GetConfiguration</Type>
                         <PartnerList>
                             {1} 
                             </PartnerList>
                     </Response>
    End Sub

    Public Sub New()
        xPartnerResponse = <Partner><Name>{0}</Name>{1}</Partner>
    End Sub

    ''' <summary>
    ''' Init reads this when it creates the server, so a change after a successful Init does not
    ''' move the listening port.
    ''' </summary>
    Public Property Port As Integer
        Get
            Return m_nPort
        End Get
        Set(value As Integer)
            m_nPort = value
        End Set
    End Property


    ''' <summary>
    ''' Returns True only on the call that creates the server. It returns False when a server
    ''' already exists, or when construction throws, in which case the message is logged.
    ''' </summary>
    Public Function Init() As Boolean
        Try
            If m_Server Is Nothing Then
                m_Server = New JALRERA.Common.Server(m_nPort)
                m_httpServer = New HttpServer(m_Server)
                ' Removing before adding keeps HandleRequest attached at most once.
                RemoveHandler m_httpServer.OnProcessRequest, AddressOf HandleRequest
                AddHandler m_httpServer.OnProcessRequest, AddressOf HandleRequest
                Log.Info("SecurityProtocol: " + Me.GetType().FullName + ":" + System.Net.ServicePointManager.SecurityProtocol.ToString + " in use")
                Return True
            End If
        Catch ex As Exception
            Log.ErrorFormat("WholesaleProxy: Init: {0}", ex.Message)
        End Try
        Return False
    End Function

    Private Sub HandleRequest(request As HttpRequest, ByRef response As String, ByRef contentType As String)
        Try
            ' Locking on the server object means requests arriving through HandleRequest are
            ' processed one at a time, including the partner calls they trigger.
            SyncLock m_httpServer
                contentType = "text/xml"
                ' The raw query string is parsed as the request XML, and the resulting string is
                ' passed back through the ByRef parameter.
                response = ProcessRequest(request.QueryString)
            End SyncLock
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Verarbeitung eines Requests und Ausführung.
    ''' Alle Requests sollten Fehlermeldungen als ERROR XML zurückgeben.
    ''' Alle Request (Anfrage und Response) haben ein XML PartnerResponseMessage-Format.
    ''' </summary>
    ''' <param name="qs"></param>
    ''' <returns>Nachricht als XML</returns>
    Public Function ProcessRequest(qs) As String
        ' These types skip the preliminary connection test, because they either only touch
        ' configuration or are themselves the test.
        Dim ohneVerbindungstest As Integer() = {RequestType.GetConfiguration, RequestType.SetConfiguration, RequestType.Ping}
        Dim nRequestType As WholesaleProxy.RequestType
        Dim doc As XmlDocument = New XmlDocument
        ' A null XmlResolver keeps LoadXml from resolving external DTDs or entities referenced by
        ' the request.
        doc.XmlResolver = Nothing
        Try
            doc.LoadXml(qs)
        Catch ex As Exception
            Dim s = "XML Request ungueltig: " + qs.ToString + vbCrLf + "Exception: " + ex.Message
            If Not IsNothing(ex.InnerException) Then s &= vbCrLf + "InnerException: " + ex.InnerException.Message
            ' A parse failure returns error code -1. ErrorText carries the raw input plus the
            ' exception and inner-exception messages.
            Return ErrorXml(-1, s)
        End Try
        Try
            nRequestType = GetRequestType(doc)
            Log.Info(String.Format("Eingehender Request vom Typ '{0}' ausgeführt.", nRequestType.ToString))

            ' For any other type whose PartnerType is msv3 (compared case-insensitively),
            ' PingPartner runs with the real request type. Its return value is discarded, but a
            ' failed test throws; the catch below turns that into ErrorXml(-1, message), so the
            ' actual request never runs.
            If Not ohneVerbindungstest.Contains(nRequestType) Then
                If (GetPartnerType(doc) = "msv3") Then
                    Log.Info(String.Format("Es wird ein vorangestellter Verbindungstest für den Requesttyp '{0}' ausgeführt.", nRequestType.ToString))
                    PingPartner(doc, nRequestType)
                End If
            End If

            Select Case nRequestType
                Case RequestType.GetConfiguration
                    Return GetConfiguration(doc)
                Case RequestType.SetConfiguration
                    Return SetConfiguration(doc)
                Case RequestType.Ping
                    Return PingPartner(doc)
                Case RequestType.Bestandsabfrage
                    Return Bestandsabfrage(doc)
                Case RequestType.LieferscheinListe
                    Return Lieferscheinliste(doc)
                Case RequestType.LieferscheinDetail
                    Return LieferscheinDetail(doc)
                Case RequestType.Bestellung
                    Return Bestellung(doc)
                Case RequestType.Vertragsdaten
                    Return Vertragsdaten(doc)
                Case RequestType.Lieferavis
                    Return Lieferavis(doc)
                Case RequestType.Lieferavis_bestaetigen
                    Return Lieferavis_bestaetigen(doc)
                Case Else
                    ' Any Type text not matched by GetRequestType ends here as UnknownRequest.
                    Return ResultErrorXml("Unknown Request")
            End Select
        Catch ex As Exception
            Return ErrorXml(-1, ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Builds an error response and writes it to the log before returning it.
    ''' </summary>
    Public Function ErrorXml(code As Integer, Optional text As String = "") As String
        ' The XML declaration is prepended by hand because XElement.ToString omits it.
        Dim s As String = "<?xml version=""1.0"" encoding=""UTF-8""?>" + vbCrLf
        Dim xml =
            <Response>
                <Result>Error</Result>
                <ErrorCode>{0}</ErrorCode>
                <ErrorText>{1}</ErrorText>
            </Response>
        Dim mysg = String.Format(s + xml.ToString(), code, text)
        Log.Error(mysg, "WholeSale")
        Return mysg
    End Function

    ''' <summary>
    ''' sXml is inserted as a raw fragment after Result OK. For example,
    ''' "&lt;Type&gt;Ping&lt;/Type&gt;" yields a Response holding Result OK followed by that
    ''' element.
    ''' </summary>
    Public Function ResultOkXml(sXml As String) As String
        Dim s As String = "<?xml version=""1.0"" encoding=""UTF-8""?>" + vbCrLf
        Dim xml =
            <Response>
                <Result>OK</Result>
  {0}
</Response>
        Return String.Format(s + xml.ToString(), sXml)
    End Function

    ''' <summary>
    ''' Same layout as ResultOkXml but with Result Error, and the message is logged as well.
    ''' </summary>
    Public Function ResultErrorXml(sXml As String) As String
        Dim s As String = "<?xml version=""1.0"" encoding=""UTF-8""?>" + vbCrLf
        Dim xml =
            <Response>
                <Result>Error</Result>
  {0}
</Response>
        Dim mysg = String.Format(s + xml.ToString(), sXml)
        Log.Error(mysg, "WholeSale")
        Return mysg
    End Function

    ''' <summary>
    ''' Example: XmlText("ErrorDetail", "x") returns "&lt;ErrorDetail&gt;x&lt;/ErrorDetail&gt;".
    ''' </summary>
    Public Function XmlText(sLabel As String, sText As String) As String
        Return String.Format("<{0}>{1}</{0}>", sLabel, sText)
    End Function

    ''' <summary>
    ''' Matching is case-insensitive because the text is lowercased first, so "Bestellung" and
    ''' "BESTELLUNG" both map to Bestellung.
    ''' </summary>
    Public Function GetRequestType(doc As XmlDocument) As RequestType
        Dim nh As New NodeHelper(doc, "Request")
        Dim s As String = nh.String("Type").ToLower()
        Select Case s
            Case "getconfiguration" : Return RequestType.GetConfiguration
            Case "setconfiguration" : Return RequestType.SetConfiguration
            Case "bestandsabfrage" : Return RequestType.Bestandsabfrage
            Case "bestellung" : Return RequestType.Bestellung
            Case "lieferscheinliste" : Return RequestType.LieferscheinListe
            Case "lieferscheindetail" : Return RequestType.LieferscheinDetail
            Case "vertragsdaten" : Return RequestType.Vertragsdaten
            Case "lieferavis" : Return RequestType.Lieferavis
            Case "ping" : Return RequestType.Ping
            Case "lieferavis_bestaetigen" : Return RequestType.Lieferavis_bestaetigen
            Case Else
                Return RequestType.UnknownRequest
        End Select
    End Function

    ''' <summary>
    ''' Returned lowercased so callers can compare against "solraro", "msv3" and "".
    ''' </summary>
    Public Function GetPartnerType(doc As XmlDocument) As String
        Dim nh As New NodeHelper(doc, "Request")
        Dim s As String = nh.String("PartnerType").ToLower()
        Return s
    End Function

    Public Function PingPartner(doc As XmlDocument) As String
        Return PingPartner(doc, RequestType.Ping)
    End Function

    ''' <summary>
    ''' reqType only matters when an msv3 test fails. For Ping the method returns an error response;
    ''' for any other type it throws, so ProcessRequest drops the pending request.
    ''' </summary>
    Public Function PingPartner(doc As XmlDocument, reqType As RequestType) As String
        Dim sType As String = GetPartnerType(doc)
        Select Case sType
            Case "solraro"
                Dim sResult = "<Type>Ping</Type><PartnerType>SOLRARO</PartnerType>"
                Dim sError As String = ""
                If SolraroHandler.PingBestandsabfrageApotheke(sError) Then
                    Return ResultOkXml(sResult)
                Else
                    Return ResultErrorXml(<ErrorDetail>
                                              <%= sError %>
                                          </ErrorDetail>.ToString)
                End If

            Case "msv3"
                Dim resOkXml = ""
                resOkXml &= "<Type>Ping</Type>"
                resOkXml &= "<PartnerType>MSV3</PartnerType>"
                ' {0} is filled with the server id and {1} with the answer XML from
                ' VerbindungTesten.
                resOkXml &= "<Srv>{0}</Srv>"
                resOkXml &= "{1}"

                Dim resErrorXml As String = <ErrorDetail>
                      {0}
                    </ErrorDetail>.ToString

                Dim sAnswerXml As String = ""
                Dim nh As New NodeHelper(doc, "Request")
                ' The Srv element of the request decides which wholesaler connection
                ' WholesaleHandler tests.
                Dim srv As String = nh.String("Srv")
                Dim handler As WholesaleHandler = New WholesaleHandler(srv)
                If handler.VerbindungTesten(sAnswerXml) Then
                    Return ResultOkXml(String.Format(resOkXml, srv.ToString, sAnswerXml))
                Else
                    If (reqType <> RequestType.Ping) Then
                        Throw New Exception("Der vorangegangene Verbindungstest war nicht erfolgreich.")
                    Else
                        ' A failed Ping returns the same Type/PartnerType/Srv/answer content as a
                        ' success would, but wrapped with Result Error.
                        resErrorXml = String.Format(resOkXml, srv.ToString, sAnswerXml)
                        Return ResultErrorXml(resErrorXml)
                    End If
                End If
            ' An empty PartnerType is a bare liveness check: it answers OK with Type Ping and
            ' contacts no partner.
            Case ""
                Dim xml = <Type>Ping</Type>
                Return ResultOkXml(xml)
            Case Else
                Return ResultErrorXml(XmlText("ErrorDetail", String.Format("Unknown PartnerType :'{0}'", sType)))
        End Select

    End Function

    ''' <summary>
    ''' GetConfiguration only calls ToString on this shared instance, so concurrent readers never
    ''' modify it.
    ''' </summary>
    Public Shared ReadOnly Property OuterResponse As XDocument
        Get
            Return m_outerResponse
        End Get
    End Property

    '
    ' Hole 'Konfiguration' des Plugins
    '
    Public Function GetConfiguration(doc As XmlDocument) As String
        ' Each Partner under Request/PartnerList is answered once. A solraro entry is keyed by its
        ' name and any other entry by its Srv number, and a later entry with the same key
        ' overwrites an earlier one. With Srv 3 listed twice, only one Partner element is
        ' returned. A missing or empty list still yields Result OK with an empty PartnerList.
        Dim xResponse As XDocument = OuterResponse
        Dim nhPartnerList As New NodeHelper(doc, "Request/PartnerList")
        Dim xNodes = nhPartnerList.Nodes("Partner")
        Dim dictResponses As New Dictionary(Of String, String)
        If (Not IsNothing(xNodes)) Then
            For Each node In xNodes
                Dim nh As New NodeHelper(node)
                Dim sPartnerName = nh.String("Name")
                Select Case sPartnerName.ToLower
                    Case "solraro"
                        dictResponses(sPartnerName) = SolraroHandler.GetConfigurationDetailsResponse()
                    Case Else
                        ' Srv is converted implicitly to Integer; a non-numeric value throws, and
                        ' ProcessRequest reports it as ErrorXml(-1, message).
                        Dim srv As Integer = nh.String("Srv")
                        dictResponses(srv) = WholesaleHandler.GetConfigurationDetailsResponse(srv)
                End Select
            Next
        End If
        Dim output As String = ""
        For Each key In dictResponses.Keys
            output &= String.Format(xPartnerResponse.ToString, key, dictResponses(key))
        Next
        Return String.Format(xResponse.ToString, "OK", output)
    End Function

    '
    ' Setze die 'Konfiguration' des Plugins (bzw. des Servers)
    '
    Public Function SetConfiguration(doc As XmlDocument) As String
        ' Whole Partner nodes named solraro or msv3 are handed to their handler, and other names
        ' are skipped. The reply is OK unless a handler throws, in which case ProcessRequest
        ' returns the error instead.
        Dim nhPartnerList As New NodeHelper(doc, "Request/PartnerList")
        Dim xNodes = nhPartnerList.Nodes("Partner")
        If (Not IsNothing(xNodes)) Then
            For Each node In xNodes
                Dim nh As New NodeHelper(node)
                Select Case nh.String("Name").ToLower
                    Case "solraro"
                        SolraroHandler.SetConfigurationDetails(node)
                    Case "msv3"
                        Dim srv As Integer = nh.String("Srv")
                        WholesaleHandler.SetConfiguration(node)
                    Case Else

                End Select
            Next
        End If
        Return ResultOkXml("<Type>SetConfiguration</Type>")
    End Function

    ''' <summary>
    ''' Routes by lowercased PartnerType. For msv3, a new WholesaleHandler is built per request for
    ''' the server id that GetSrvId reads from the document; an unknown type returns ResultErrorXml
    ''' naming that type.
    ''' </summary>
    Public Function Bestandsabfrage(doc As XmlDocument) As String
        Dim sType As String = GetPartnerType(doc)
        Dim sResult As String = ""
        Select Case sType
            Case "solraro"
                sResult = SolraroHandler.DoBestandsabfrage(doc)
            Case "msv3"
                Dim srv As String = WholesaleHandler.GetSrvId(doc)
                Dim handler As WholesaleHandler = New WholesaleHandler(srv)
                sResult = handler.VerfuegbarkeitAnfragen(doc)
            Case Else
                sResult = ResultErrorXml(XmlText("ErrorDetail", String.Format("Unknown PartnerType :'{0}'", sType)))

        End Select
        Return sResult
    End Function

    ''' <summary>
    ''' Routing matches Bestandsabfrage, but for any other partner type the initial empty string is
    ''' returned as the response.
    ''' </summary>
    Public Function Bestellung(doc As XmlDocument) As String
        Dim sType As String = GetPartnerType(doc)
        Dim sResult As String = ""
        Select Case sType
            Case "solraro"
                sResult = SolraroHandler.DoBestellung(doc)
            Case "msv3"
                Dim srv As String = WholesaleHandler.GetSrvId(doc)
                Dim handler As WholesaleHandler = New WholesaleHandler(srv)
                sResult = handler.DoBestellung(doc)
            Case Else

        End Select
        Return sResult
    End Function

    Private Function Lieferscheinliste(doc As XmlDocument) As String
        'nur Solraro
        Return SolraroHandler.DoLieferscheinListe(doc)
    End Function

    Private Function LieferscheinDetail(doc As XmlDocument) As String
        'nur Solraro
        Return SolraroHandler.DoLieferscheinDetail(doc)
    End Function

    ''' <summary>
    ''' Vertragsdaten, Lieferavis and Lieferavis_bestaetigen ignore PartnerType and always use a new
    ''' WholesaleHandler for the server id in the request.
    ''' </summary>
    Private Function Vertragsdaten(doc As XmlDocument) As String
        Dim srv As String = WholesaleHandler.GetSrvId(doc)
        Dim handler As WholesaleHandler = New WholesaleHandler(srv)
        Return handler.GetVertragsdaten(doc)
    End Function

    Private Function Lieferavis(doc As XmlDocument) As String
        Dim srv As String = WholesaleHandler.GetSrvId(doc)
        Dim handler As WholesaleHandler = New WholesaleHandler(srv)
        Return handler.GetLieferavis(doc)
    End Function

    Private Function Lieferavis_bestaetigen(doc As XmlDocument) As String
        Dim srv As String = WholesaleHandler.GetSrvId(doc)
        Dim handler As WholesaleHandler = New WholesaleHandler(srv)
        Return handler.GetLieferavis_bestaetigen(doc)
    End Function

End Class
