Imports System.Net
Imports System.ServiceModel
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.ServiceModel.Description
Imports JALRERA
Imports JALRERA.Common
Imports System.Text
Imports System.Xml
Imports System.Xml.Linq
Imports JALRERA.Service.Core
Imports WholesalePlugin.SolraroBestandsabfrage
Imports WholesalePlugin.SolraroBestellung

''' <summary>
''' Bridges the host's XML request documents to a wholesaler's stock-query and ordering SOAP
''' services, and to its delivery-note HTTP downloads. Shared connection settings start from field
''' defaults. They are replaced from an INI file next to the application when the type is first
''' used, and reloaded whenever configuration is read or written, all under one lock.
''' DoBestandsabfrage and DoBestellung parse positions from a Request document, send them in chunks
''' of at most 50 through a generated port client, and rebuild the replies as a Response document
''' through the per-position helpers. DoLieferscheinListe and DoLieferscheinDetail fill URL
''' placeholders and fetch raw text through GetSolraroFile, and the caught failures of all four Do
''' methods come back as error XML strings from Xmltools.
''' </summary>
Public Class SolraroHandler
    ''' <summary>
    ''' Path of the INI file, and also the object that every SyncLock in this class locks on. Shared
    ''' field initializers run in declaration order before the shared constructor body, so it is set
    ''' before ReadSettingsFromIni first runs.
    ''' </summary>
    Private Shared m_sIniFile As String = Tools.GetApplicationPath & "\SOLRARO.INI"
    ' Kennung für Credit-Beleg
    Private Const WawiKennungBririra As Integer = 1005601

    ''' <summary>
    ''' Default system ID, used until the INI's Header/SystemID replaces it.
    ''' </summary>
    Private Shared m_sSystemId As String = "1234567"
    ''' <summary>
    ''' Numeric copy of the system ID. ReadSettingsFromIni updates it only when the INI value is
    ''' numeric, so a non-numeric entry leaves the previous number in place.
    ''' </summary>
    Private Shared m_nSystemId_IDF As Long = CLng(m_sSystemId)

    'Alle Verfügbaren
    Private Shared m_sUsernameBestand As String = m_nSystemId_IDF.ToString()
    Private Shared m_sPwdBestand As String = "<password>"
    ''' <summary>
    ''' Endpoint defaults apply only while no INI file exists. Once the file exists, every section
    ''' value replaces them, even an empty one.
    ''' </summary>
    Private Shared m_sServiceBestand As String = "https://203.0.113.10/webservice/baa/v1/WebServiceBestandsabfrageApotheke"

    ''' <summary>
    ''' The default user names are the system ID as text. The INI's Username values overwrite them
    ''' and need not match that ID.
    ''' </summary>
    Private Shared m_sUsernameBestellung As String = m_nSystemId_IDF.ToString()
    Private Shared m_sPwdBestellung As String = "<password>"
    Private Shared m_sServiceBestellung As String = "https://203.0.113.10/webservice/bstl/v1/WebServiceBestellungApotheke"

    ''' <summary>
    ''' The delivery-note list has no default user or password, so these stay Nothing until an INI
    ''' file is read.
    ''' </summary>
    Private Shared m_sUsernameLieferscheinListe As String
    Private Shared m_sPwdLieferscheinListe As String
    Private Shared m_sServiceLieferscheinListe As String = "https://elvisi.solraro.de/kunde/@Kundennummer/lieferavis/"

    Private Shared m_sUsernameLieferscheinDetail As String
    Private Shared m_sPwdLieferscheinDetail As String
    Private Shared m_sServiceLieferscheinDetail As String = "https://elvisi.solraro.de/kunde/@Kundennummer/lieferavis/@ID.xml"

    ''' <summary>
    ''' Proxy settings come from the host's Settings store, not from the INI, but
    ''' ReadSettingsFromIni reads them only when the INI file exists. They go to the SOAP client
    ''' factories, and through m_proxy to GetSolraroFile.
    ''' </summary>
    Private Shared m_sOnSiteProxyServerAddress As String = ""
    Private Shared m_nOnSiteProxyServerPort = 0
    Private Shared m_sOnSiteProxyServerUser As String = ""
    Private Shared m_sOnSiteProxyServerPwd As String = ""
    ''' <summary>
    ''' Assigned only when a proxy address is configured. While this is Nothing, GetSolraroFile
    ''' leaves the request's default proxy in place.
    ''' </summary>
    Private Shared m_proxy As WebProxy

    'Rückantwort Konfigdetails
    Private Shared xSolraRoConfHeader = <Header>
                                                 <SystemID>{0}</SystemID>
                                             </Header>

    ''' <summary>
    ''' These XML literals are used as String.Format templates. ToString() yields their markup with
    ''' the {0} placeholders as plain text, and GetConfigurationDetailsResponse then fills in
    ''' escaped values.
    ''' </summary>
    Private Shared xSolraRoConfDetails = <Details>
      {0}
    </Details>

    ''' <summary>
    ''' Formatted once per service section. Its Type value becomes the INI section name when
    ''' SetConfigurationDetails writes the setup back.
    ''' </summary>
    Private Shared xSolraRoConfDetailsSetup = <Setup>
                                                       <Type>{0}</Type>
                                                       <Username>{1}</Username>
                                                       <Pwd>{2}</Pwd>
                                                       <Service>{3}</Service>
                                                   </Setup>

    ''' <summary>
    ''' Loads the INI settings before any shared member of the class is first used, so the Do
    ''' methods start with the file's values.
    ''' </summary>
    Shared Sub New()
        ReadSettingsFromIni()
    End Sub

    ''' <summary>
    ''' One requested line parsed from the incoming document. DrugCode stays a string until it is
    ''' converted to a Long for the service call.
    ''' </summary>
    Public Class Position
        Public Property DrugCode As String
        Public Property Quantity As Decimal
    End Class

    ''' <summary>
    ''' Private, so outside code cannot create instances.
    ''' </summary>
    Private Sub New()

    End Sub

    ''' <summary>
    ''' Opens a stock-query client and calls its ping operation. Returns True on success; otherwise
    ''' returns False and puts the exception message in sError, which is left untouched on success.
    ''' </summary>
    Public Shared Function PingBestandsabfrageApotheke(ByRef sError As String) As Boolean

        ServiceExtension.AcceptAllCertificates()
        ' The client is created outside the Try, so a failure while building it propagates to the
        ' caller instead of landing in sError.
        Dim client = ServiceExtension.CreateWebServiceBestandsabfrageApothekePortClient(m_sServiceBestand, m_sUsernameBestand, m_sPwdBestand, m_sOnSiteProxyServerAddress, m_nOnSiteProxyServerPort, m_sOnSiteProxyServerUser, m_sOnSiteProxyServerPwd)

        Try
            client.Open()
            client.ping()
            Return True
        Catch ex As Exception
            sError = ex.Message
            Return False
        Finally
            ' Finally also runs after either Return. Errors from Close are swallowed so they
            ' cannot replace the ping result.
            If client IsNot Nothing Then
                Try
                    client.Close()
                Catch ex As Exception

                End Try
            End If
        End Try
    End Function

    ''' <summary>
    ''' Same ping against the ordering service, but only False is reported and the reason for the
    ''' failure is discarded.
    ''' </summary>
    Public Function PingBestellungApothekeService() As Boolean
        ServiceExtension.AcceptAllCertificates()
        Dim client = ServiceExtension.CreateWebServiceBestellungApothekePortClient(m_sServiceBestellung, m_sUsernameBestellung, m_sPwdBestellung, m_sOnSiteProxyServerAddress, m_nOnSiteProxyServerPort, m_sOnSiteProxyServerUser, m_sOnSiteProxyServerPwd)
        Try
            client.Open()
            client.ping()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rereads the INI so the reply reflects the file, then formats one Setup block per service in
    ''' a fixed order: stock query, order, delivery-note list, delivery-note detail.
    ''' </summary>
    Public Shared Function GetConfigurationDetailsResponse() As String
        Dim sResponse As String

        SyncLock (m_sIniFile)
            ReadSettingsFromIni()
            ' Values are spliced into markup as plain strings, so SecurityElement.Escape is
            ' needed; without it, a password containing an ampersand or a less-than sign would
            ' break the XML.
            Dim Details = String.Format(xSolraRoConfDetailsSetup.ToString(), "Bestandsabfrage", System.Security.SecurityElement.Escape(m_sUsernameBestand), System.Security.SecurityElement.Escape(m_sPwdBestand), System.Security.SecurityElement.Escape(m_sServiceBestand)) & _
                            String.Format(xSolraRoConfDetailsSetup.ToString(), "Bestellung", System.Security.SecurityElement.Escape(m_sUsernameBestellung), System.Security.SecurityElement.Escape(m_sPwdBestellung), System.Security.SecurityElement.Escape(m_sServiceBestellung)) & _
                            String.Format(xSolraRoConfDetailsSetup.ToString(), "LieferscheinListe", System.Security.SecurityElement.Escape(m_sUsernameLieferscheinListe), System.Security.SecurityElement.Escape(m_sPwdLieferscheinListe), System.Security.SecurityElement.Escape(m_sServiceLieferscheinListe)) & _
                            String.Format(xSolraRoConfDetailsSetup.ToString(), "LieferscheinDetail", System.Security.SecurityElement.Escape(m_sUsernameLieferscheinDetail), System.Security.SecurityElement.Escape(m_sPwdLieferscheinDetail), System.Security.SecurityElement.Escape(m_sServiceLieferscheinDetail))
            ' The result is a Header element followed by a Details element, with no common root
            ' element around them.
            sResponse = String.Format(xSolraRoConfHeader.ToString(), System.Security.SecurityElement.Escape(m_sSystemId)) & _
                        String.Format(xSolraRoConfDetails.ToString(), Details)

        End SyncLock

        Return sResponse
    End Function

    ''' <summary>
    ''' When the INI file exists, replaces every connection setting from it; when it does not, all
    ''' fields keep their current values. Missing keys come back as empty strings, so an absent
    ''' Service entry empties that endpoint instead of keeping its default.
    ''' </summary>
    Public Shared Sub ReadSettingsFromIni()
        ' Locks the same object as the configuration read and write paths. SyncLock is re-entrant
        ' on one thread, so the call from inside SetConfigurationDetails' lock does not deadlock.
        SyncLock (m_sIniFile)

            If System.IO.File.Exists(m_sIniFile) Then
                Dim ini As IniFile = New IniFile(m_sIniFile)
                m_sSystemId = ini.GetString("Header", "SystemID", "") 'Mit dem UserNamen wird die SystemID gesucht und eingetragen
                If IsNumeric(m_sSystemId) Then
                    m_nSystemId_IDF = CLng(m_sSystemId)
                End If

                m_sUsernameBestand = ini.GetString("Bestandsabfrage", "Username", "")
                m_sPwdBestand = ini.GetString("Bestandsabfrage", "Pwd", "")
                m_sServiceBestand = ini.GetString("Bestandsabfrage", "Service", "")

                m_sUsernameBestellung = ini.GetString("Bestellung", "Username", "")
                m_sPwdBestellung = ini.GetString("Bestellung", "Pwd", "")
                m_sServiceBestellung = ini.GetString("Bestellung", "Service", "")

                m_sUsernameLieferscheinListe = ini.GetString("LieferscheinListe", "Username", "")
                m_sPwdLieferscheinListe = ini.GetString("LieferscheinListe", "Pwd", "")
                m_sServiceLieferscheinListe = ini.GetString("LieferscheinListe", "Service", "")

                m_sUsernameLieferscheinDetail = ini.GetString("LieferscheinDetail", "Username", "")
                m_sPwdLieferscheinDetail = ini.GetString("LieferscheinDetail", "Pwd", "")
                m_sServiceLieferscheinDetail = ini.GetString("LieferscheinDetail", "Service", "")

                m_sOnSiteProxyServerAddress = JALRERA.Service.Core.Settings.String("sqWholesale-Plugin", "OnSiteProxyServerAddress", "")
                ' Falls back to port 8080 when the host setting is missing.
                m_nOnSiteProxyServerPort = JALRERA.Service.Core.Settings.Integer("sqWholesale-Plugin", "OnSiteProxyServerPort", 8080)
                m_sOnSiteProxyServerUser = JALRERA.Service.Core.Settings.String("sqWholesale-Plugin", "OnSiteProxyServerUser", "")
                m_sOnSiteProxyServerPwd = JALRERA.Service.Core.Settings.String("sqWholesale-Plugin", "OnSiteProxyServerPwd", "")

                If m_sOnSiteProxyServerAddress <> "" Then
                    ' The address and port are joined as host:port under the http scheme to form
                    ' the proxy URI.
                    m_proxy = New WebProxy(New Uri("http://" & m_sOnSiteProxyServerAddress & ":" & m_nOnSiteProxyServerPort.ToString()))

                    If m_sOnSiteProxyServerUser <> "" Then
                        ' Credentials are attached only when a proxy user is set; the password is
                        ' passed as stored, even when it is empty.
                        m_proxy.Credentials = New NetworkCredential(m_sOnSiteProxyServerUser, m_sOnSiteProxyServerPwd)
                    End If
                End If

            End If

        End SyncLock
    End Sub

    ''' <summary>
    ''' Header/SystemID goes to the Header section. Each Details/Setup element writes Username, Pwd
    ''' and Service into a section named after its Type. Only the four Type names that
    ''' ReadSettingsFromIni reads take effect, so a document shaped like
    ''' GetConfigurationDetailsResponse's output round-trips.
    ''' </summary>
    Public Shared Sub SetConfigurationDetails(node As XmlNode)


        Dim systemId As String
        ' The writes and the reload happen under one lock, so a concurrent
        ' GetConfigurationDetailsResponse never reads a half-written file.
        SyncLock (m_sIniFile)
            Dim ini As IniFile = New IniFile(m_sIniFile)
            Dim nh As NodeHelper = New NodeHelper(node)

            'Save GLOBAL
            Dim header = New NodeHelper(nh, "Header")
            systemId = header.String("SystemID")
            ini.WriteString("Header", "SystemID", systemId)

            'Save Einzelsetups
            Dim setup = nh.Nodes("Details/Setup")
            ' Setups are written in document order; if two share a Type, the later one's values
            ' remain.
            For Each ListNode As XmlNode In setup
                Dim n As NodeHelper = New NodeHelper(ListNode)
                Dim Type As String = n.String("Type")
                Dim Username As String = n.String("Username")
                Dim Pwd As String = n.String("Pwd")
                Dim Service As String = n.String("Service")
                ini.WriteString(Type, "Username", Username)
                ini.WriteString(Type, "Pwd", Pwd)
                ini.WriteString(Type, "Service", Service)
            Next

            ' Reloads so that the shared fields used by the service calls match what was just
            ' written.
            ReadSettingsFromIni()
        End SyncLock
    End Sub

    ''' <summary>
    ''' Parses DispatcherID and positions, queries the service in chunks of at most 50, and merges
    ''' all replies into one Response with a Position per returned article. A parse error returns
    ''' error XML before any network call. An error in any chunk discards the replies already
    ''' received.
    ''' </summary>
    Public Shared Function DoBestandsabfrage(document As XmlDocument) As String
        Dim querypositions = New List(Of Position)
        Dim DispatcherID As String = ""
        Dim response As BestandsabfrageApothekeResponse = Nothing
        Dim responses = New List(Of BestandsabfrageApothekeResponse)

        ' Anfrage Solraro sammeln
        Try
            ' Converts the DOM document to LINQ to XML by serializing it and parsing it again.
            Dim document2 = XDocument.Parse(document.OuterXml)
            Dim header = document2.Element("Request").Element("Header")
            DispatcherID = CStr(document2.<Request>.<Header>.<DispatcherID>.Value)

            For Each l In document2.<Request>.<Details>.<Position>
                Dim PharmaCentralNumber As String = l.Element("DrugCode").Value
                ' A missing DrugCode or Quantity element throws here and ends in the error XML
                ' below.
                Dim QuantityText As String = l.Element("Quantity").Value
                ' Invariant culture makes the dot the decimal separator on every machine, so
                ' "10.0000" parses to 10.
                querypositions.Add(New Position() With {.DrugCode = PharmaCentralNumber, .Quantity = Decimal.Parse(QuantityText, Globalization.CultureInfo.InvariantCulture)})
            Next
        Catch ex As Exception
            Return Xmltools.ResultErrorXml("Bestandsabfrage", "SOLRARO", ex.Message)
        End Try

        ' Service aufrufen
        ServiceExtension.AcceptAllCertificates()
        Dim client = ServiceExtension.CreateWebServiceBestandsabfrageApothekePortClient(m_sServiceBestand, m_sUsernameBestand, m_sPwdBestand, m_sOnSiteProxyServerAddress, m_nOnSiteProxyServerPort, m_sOnSiteProxyServerUser, m_sOnSiteProxyServerPwd)

        Try
            client.Open()

            ' Aufruf in Päckchen aufteilen (Solraro kann anscheinend nicht mehr als 50 Positionen pro Aufruf)
            Dim queries = New List(Of List(Of BestandsabfrageApothekeArtikelRequest))
            ' The first chunk is added up front, so a request with no positions still makes one
            ' call, with an empty array.
            Dim query = New List(Of BestandsabfrageApothekeArtikelRequest)
            queries.Add(query)
            Dim nCount As Integer = 0
            For Each queryPosition In querypositions
                ' Trace with 120 positions: when nCount reaches 50, before the 51st and 101st
                ' items, a new list starts and the counter resets, giving chunks of 50, 50 and 20.
                If nCount = 50 Then
                    query = New List(Of BestandsabfrageApothekeArtikelRequest)
                    queries.Add(query)
                    nCount = 0
                End If

                Dim artikelRequest = New BestandsabfrageApothekeArtikelRequest()
                ' Drug codes must be numeric: "00001234" becomes 1234, and the response helper
                ' pads it back to eight digits. A non-numeric code throws and returns the error
                ' XML.
                artikelRequest.pzn = CLng(queryPosition.DrugCode)
                ' Convert.ToInt32 rounds half to even, so 2.5 becomes 2 and 3.5 becomes 4;
                ' fractional quantities are not kept.
                artikelRequest.wunschMenge = Convert.ToInt32(queryPosition.Quantity)
                query.Add(artikelRequest)
                nCount += 1
            Next

            ' Aufrufe durchführen
            For Each q In queries
                ' Each chunk is a separate call with the same dispatcher ID, and response holds
                ' the most recent reply.
                response = client.bestandsabfrageApotheke(CLng(DispatcherID), q.ToArray())
                responses.Add(response)
            Next
        Catch ex As Exception
            Return Xmltools.ResultErrorXml("Bestandsabfrage", "SOLRARO", ex.Message)
        Finally
            ' Close runs on both success and error paths. Its errors are ignored so they do not
            ' mask the outcome.
            If client IsNot Nothing Then
                Try
                    client.Close()
                Catch ex As Exception

                End Try
            End If
        End Try

        ' Antworten sammeln

        If responses IsNot Nothing Then
            Try
                ' Skeleton that echoes the dispatcher ID. The empty embedded string leaves Details
                ' empty, ready for positions to be appended.
                Dim PosListRoot = <Response>
                                          <Result>OK</Result>
                                          <Type>Bestandsabfrage</Type>
                                          <PartnerType>SOLRARO</PartnerType>
                                          <Header>
                                              <DispatcherID><%= DispatcherID %></DispatcherID>
                                          </Header>
                                          <Details>
                                              <%= "" %>
                                          </Details>
                                      </Response>
                ' PosList is the Details node inside the skeleton, so adding to it fills the tree
                ' returned below.
                Dim PosList = PosListRoot.<Details>(0)


                Dim orderDate = response.abfrageDatum
                ' Positions appear in chunk order, and within a chunk in the order its reply lists
                ' the articles.
                For Each itm As BestandsabfrageApothekeResponse In responses
                    For Each artikelPos In itm.artikel
                        Dim ao = GetBestandResponsePosXml(artikelPos)
                        PosList.Add(ao)
                    Next
                Next
                ' XElement.ToString emits no XML declaration, so one is prepended as text.
                Return "<?xml version=""1.0"" encoding=""UTF-8"" ?>" & vbCrLf & PosListRoot.ToString()
            Catch ex As Exception
                Return Xmltools.ResultErrorXml("Bestandsabfrage", "SOLRARO", ex.Message)
            End Try
        End If

    End Function

    ''' <summary>
    ''' Maps one article reply to a Position element with the drug code padded to eight digits, the
    ''' requested quantity echoed back, the fault reason ID and text, and Facilities when branch
    ''' data is present. Exceptions are logged, and the element built so far, or Nothing, is
    ''' returned.
    ''' </summary>
    Public Shared Function GetBestandResponsePosXml(artikelPos As BestandsabfrageApothekeArtikelResponse) As XElement
        Dim posXml_Request As XElement = Nothing
        Try
            ' D8 pads with leading zeros: 1234 becomes "00001234", while longer codes are not
            ' truncated.
            Dim PharmaCentralNumber = artikelPos.pzn.ToString("D8")
            Dim Quantity = artikelPos.wunschMenge
            Dim DefectId = artikelPos.defektGrundId
            Dim DefectIdStr = ""
            ' The reason ID is nullable. When there is no reason, FaultID is written empty instead
            ' of being left out.
            If DefectId IsNot Nothing Then
                DefectIdStr = DefectId.Value
            End If

            Dim DefectText = artikelPos.defektText

            posXml_Request = <Position>
                                     <DrugCode><%= PharmaCentralNumber %></DrugCode>
                                     <Quantity><%= Quantity %></Quantity>
                                     <FaultID><%= DefectIdStr %></FaultID>
                                     <Fault><%= DefectText %></Fault>
                                 </Position>

            ' Each branch entry becomes a Facility with its available quantity, tour, branch name
            ' and a flag for the home branch.
            If artikelPos.niederlassungsArtikelInfos IsNot Nothing Then
                ' Filialen
                Dim nlais = <Facilities>
                                    <%= From nlai In artikelPos.niederlassungsArtikelInfos Select <Facility>
                                                                                                      <AvQuantity><%= nlai.verfuegbareMenge %></AvQuantity>
                                                                                                      <Tour><%= nlai.tour %></Tour>
                                                                                                      <Facility><%= nlai.nlName %></Facility>
                                                                                                      <MainFacility><%= nlai.istStammNl %></MainFacility>
                                                                                                  </Facility> %>
                                </Facilities>
                posXml_Request.Add(nlais)
            End If
        Catch ex As Exception
            JALRERA.Common.Log.Error(ex, JALRERA.Common.LogHelpers.CurrentMethodInfo(1), "")
        End Try

        Return posXml_Request
    End Function

    ''' <summary>
    ''' Same flow as DoBestandsabfrage, except that the header also carries OrderID, which is sent
    ''' with every chunk and echoed in the reply.
    ''' </summary>
    Public Shared Function DoBestellung(document As XmlDocument) As String
        Dim querypositions = New List(Of Position)
        Dim DispatcherID As String = ""
        Dim SanOrderID As String = ""
        Dim response As BestellungApothekeResponse = Nothing
        Dim responses = New List(Of BestellungApothekeResponse)

        ' Anfrage Solraro sammeln
        Try
            Dim document2 = XDocument.Parse(document.OuterXml)
            Dim header = document2.Element("Request").Element("Header")
            DispatcherID = CStr(document2.<Request>.<Header>.<DispatcherID>.Value)
            ' OrderID must be numeric and fit in an Int32 when converted below; "0045" is sent as
            ' 45.
            SanOrderID = CStr(document2.<Request>.<Header>.<OrderID>.Value)

            For Each l In document2.<Request>.<Details>.<Position>
                Dim PharmaCentralNumber As String = l.Element("DrugCode").Value
                Dim QuantityText As String = l.Element("Quantity").Value
                querypositions.Add(New Position() With {.DrugCode = PharmaCentralNumber, .Quantity = Decimal.Parse(QuantityText, Globalization.CultureInfo.InvariantCulture)})
            Next
        Catch ex As Exception
            Return Xmltools.ResultErrorXml("Bestellung", "SOLRARO", ex.Message)
        End Try

        ' Service aufrufen
        ServiceExtension.AcceptAllCertificates()
        Dim client = ServiceExtension.CreateWebServiceBestellungApothekePortClient(m_sServiceBestellung, m_sUsernameBestellung, m_sPwdBestellung, m_sOnSiteProxyServerAddress, m_nOnSiteProxyServerPort, m_sOnSiteProxyServerUser, m_sOnSiteProxyServerPwd)

        Try
            client.Open()

            ' Aufruf in Päckchen aufteilen (Solraro kann anscheinend nicht mehr als 50 Positionen pro Aufruf)
            Dim queries = New List(Of List(Of BestellungApothekeArtikelRequest))
            Dim query = New List(Of BestellungApothekeArtikelRequest)
            queries.Add(query)
            Dim nCount As Integer = 0
            For Each queryPosition In querypositions
                If nCount = 50 Then
                    query = New List(Of BestellungApothekeArtikelRequest)
                    queries.Add(query)
                    nCount = 0
                End If

                Dim artikelRequest = New BestellungApothekeArtikelRequest()
                artikelRequest.pzn = CLng(queryPosition.DrugCode)
                artikelRequest.wunschMenge = Convert.ToInt32(queryPosition.Quantity)
                query.Add(artikelRequest)
                nCount += 1
            Next

            ' Aufrufe durchführen
            For Each q In queries
                ' Every chunk is sent under the same order and dispatcher IDs, so 120 positions
                ' give three calls for one order number. An OrderID beyond the Int32 range makes
                ' CInt throw OverflowException, which returns the error XML.
                response = client.bestellungApotheke(WawiKennungBririra, CInt(CLng(SanOrderID)), CLng(DispatcherID), q.ToArray())
                responses.Add(response)
            Next

        Catch ex As Exception
            Return Xmltools.ResultErrorXml("Bestellung", "SOLRARO", ex.Message)
        Finally
            ' After closing, the reference is dropped and a full garbage collection is forced; any
            ' exception raised here is ignored.
            If client IsNot Nothing Then
                Try
                    client.Close()
                    client = Nothing
                    GC.Collect()
                Catch ex As Exception

                End Try

            End If
        End Try

        ' Antworten sammeln
        If responses IsNot Nothing Then
            Try
                ' OrderID is echoed as received text, so "0045" stays "0045" even though the
                ' service got 45.
                Dim PosListRoot = <Response>
                                          <Result>OK</Result>
                                          <Type>Bestellung</Type>
                                          <PartnerType>SOLRARO</PartnerType>
                                          <Header>
                                              <DispatcherID><%= DispatcherID %></DispatcherID>
                                              <OrderID><%= SanOrderID %></OrderID>
                                          </Header>
                                          <Details>
                                              <%= "" %>
                                          </Details>
                                      </Response>
                Dim PosList = PosListRoot.<Details>(0)


                Dim orderDate = response.bestellDatum
                ' Positions are gathered in chunk order, as in the stock-query reply.
                For Each itm As BestellungApothekeResponse In responses
                    For Each artikelPos In itm.artikel
                        Dim ao = GetBestellungResponsePosXml(artikelPos)
                        PosList.Add(ao)
                    Next
                Next
                Return "<?xml version=""1.0"" encoding=""UTF-8"" ?>" & vbCrLf & PosListRoot.ToString()
            Catch ex As Exception
                Return Xmltools.ResultErrorXml("Bestellung", "SOLRARO", ex.Message)
            End Try
        End If

    End Function

    ''' <summary>
    ''' Same mapping as GetBestandResponsePosXml, applied to order replies.
    ''' </summary>
    Public Shared Function GetBestellungResponsePosXml(artikelPos As BestellungApothekeArtikelResponse) As XElement
        Dim posXml_Request As XElement = Nothing
        Try
            Dim PharmaCentralNumber = artikelPos.pzn.ToString("D8")
            Dim Quantity = artikelPos.wunschMenge
            Dim DefectId = artikelPos.defektGrundId
            Dim DefectIdStr = ""
            If DefectId IsNot Nothing Then
                DefectIdStr = DefectId.Value
            End If
            Dim DefectText = artikelPos.defektText

            posXml_Request = <Position>
                                     <DrugCode><%= PharmaCentralNumber %></DrugCode>
                                     <Quantity><%= Quantity %></Quantity>
                                     <FaultID><%= DefectIdStr %></FaultID>
                                     <Fault><%= DefectText %></Fault>
                                 </Position>

            If artikelPos.niederlassungsArtikelInfos IsNot Nothing Then
                ' Filialen
                Dim nlais = <Facilities>
                                    <%= From nlai In artikelPos.niederlassungsArtikelInfos Select <Facility>
                                                                                                      <AvQuantity><%= nlai.verfuegbareMenge %></AvQuantity>
                                                                                                      <Tour><%= nlai.tour %></Tour>
                                                                                                      <Facility><%= nlai.nlName %></Facility>
                                                                                                      <MainFacility><%= nlai.istStammNl %></MainFacility>
                                                                                                  </Facility> %>
                                </Facilities>
                posXml_Request.Add(nlais)
            End If

        Catch ex As Exception
            JALRERA.Common.Log.Error(ex, JALRERA.Common.LogHelpers.CurrentMethodInfo(1), "")
        End Try

        Return posXml_Request
    End Function


    ''' <summary>
    ''' Assembles sample documents: an order Request, a matching Response with per-branch
    ''' Facilities, and a GetConfiguration request.
    ''' </summary>
    Public Sub order()

        'Anfrage
        Dim request As XDocument = New XDocument(New XDeclaration("1.0", "UTF-8", Nothing))
        Dim order = <Request>
                            <Type>Bestellung</Type>
                            <PartnerType>SOLRARO</PartnerType>
                            <Header>
                                <DispatcherID>12345656</DispatcherID>
                                <!-- IDF -->
                                <OrderID>0045</OrderID>
                                <!-- Bestellnummer (numerisch, max. 9 Stellen) -->
                            </Header>
                            <Details>
                                <Position>
                                    <DrugCode>00001234</DrugCode>
                                    <Quantity>1.0000</Quantity>
                                </Position>
                                <Position>
                                    <DrugCode>00001235</DrugCode>
                                    <Quantity>10.0000</Quantity>
                                </Position>
                                <Position>
                                    <DrugCode>00001236</DrugCode>
                                    <Quantity>3.0000</Quantity>
                                </Position>
                            </Details>
                        </Request>
        request.Add(order)

        'Rückantwort
        Dim response As XDocument = New XDocument(New XDeclaration("1.0", "UTF-8", Nothing))
        Dim responseNode = <Response>
                                   <Result>OK</Result>
                                   <Type>Bestellung</Type>
                                   <PartnerType>SOLRARO</PartnerType>
                                   <Header>
                                       <DispatcherID>12345656</DispatcherID>
                                       <!-- IDF -->
                                       <OrderID>0045</OrderID>
                                   </Header>
                                   <Details>
                                       <Position>
                                           <DrugCode>00001234</DrugCode>
                                           <!-- Pharmazentralnummer -->
                                           <Quantity>10.0000</Quantity>
                                           <FaultID></FaultID>
                                           <Fault></Fault>
                                           <Facilities>
                                               <Facility>
                                                   <AvailableQuantity>5.0000</AvailableQuantity>
                                                   <!-- Verfügbare Menge -->
                                                   <Tour></Tour>
                                                   <!-- nformationen zur Tour der Niederlassung -->
                                                   <Facility> Niederlassung 1</Facility>
                                                   <!-- Name der Niederlassung -->
                                                   <MainFacility>True</MainFacility>
                                               </Facility>
                                           </Facilities>
                                       </Position>
                                       <Position>
                                           <DrugCode>00001235</DrugCode>
                                           <!-- Pharmazentralnummer -->
                                           <Quantity>10.0000</Quantity>
                                           <FaultID></FaultID>
                                           <Fault></Fault>
                                           <Facilities>
                                               <Facility>
                                                   <AvailableQuantity>5.0000</AvailableQuantity>
                                                   <!--Verfügbare Menge -->
                                                   <Tour></Tour>
                                                   <!--Informationen zur Tour der Niederlassung -->
                                                   <Facility>Niederlassung 1</Facility>
                                                   <!--Name der Niederlassung -->
                                                   <MainFacility>True</MainFacility>
                                               </Facility>
                                           </Facilities>
                                       </Position>
                                       <Position>
                                           <DrugCode>00001236</DrugCode>
                                           <!-- Pharmazentralnummer -->
                                           <Quantity>3.0000</Quantity>
                                           <FaultID></FaultID>
                                           <Fault></Fault>
                                           <Facilities>
                                               <Facility>
                                                   <AvailableQuantity>2.0000</AvailableQuantity>
                                                   <!--Verfügbare Menge -->
                                                   <Tour></Tour>
                                                   <!--Informationen zur Tour der Niederlassung -->
                                                   <Facility>Niederlassung 1</Facility>
                                                   <!--Name der Niederlassung -->
                                                   <MainFacility>True</MainFacility>
                                               </Facility>
                                               <Facility>
                                                   <AvailableQuantity>1.0000</AvailableQuantity>
                                                   <!--Verfügbare Menge -->
                                                   <Tour></Tour>
                                                   <!--Informationen zur Tour der Niederlassung -->
                                                   <Facility>Niederlassung 2</Facility>
                                                   <!--Name der Niederlassung -->
                                                   <MainFacility>False</MainFacility>
                                               </Facility>
                                           </Facilities>
                                       </Position>
                                   </Details>
                               </Response>
        response.Add(responseNode)

        'Konfiguration
        Dim configRequest As XDocument = New XDocument(New XDeclaration("1.0", "UTF-8", Nothing))
        Dim configNode = <Request>
                                 <Type>GetConfiguration</Type>
                                 <PartnerList>
                                     <Partner>
                                         <Name>SOLRARO</Name>
                                     </Partner>
                                 </PartnerList>
                             </Request>
        configRequest.Add(configNode)
    End Sub

    ''' <summary>
    ''' Fetches the delivery-note list for the request's Kundennummer and returns the downloaded
    ''' text unchanged. A failed download returns error XML carrying the exception message.
    ''' </summary>
    Public Shared Function DoLieferscheinListe(document As XmlDocument) As String
        Try
            Dim document2 = XDocument.Parse(document.OuterXml)

            Dim CustomerID As String = CStr(document2.<Request>.<Header>.<Kundennummer>.Value)

            Dim response As String = ""
            ' The whole template is lowercased first, so the placeholder matches however it is
            ' cased in the INI. The customer number keeps its own case, but the rest of the
            ' address becomes lowercase.
            If GetSolraroFile(Replace(m_sServiceLieferscheinListe.ToLower, "@Kundennummer".ToLower, CustomerID), m_sUsernameLieferscheinListe, m_sPwdLieferscheinListe, response) Then
                Return response
            Else
                Return Xmltools.ResultErrorXml("Lieferscheinliste", "SOLRARO", response)
            End If

        Catch ex As Exception
            Return Xmltools.ResultErrorXml("Lieferscheinliste", "SOLRARO", ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Fetches a single delivery note in the same way as the list, using both Kundennummer and ID.
    ''' </summary>
    Public Shared Function DoLieferscheinDetail(document As XmlDocument) As String
        Try
            Dim document2 = XDocument.Parse(document.OuterXml)

            Dim CustomerID As String = CStr(document2.<Request>.<Header>.<Kundennummer>.Value)
            Dim ID As String = CStr(document2.<Request>.<Header>.<ID>.Value)

            Dim response As String = ""
            ' Both replacements run in turn on the lowercased template; for example, customer 4711
            ' and ID 99 give a path ending in 4711/lieferavis/99.xml.
            If GetSolraroFile(Replace(Replace(m_sServiceLieferscheinDetail.ToLower, "@Kundennummer".ToLower, CustomerID), "@ID".ToLower, ID), m_sUsernameLieferscheinDetail, m_sPwdLieferscheinDetail, response) Then
                Return response
            Else
                Return Xmltools.ResultErrorXml("Lieferscheindetail", "SOLRARO", response)
            End If

        Catch ex As Exception
            Return Xmltools.ResultErrorXml("Lieferscheindetail", "SOLRARO", ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Returns True with the response body in sResult, or False with the exception message in
    ''' sResult. With no declared return type, the Boolean is returned as Object.
    ''' </summary>
    Public Shared Function GetSolraroFile(sLink As String, sUserName As String, sPwd As String, ByRef sResult As String)
        Try

            Dim Req As WebRequest = WebRequest.Create(sLink)

            ' Uses the shared proxy only when one was configured.
            If m_proxy IsNot Nothing Then
                Req.Proxy = m_proxy
            End If

            Dim myCredentials As NetworkCredential = New NetworkCredential(sUserName, sPwd)
            Req.Credentials = myCredentials
            ' PreAuthenticate lets later requests to the same address send the credentials without
            ' first waiting for a challenge.
            Req.PreAuthenticate = True


            Dim Response As WebResponse

            ' Non-success HTTP statuses throw WebException here, so they surface as a False result
            ' carrying the message.
            Response = Req.GetResponse()
            ' StreamReader defaults to UTF-8 with byte-order-mark detection, not the charset
            ' declared by the response.
            Dim sr As New IO.StreamReader(Response.GetResponseStream())
            sResult = sr.ReadToEnd()
            ' Closing the response also releases the stream read above.
            Response.Close()

            Return True
        Catch ex As Exception
            sResult = ex.Message
            Return False
        End Try
    End Function

End Class
