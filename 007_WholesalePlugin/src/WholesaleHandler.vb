' Connects one configured trading partner, chosen by its Srv value, to the partner's WCF services,
' turning XML requests from the host into service calls and XML answers. Shared members read and
' rewrite an XML configuration file of Partner entries, with all file access serialized by a lock
' on the file path. The constructor picks the single entry for its Srv, derives the protocol
' version from the service URL, and reads proxy and logging settings into fields that are partly
' shared by all instances. Instance methods test the connection, query availability in bulk or in
' batches, place orders grouped by position GUID after checking each group's stored status, and
' fetch contract data, delivery notices and documents. The service operations build their answers
' from XML templates whose numbered placeholders are filled by String.Format, and most close their
' clients in a Finally block.
Imports System.ServiceModel
Imports System.Text.RegularExpressions
Imports System.Reflection
Imports System.Text

Public Class WholesaleHandler

  ''' <summary>
  ''' Batch size for single availability queries: GetArgumentsForAbfrageEinzelne starts a new
  ''' request with its own GUID after every 50 positions.
  ''' </summary>
  Private Const maxElementsVerfuegbarkeitPerGUID As Integer = 50
  ''' <summary>
  ''' Holds the partner query last built by GetPartnersForSRVFromConfigFile; it is shared by all
  ''' instances and threads, and each call replaces it.
  ''' </summary>
  Private Shared m_xpartners As IEnumerable(Of XElement)

  ''' <summary>
  ''' Connection data of the one Partner entry matching m_srv, filled by FillMembersFromSrv; they
  ''' keep their previous values, Nothing for a new handler, when the file has no entry or several
  ''' entries for that Srv.
  ''' </summary>
  Private m_url As String
  Private m_pwd As String
  Private m_user As String
  ''' <summary>
  ''' 1 or 2, taken from the version marker in the URL; it stays 0 when no marker matches, and then
  ''' the version switches in this class take no branch.
  ''' </summary>
  Private m_msv3version As Integer
  ''' <summary>
  ''' Shared and assigned only when an on-site proxy address is configured; only the plain version
  ''' download in GetAvailablePartnerVersions uses it, while the service clients receive the proxy
  ''' settings as separate values.
  ''' </summary>
  Private Shared m_proxy As Net.WebProxy
  Private m_srv As String

  ''' <summary>
  ''' Maps version markers to numbers; FillMembersFromSrv tests each key case-insensitively as a
  ''' substring of the service URL, so a URL containing v2.0 yields 2.
  ''' </summary>
  Private Shared m_versions = New Dictionary(Of String, Integer) From {
    {"V1.0", 1}, {"V2.0", 2}}

  ''' <summary>
  ''' The configuration file lies in the application directory; this path string also serves as the
  ''' lock object, so every reader and writer of the file below locks the same instance.
  ''' </summary>
  Private Shared m_ConfigFile As String = Tools.GetApplicationPath() & "\WholeSaleConfig.xml"
  ''' <summary>
  ''' Proxy settings read by FillMembersFromSrv; because they are shared, each new handler
  ''' overwrites them for all existing handlers.
  ''' </summary>
  Private Shared m_sOnSiteProxyServerAddress As String = ""
  Private Shared m_nOnSiteProxyServerPort As Integer = 0
  Private Shared m_sOnSiteProxyServerUser As String = ""
  Private Shared m_sOnSiteProxyServerPwd As String = ""

  ''' <summary>
  ''' A value of 1 turns on extended logging; FillMembersFromSrv copies the result into the global
  ''' log flag.
  ''' </summary>
  Private Shared m_extendedLog As Integer = 0

  ''' <summary>
  ''' Because it is private, this parameterless constructor forces callers to supply an Srv value.
  ''' </summary>
  Private Sub New()

  End Sub

  ''' <summary>
  ''' Reads the config file at once, so construction throws FileNotFoundException when the file does
  ''' not exist yet; SetConfiguration creates it on first use.
  ''' </summary>
  Public Sub New(srv As String)
    m_srv = srv
    FillMembersFromSrv(srv)
  End Sub


  ''' <summary>
  ''' Returns the child elements of the single Partner entry for srv as an XML fragment, with its
  ''' Name elements left out; zero or several matches give an error XML instead. The removal acts
  ''' only on the tree loaded for this call, so the file keeps its Name elements.
  ''' </summary>
  Public Shared Function GetConfigurationDetailsResponse(srv As String) As String
    Dim configResponse As String = ""
    Dim msv_partners = GetPartnersForSRVFromConfigFile(srv)
    If msv_partners IsNot Nothing Then
      ' Count enumerates the deferred query over the tree loaded in
      ' GetPartnersForSRVFromConfigFile; the file is not read again here.
      Dim count = msv_partners.Count
      If count = 0 Then
        configResponse = Xmltools.ResultErrorXml("GetConfiguration", "MSV3", $"In der Konfigurationsdatei des Wholesale-Plugins wurde kein Eintrag fuer SRV = {srv.ToString} gefunden.")
      ElseIf count = 1 Then
        Dim partner As XElement = (msv_partners)(0)
        partner.Descendants("Name").Remove()
        Dim r As System.Xml.XmlReader = partner.CreateReader()
        r.MoveToContent()
        ' MoveToContent positions the reader on the Partner element, so ReadInnerXml yields its
        ' children without the Partner tag itself.
        configResponse = r.ReadInnerXml()
      ElseIf count > 1 Then
        configResponse = Xmltools.ResultErrorXml("GetConfiguration", "MSV3", $"In der Konfigurationsdatei des Wholesale-Plugins wurde kein eindeutiger Eintrag fuer SRV = {srv.ToString} gefunden.")
      End If
    End If
    Return configResponse
  End Function


  ''' <summary>
  ''' Adds or replaces the Partner entry whose Srv matches the given node: existing entries with
  ''' that Srv are removed before the new node is appended, and the result is saved while the lock
  ''' is held.
  ''' </summary>
  Public Shared Sub SetConfiguration(partner As System.Xml.XmlNode)
    Dim configDoc As New System.Xml.XmlDocument
    ' Monitor locks are reentrant, so the nested SyncLock in GetPartnersForSRVFromConfigFile on
    ' the same path string does not block this thread.
    SyncLock m_ConfigFile
      If System.IO.File.Exists(m_ConfigFile) = False Then
        ' The new file has to be on disk before the lookup below, because that lookup throws when
        ' the file is missing.
        configDoc = CreateConfigFile()
      Else
        configDoc.Load(m_ConfigFile)
      End If

      Dim doc As New NodeHelper(partner)
      ' doc.String reads the Srv child of the incoming node; this value selects the entries to
      ' replace.
      Dim msv_partner = GetPartnersForSRVFromConfigFile(doc.String("Srv"))
      If msv_partner.Count > 0 Then
        DeletePartner(partner, configDoc)
      End If
      ' InsertPartner hands a rebuilt document back through its ByRef parameter, so Save has to
      ' use configDoc after this call.
      InsertPartner(partner, configDoc)

      configDoc.Save(m_ConfigFile)
    End SyncLock
  End Sub


  ''' <summary>
  ''' Loads the whole file and returns a deferred query for Partner elements of the first
  ''' PartnerList whose Srv text equals srv. Filtering runs when the caller enumerates the result,
  ''' after the lock is released, but only over the tree loaded here.
  ''' </summary>
  Private Shared Function GetPartnersForSRVFromConfigFile(srv As String) As IEnumerable(Of XElement)
    SyncLock m_ConfigFile
      If System.IO.File.Exists(m_ConfigFile) Then
        ' VB string equality treats Nothing as empty, so a Partner without an Srv child matches
        ' only an empty srv.
        m_xpartners = XElement.Load(m_ConfigFile).Elements("PartnerList").ElementAtOrDefault(0).Elements("Partner").Where(Function(partner) partner.Elements("Srv").Value = srv).Select(Function(partner) partner)
      Else
        Throw New System.IO.FileNotFoundException($"Die Datei {m_ConfigFile} existiert nicht.")
      End If
      Return m_xpartners
    End SyncLock
  End Function


  ''' <summary>
  ''' Writes a skeleton file containing an empty PartnerList under the WholeSaleConfig root and a
  ''' UTF-8 declaration, then returns the document for further edits.
  ''' </summary>
  Private Shared Function CreateConfigFile() As System.Xml.XmlDocument
    Dim doc As New System.Xml.XmlDocument
    'Create XML DOM
    Dim xRootEle As New XElement("WholeSaleConfig",
                                     New XElement("PartnerList", "")
                                    )
    Dim xstr As String = xRootEle.ToString
    doc.LoadXml(xstr)
    'Create XML Declaration
    Dim xDecl As System.Xml.XmlDeclaration
    xDecl = doc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
    'Add XML to existing Document
    Dim root As System.Xml.XmlElement = doc.DocumentElement
    ' The declaration has to precede the root element, and InsertBefore places it first.
    doc.InsertBefore(xDecl, root)
    doc.Save(m_ConfigFile)
    Return doc
  End Function


  ''' <summary>
  ''' Removes from WholeSaleConfig/PartnerList the Partner nodes whose Srv text equals the Srv of
  ''' the given node, changing the document in place.
  ''' </summary>
  Private Shared Sub DeletePartner(partner As System.Xml.XmlNode, ByRef doc As System.Xml.XmlDocument)
    Dim docNewPartner As New NodeHelper(partner)
    Dim srv As String = docNewPartner.String("Srv")
    Dim docPartnerList As New NodeHelper(doc, "WholeSaleConfig/PartnerList")
    Dim msvPartnerList = docPartnerList.Nodes("Partner")
    If msvPartnerList IsNot Nothing Then
      For Each msvPartner As System.Xml.XmlNode In msvPartnerList
        Dim docPartner As New NodeHelper(msvPartner)
        Dim partnerSrv As String = docPartner.String("Srv")
        If partnerSrv = srv Then
          msvPartner.ParentNode.RemoveChild(msvPartner)
        End If
      Next
    End If
  End Sub


  ''' <summary>
  ''' Appends the new partner to the first PartnerList by way of an XDocument and passes the rebuilt
  ''' XmlDocument back through doc, which is why doc is ByRef.
  ''' </summary>
  Private Shared Sub InsertPartner(newPartner As System.Xml.XmlNode, ByRef doc As System.Xml.XmlDocument)
    Dim xDoc As XDocument = Xmltools.ToXDocument(doc)
    ' The CType requires the node to be an XmlElement; any other node kind throws
    ' InvalidCastException.
    Dim xNewPartner As XElement = Xmltools.ToXElement(CType(newPartner, System.Xml.XmlElement))

    ' FirstOrDefault gives Nothing when the document has no PartnerList, and Add then throws.
    Dim msvPartnerList As XElement = xDoc.Descendants("PartnerList").FirstOrDefault
    msvPartnerList.Add(xNewPartner)
    doc = Xmltools.ToXMLDocument(xDoc)
  End Sub


  ''' <summary>
  ''' Reads the Srv child of the Request element; the answer templates copy this value into their
  ''' Srv element.
  ''' </summary>
  Public Shared Function GetSrvId(doc As System.Xml.XmlDocument) As String
    Dim srvId As String
    Dim docRequest As New NodeHelper(doc, "Request")
    srvId = docRequest.String("Srv")
    Return srvId
  End Function


  ''' <summary>
  ''' Closes a service client, or aborts it when closing fails. Closing a closed client does
  ''' nothing.
  ''' </summary>
  Private Shared Sub CloseClient(client As ICommunicationObject)
    ' Nothing arrives here when client creation itself threw, because VerbindungTesten then passes
    ' its initial value.
    If client Is Nothing Then Return
    Try
      client.Close()
    Catch ex As Exception
      client.Abort()
    End Try
  End Sub


  ''' <summary>
  ''' Takes connection data from the config entry only when exactly one entry matches. Proxy and
  ''' logging settings come from the settings store with these defaults: an empty address, port
  ''' 8080, no user and extended logging off.
  ''' </summary>
  Private Sub FillMembersFromSrv(srv As String)
    Dim msv_partners As IEnumerable(Of XElement) = GetPartnersForSRVFromConfigFile(srv)
    If msv_partners.Count = 1 Then
      Dim partner As XElement = (msv_partners)(0)
      m_user = partner.Elements("Username").Value
      m_pwd = partner.Elements("Password").Value
      m_url = partner.Elements("MSV3Url").Value
      ' Every key is tested and the last match wins; when the URL contains neither marker,
      ' m_msv3version is left unchanged.
      For Each ver In m_versions
        Dim pair = DirectCast(ver, KeyValuePair(Of String, Integer))
        If m_url.ToLower.Contains(pair.Key.ToLower) Then
          m_msv3version = pair.Value
        End If
      Next

    End If

    ' OnSite Proxy values...

    m_sOnSiteProxyServerAddress = JALRERA.Service.Core.Settings.String("sqWholesale-Plugin", "OnSiteProxyServerAddress", "")
    m_nOnSiteProxyServerPort = JALRERA.Service.Core.Settings.Integer("sqWholesale-Plugin", "OnSiteProxyServerPort", 8080)
    m_sOnSiteProxyServerUser = JALRERA.Service.Core.Settings.String("sqWholesale-Plugin", "OnSiteProxyServerUser", "")
    m_sOnSiteProxyServerPwd = JALRERA.Service.Core.Settings.String("sqWholesale-Plugin", "OnSiteProxyServerPwd", "")

    m_extendedLog = JALRERA.Service.Core.Settings.Integer("sqWholesale-Plugin", "extendedLog", 0)
    ' VB parses this line as assigning the comparison m_extendedLog = 1, so the global flag
    ' becomes True only for the value 1.
    JALRERA.Common.Tools.ExtendedLog = m_extendedLog = 1

    ' An empty address leaves m_proxy as it was; a configured proxy user adds network credentials
    ' made of that user and the proxy password.
    If m_sOnSiteProxyServerAddress <> "" Then
      ' Always uses the http scheme: the address, a colon and the port, for example the address
      ' followed by :8080 with the default port.
      Dim sProxyServerAddress As String = "http://" & m_sOnSiteProxyServerAddress & ":" & m_nOnSiteProxyServerPort.ToString()
      m_proxy = New Net.WebProxy(New Uri(sProxyServerAddress))
      If m_sOnSiteProxyServerUser <> "" Then
        m_proxy.Credentials = New System.Net.NetworkCredential(m_sOnSiteProxyServerUser, m_sOnSiteProxyServerPwd)
      End If
    End If

  End Sub


  ''' <summary>
  ''' Runs three checks and appends an XML fragment for each to sMsg: whether a URL is configured,
  ''' whether the version list can be downloaded, and whether the service test call succeeds. It
  ''' returns True only when both the download and the test call succeed; a missing URL returns
  ''' False at once, before any network call.
  ''' </summary>
  Public Function VerbindungTesten(ByRef sMsg As String) As Boolean
    Dim proxyOK As Boolean
    Dim connectionOK As Boolean
    Dim sVersMsg As String = ""
    ' These templates are XML literals turned into strings with numbered placeholders; {1}
    ' receives raw XML such as a Message element, so any text put there has to be escaped first.
    Dim AntwortClientTest As String = <VerbindungstestClient>
                                          <Status>{0}</Status>
                                          {1}
                                        </VerbindungstestClient>.ToString
    Dim AntwortLieferantTest As String = <VerbindungstestLieferant>
                                             <Status>{0}</Status>
                                             {1}
                                           </VerbindungstestLieferant>.ToString

    If m_url Is Nothing Then
      sMsg += String.Format(AntwortLieferantTest, "Error", "<Message>Es wurde keine URL zu diesem Kommunikationspartner gefunden.</Message>")
      Return False
    Else
      sMsg += String.Format(AntwortLieferantTest, "OK", "")

    End If

    ' The version download runs whatever its result, and its fragment is appended before the
    ' fragment of the test call.
    proxyOK = GetAvailablePartnerVersions(sVersMsg)
    sMsg += sVersMsg

    Dim client As Object = Nothing
    Try
      ' The client is closed on success; otherwise it is closed or aborted in Finally.
      client = Msv3.Msv3Services.CreateVerbindungTestenServiceClient(m_msv3version, m_url, m_user, m_pwd, m_sOnSiteProxyServerAddress, m_nOnSiteProxyServerPort, m_sOnSiteProxyServerUser, m_sOnSiteProxyServerPwd)

      ' client is typed Object, so this call and Close are resolved late-bound at run time.
      client.verbindungTesten("BRIRIRA")

      client.Close()

      sMsg += String.Format(AntwortClientTest, "OK", "")
      connectionOK = True
    Catch ex As System.ServiceModel.ProtocolException
      ' Diagnostic text with the URL, the user and the proxy settings; both passwords are replaced
      ' by asterisks before formatting.
      Dim proxyData = "m_url:{1}{0} m_user:{2}{0} m_pwd:{3}{0} proAdr:{4},{0} proPort:{5},{0} proUsr:{6},{0} proPwd:{7}{0}"
      proxyData = String.Format(proxyData, vbNewLine, m_url, m_user, "*****", m_sOnSiteProxyServerAddress, m_nOnSiteProxyServerPort, m_sOnSiteProxyServerUser, "*****")
      If IsNothing(ex.InnerException) Then
        ' SecurityElement.Escape turns characters such as < and & into entities, so the message
        ' stays well-formed inside the Message element.
        sMsg += String.Format(AntwortClientTest, "Error", "<Message>" & System.Security.SecurityElement.Escape(ex.Message & "ProDATA: " & proxyData) & "</Message>")
      Else
        sMsg += String.Format(AntwortClientTest, "Error", "<Message>" & System.Security.SecurityElement.Escape(ex.Message & "ProDATA: " & proxyData & " InnerException: " & ex.InnerException.Message) & "</Message>")
      End If
      connectionOK = False
    Catch ex As Exception
      Dim ExData = "m_url:{1}{0} m_user:{2}{0} m_pwd:{3}{0} proAdr:{4},{0} proPort:{5},{0} proUsr:{6},{0} proPwd:{7}{0}"
      ExData = String.Format(ExData, vbNewLine, m_url, m_user, "*****", m_sOnSiteProxyServerAddress, m_nOnSiteProxyServerPort, m_sOnSiteProxyServerUser, "*****")
      If IsNothing(ex.InnerException) Then
        sMsg += String.Format(AntwortClientTest, "Error", "<Message>" & System.Security.SecurityElement.Escape(ex.Message & "ExDATA: " & ExData) & "</Message>")
      Else
        sMsg += String.Format(AntwortClientTest, "Error", "<Message>" & System.Security.SecurityElement.Escape(ex.Message & "ExDATA: " & ExData & " InnerException: " & ex.InnerException.Message) & "</Message>")
      End If

      connectionOK = False
    Finally
      CloseClient(client)
    End Try
    ' And evaluates both operands, and both values are already computed at this point.
    Return connectionOK And proxyOK
  End Function


  ''' <summary>
  ''' Answers an availability request in one of two ways chosen by IsBulk. A bulk request sends
  ''' every DrugCode in one call. Otherwise positions with quantities are sent in batches of at most
  ''' 50, and each batch is answered or reported under its own GUID.
  ''' </summary>
  Public Function VerfuegbarkeitAnfragen(doc As System.Xml.XmlDocument) As String
    Dim sResult As String

    Dim meth As MethodBase = MethodBase.GetCurrentMethod()

    JALRERA.Common.Log.ExtendedInfo(meth.ToString + ": entering  with: " & doc.InnerXml.ToString, "", "")

    If IsBulk(doc) Then
      Dim artikel As New List(Of Long)
      Dim artikelNamen As New List(Of Msv3.Services.VerfuegbarkeitAnfragenBulk.ItemsChoiceType)

      Dim client = Msv3.Msv3Services.CreateVerfuegbarkeitAnfragenBulkService(m_url, m_user, m_pwd, m_sOnSiteProxyServerAddress, m_nOnSiteProxyServerPort, m_sOnSiteProxyServerUser, m_sOnSiteProxyServerPwd)

      Dim VerfuegbarkeitsAnfrageBulk As New Msv3.Services.VerfuegbarkeitAnfragenBulk.VerfuegbarkeitsanfrageBulk
      ' Items and ItemsElementName are parallel arrays in which each PZN value is paired with the
      ' PZN choice, as XmlSerializer choice elements require.
      GetArgumentsForAbfrageBulk(doc, artikel, artikelNamen)
      VerfuegbarkeitsAnfrageBulk.Items = artikel.ToArray
      VerfuegbarkeitsAnfrageBulk.ItemsElementName = artikelNamen.ToArray
      ' Each bulk request gets a fresh GUID and is neither grouped nor split.
      VerfuegbarkeitsAnfrageBulk.Id = Guid.NewGuid.ToString

      Dim VerfuegbarkeitsantwortBulk As Msv3.Services.VerfuegbarkeitAnfragenBulk.VerfuegbarkeitsanfrageBulkAntwort = Nothing
      Try
        VerfuegbarkeitsantwortBulk = client.verfuegbarkeitAnfragenBulk("BRIRIRA", VerfuegbarkeitsAnfrageBulk)
        sResult = CreateVerfuegbarkeitsAntwortBulk(VerfuegbarkeitsantwortBulk, "")
      Catch ex As Exception
        ' On failure the answer variable is still Nothing, but the error branch of
        ' CreateVerfuegbarkeitsAntwortBulk reads only errMsg.
        sResult = CreateVerfuegbarkeitsAntwortBulk(VerfuegbarkeitsantwortBulk, ex.Message)
      Finally
        CloseClient(client)
      End Try

    Else
      Dim client = Msv3.Msv3Services.CreateVerfuegbarkeitAnfragenService(m_msv3version, m_url, m_user, m_pwd, m_sOnSiteProxyServerAddress, m_nOnSiteProxyServerPort, m_sOnSiteProxyServerUser, m_sOnSiteProxyServerPwd)

      Dim ErrList As New Dictionary(Of String, String)
      ' The batch objects are typed by version; with a version other than 1 or 2 the list is
      ' empty, and the answer then has no Einzelabfrage elements.
      Dim abfrageElementList = GetArgumentsForAbfrageEinzelne(doc)
      ' Failed batches land in ErrList keyed by their GUID; only successful answers come back in
      ' the returned list.
      Dim verfuegbarkeitsantwortList = DoVerfuegbarkeitAnfragenForMoreElements(client, abfrageElementList, ErrList)
      client.Close()
      sResult = CreateVerfuegbarkeitsAntwortEinzelne(verfuegbarkeitsantwortList, ErrList)

      JALRERA.Common.Log.ExtendedInfo(meth.ToString + ": leaving  with: " & sResult, "", "")

    End If

    Return sResult
  End Function


  ''' <summary>
  ''' Dispatches to the order routine for the protocol version. The two routines use different
  ''' generated service types, and V2 also throws when an order answer has no Auftraege. For any
  ''' other version value neither branch runs and sResult stays Nothing.
  ''' </summary>
  Public Function DoBestellung(doc As System.Xml.XmlDocument) As String
    Dim sResult As String
    Select Case m_msv3version
      Case 1 'V1.0
        sResult = DoBestellungV1(doc)
      Case 2 'V2.0
        sResult = DoBestellungV2(doc)
    End Select
    Return sResult
  End Function

  ''' <summary>
  ''' Places an order for all Request positions. The positions are grouped into Auftraege by
  ''' PGBGUID. For each group the stored order status is queried first, and only a group without an
  ''' available stored answer is sent to the bestellen call. Each answer or error becomes an Auftrag
  ''' element, and the Response Status is OK, or ErrorMSV3 when any group carried a fault.
  ''' </summary>
  Public Function DoBestellungV1(doc As System.Xml.XmlDocument) As String
    Dim meth As MethodBase = MethodBase.GetCurrentMethod()

    JALRERA.Common.Log.ExtendedInfo(meth.ToString + ": entering  with: " & doc.InnerXml.ToString, "", "")

    Dim xDoc As XDocument = Xmltools.ToXDocument(doc)
    Dim OrderId = xDoc.Elements("Request").Elements("OrderID").Value
    ' Keeps only the digits of OrderID as the support id; for example AB-0042 becomes 0042, which
    ' turns into 42 when passed to the Integer parameter of GetArgumentsForBestellung.
    Dim SupplId = Regex.Replace(OrderId, "[^0-9]", "")

    Dim sResult As String
    Dim sAntwort As String
    Dim success As Boolean = True
    Dim antwortStr, posStr As String
    Dim xAntwort, xPos As XElement
    Dim bestellungsversuch As New Msv3.Services.Bestellen.Bestellung
    Dim bestellungenAntwortListe As New List(Of Msv3.Services.Bestellen.BestellungAntwort)
    Dim ordered As Boolean

    ' Both clients stay open for the whole loop: one queries stored statuses and the other places
    ' orders.
    Dim clientBestellung = Msv3.Msv3Services.CreateBestellenServiceClient(m_msv3version, m_url, m_user, m_pwd, m_sOnSiteProxyServerAddress, m_nOnSiteProxyServerPort, m_sOnSiteProxyServerUser, m_sOnSiteProxyServerPwd)
    Dim clientBestellstatus = Msv3.Msv3Services.CreateBestellStatusAbfrageClient(m_msv3version, m_url, m_user, m_pwd, m_sOnSiteProxyServerAddress, m_nOnSiteProxyServerPort, m_sOnSiteProxyServerUser, m_sOnSiteProxyServerPwd)
    Try

    ' Response template in which {0} takes the Status and {1} the concatenated Auftrag elements;
    ' Srv and OrderID are embedded expressions, so the XML literal escapes them.
    antwortStr = <Response>
                     <Type>Bestellung</Type>
                     <PartnerType>MSV3</PartnerType>
                     <Srv><%= WholesaleHandler.GetSrvId(doc).ToString() %></Srv>
                     <OrderID><%= OrderId %></OrderID>
                     <Status>{0}</Status>
                     {1}
                   </Response>.ToString()
    ' Per-group template used only for the log text collected in sAntwort; the final sAntwort is
    ' built from antwortStr after the loop.
    sResult = <Auftrag>
                  <GUID>{0}</GUID>
                  <Error>{1}</Error>
                </Auftrag>.ToString

    ' maximal 1000 elements per auftrag!!!
    Dim auftragPos = From pos In xDoc.Elements("Request").ElementAtOrDefault(0).Elements("Position") Select pos
    ' More than 1000 positions returns an Error response without any service call; this Return
    ' still passes through Finally, which closes both clients.
    If auftragPos.Count > 1000 Then
      Return String.Format(antwortStr, "Error", "<ErrorMsg>In einer Bestellung dürfen maximal 1000 Positionen enthalten sein (hier: " & auftragPos.Count.ToString & ")</ErrorMsg>")
    End If
    JALRERA.Common.Log.ExtendedInfo(meth.ToString & ": " & "" & auftragPos.Count & " positions in XML", "", "")
    Dim bestellAuftrage() As Msv3.Services.Bestellen.BestellungAuftrag = GetArgumentsForBestellung(doc, SupplId).ToArray
    JALRERA.Common.Log.ExtendedInfo(meth.ToString & ": " & "bestellAuftrage.Count = " & bestellAuftrage.Count, "", "")

    Dim bestAntwort As New Msv3.Services.Bestellen.BestellungAntwort
    Dim statusAntwort As New Msv3.Services.BestellstatusAbfragen.BestellstatusAntwort
    ' Each group is a separate order attempt, and ordered, statusAntwort and bestAntwort are reset
    ' so nothing from the previous group carries over.
    For Each bestellauftrag In bestellAuftrage
      ordered = False
      statusAntwort = Nothing
      bestAntwort = Nothing

      ' bestellstatus abfragen
      Try
        ' Asking for the group's GUID first lets a repeated request reuse an answer the partner
        ' already holds, instead of ordering the group a second time.
        statusAntwort = clientBestellstatus.bestellstatusAbfragen("BRIRIRA", bestellauftrag.Id)

      Catch ex As Exception
        ' When the status query fails, an error answer is prepared, but ordered stays False, so
        ' the group is still ordered below and the result of that attempt replaces this answer.
        sAntwort &= String.Format(sResult, bestellauftrag.Id, ex.Message)
        JALRERA.Common.Log.Info(meth.ToString + " catched Exception (abfragenClient.bestellstatusAbfragen): " & sAntwort)

        Dim errorMsg As String = ex.Message
        If Not IsNothing(ex.InnerException) Then
          errorMsg = errorMsg & "InnerException: " & ex.InnerException.Message
        End If

        Dim errInfo As New Msv3.Services.Bestellen.Msv3FaultInfo With {
          .TechnischerFehlertext = errorMsg,
          .ErrorCode = "general Exception"
          }
        Dim beAuftrFehlerInfo As New Msv3.Services.Bestellen.BestellungAntwortAuftrag With {
            .Auftragskennung = bestellauftrag.Auftragskennung,
            .Auftragsart = bestellauftrag.Auftragsart,
            .Id = bestellauftrag.Id,
            .AuftragsSupportID = bestellauftrag.AuftragsSupportID,
            .Auftragsfehler = errInfo}

        Dim bestellantwortFehlerInfo = New Msv3.Services.Bestellen.BestellungAntwort
        bestellantwortFehlerInfo.Id = bestellauftrag.Id
        bestellantwortFehlerInfo.Auftraege = {beAuftrFehlerInfo}

        bestAntwort = bestellantwortFehlerInfo
      End Try

      'alles OK -> nichts bestellen
      If Not IsNothing(statusAntwort) Then
        JALRERA.Common.Log.ExtendedInfo(meth.ToString + ": " & "statusAntwort.Status = " & statusAntwort.Status.ToString() & ", bestellauftrag.id: " & bestellauftrag.Id, "", "")

        ' Only the state BestellantwortVerfuegbar counts here; any other status leads to a new
        ' order attempt with the same GUID.
        If statusAntwort.Status = Msv3.Services.BestellstatusAbfragen.Bestellstatus.BestellantwortVerfuegbar Then
          For Each bestellAuft In statusAntwort.Auftraege
            ' A fault in any Auftrag turns the overall Status into ErrorMSV3, but its FaultInfo
            ' element is still added to the answer.
            If Not CreateBestellungAuftragAntwort(bestellAuft, xAntwort) Then
              success = False
            End If
            posStr &= xAntwort.ToString
            ordered = True
          Next
        End If
      End If


      ' Bestellung iniziieren
      If Not ordered Then
        ' Daten vorbereiten
        bestellungsversuch.Id = bestellauftrag.Id
        ' The same Bestellung object is reused for every group; Id, support id and the single
        ' Auftrag are set again on each pass.
        bestellungsversuch.BestellSupportId = SupplId
        bestellungsversuch.Auftraege = {bestellauftrag}

        'do bestellung 
        Try
          JALRERA.Common.Log.ExtendedInfo(meth.ToString + ": " & "client.bestellen for " & bestellungsversuch.Auftraege.First.Positionen.Count & " position(s), ID: " & bestellungsversuch.Id & " ", "", "")

          bestAntwort = clientBestellung.bestellen("BRIRIRA", bestellungsversuch)

        Catch ex As ServiceModel.FaultException(Of Msv3.Services.Bestellen.ValidationFaultInfo)

          ' A validation fault carries structured detail, which is wrapped into an answer of the
          ' same shape as a real one so that the common path below renders it as FaultInfo.
          Dim errInfo As Msv3.Services.Bestellen.Msv3FaultInfo = ex.Detail
          Dim beAuftrFehlerInfo As New Msv3.Services.Bestellen.BestellungAntwortAuftrag With {
            .Auftragskennung = bestellungsversuch.Auftraege(0).Auftragskennung,
            .Auftragsart = bestellungsversuch.Auftraege(0).Auftragsart,
            .Id = bestellungsversuch.Id,
            .AuftragsSupportID = bestellungsversuch.BestellSupportId,
            .Auftragsfehler = errInfo}

          Dim bestellantwortFehlerInfo = New Msv3.Services.Bestellen.BestellungAntwort
          bestellantwortFehlerInfo.Id = bestellungsversuch.Id
          bestellantwortFehlerInfo.Auftraege = {beAuftrFehlerInfo}

          bestAntwort = bestellantwortFehlerInfo

        Catch ex As Exception
          ' Any other failure becomes a general Exception fault carrying the message and, when
          ' present, the inner exception's message.
          sAntwort &= String.Format(sResult, bestellauftrag.Id, ex.Message)
          JALRERA.Common.Log.Info(meth.ToString + " catched Exception (client.bestellen): " & sAntwort)

          Dim errorMsg As String = ex.Message
          If Not IsNothing(ex.InnerException) Then
            errorMsg = errorMsg & "InnerException: " & ex.InnerException.Message
          End If

          Dim errInfo As New Msv3.Services.Bestellen.Msv3FaultInfo With {
               .TechnischerFehlertext = errorMsg,
               .ErrorCode = "general Exception"
               }
          Dim beAuftrFehlerInfo As New Msv3.Services.Bestellen.BestellungAntwortAuftrag With {
            .Auftragskennung = bestellungsversuch.Auftraege(0).Auftragskennung,
            .Auftragsart = bestellungsversuch.Auftraege(0).Auftragsart,
            .Id = bestellungsversuch.Id,
            .AuftragsSupportID = bestellungsversuch.BestellSupportId,
            .Auftragsfehler = errInfo}

          Dim bestellantwortFehlerInfo = New Msv3.Services.Bestellen.BestellungAntwort
          bestellantwortFehlerInfo.Id = bestellungsversuch.Id
          bestellantwortFehlerInfo.Auftraege = {beAuftrFehlerInfo}

          bestAntwort = bestellantwortFehlerInfo
        End Try

        ' bestAntwort is Nothing here only when the service returned Nothing, and then the group
        ' adds nothing to the answer.
        If Not IsNothing(bestAntwort) Then

          For Each bestellAuft In bestAntwort.Auftraege
            If Not CreateBestellungAuftragAntwort(bestellAuft, xAntwort) Then
              success = False
            End If
            posStr &= xAntwort.ToString
          Next
        End If

      End If

    Next

    ' auftrag aufräumen bzw. Antwort schliessen
    clientBestellung.Close()
    Finally
      CloseClient(clientBestellung)
      CloseClient(clientBestellstatus)
    End Try

    ' Status OK requires every rendered Auftrag to be free of faults; a request without positions
    ' also yields OK, with no Auftrag elements.
    If success Then
      sAntwort = String.Format(antwortStr, "OK", posStr)
    Else
      sAntwort = String.Format(antwortStr, "ErrorMSV3", posStr)
    End If

    JALRERA.Common.Log.ExtendedInfo(meth.ToString + ": leaving  with: " & sAntwort, "", "")

    Return sAntwort
  End Function

  ''' <summary>
  ''' Follows the same flow as DoBestellungV1 with the V2 service types. Unlike V1, it throws when a
  ''' non-null order answer has no Auftraege; that ends the loop, closes both clients in Finally and
  ''' reaches the caller.
  ''' </summary>
  Public Function DoBestellungV2(doc As System.Xml.XmlDocument) As String
    Dim meth As MethodBase = MethodBase.GetCurrentMethod()

    JALRERA.Common.Log.ExtendedInfo(meth.ToString + ": entering  with: " & doc.InnerXml.ToString, "", "")

    Dim xDoc As XDocument = Xmltools.ToXDocument(doc)
    Dim OrderId = xDoc.Elements("Request").Elements("OrderID").Value
    Dim SupplId = Regex.Replace(OrderId, "[^0-9]", "")

    Dim sResult As String
    Dim sAntwort As String
    Dim success As Boolean = True
    Dim antwortStr, posStr As String
    Dim xAntwort, xPos As XElement
    Dim bestellungsversuch As New Msv3.Services.V2Bestellen.Bestellung
    Dim bestellungenAntwortListe As New List(Of Msv3.Services.V2Bestellen.BestellungAntwort)
    Dim ordered As Boolean

    Dim clientBestellung = Msv3.Msv3Services.CreateBestellenServiceClient(m_msv3version, m_url, m_user, m_pwd, m_sOnSiteProxyServerAddress, m_nOnSiteProxyServerPort, m_sOnSiteProxyServerUser, m_sOnSiteProxyServerPwd)
    Dim clientBestellstatus = Msv3.Msv3Services.CreateBestellStatusAbfrageClient(m_msv3version, m_url, m_user, m_pwd, m_sOnSiteProxyServerAddress, m_nOnSiteProxyServerPort, m_sOnSiteProxyServerUser, m_sOnSiteProxyServerPwd)
    Try


    antwortStr = <Response>
                     <Type>Bestellung</Type>
                     <PartnerType>MSV3</PartnerType>
                     <Srv><%= WholesaleHandler.GetSrvId(doc).ToString() %></Srv>
                     <OrderID><%= OrderId %></OrderID>
                     <Status>{0}</Status>
                     {1}
                   </Response>.ToString()
    sResult = <Auftrag>
                  <GUID>{0}</GUID>
                  <Error>{1}</Error>
                </Auftrag>.ToString

    ' maximal 1000 elements per auftrag!!!
    Dim auftragPos = From pos In xDoc.Elements("Request").ElementAtOrDefault(0).Elements("Position") Select pos
    ' The limit counts all Position elements of the request before they are split into groups, so
    ' 1001 positions are refused even when they are spread over several GUIDs.
    If auftragPos.Count > 1000 Then
      Return String.Format(antwortStr, "Error", "<ErrorMsg>In einer Bestellung dürfen maximal 1000 Positionen enthalten sein (hier: " & auftragPos.Count.ToString & ")</ErrorMsg>")
    End If

    JALRERA.Common.Log.ExtendedInfo(meth.ToString & ": " & "" & auftragPos.Count & " positions in XML", "", "")
    ' Groups come back sorted by PGBGUID, so the Auftrag elements of the answer follow that sort
    ' rather than the request order.
    Dim bestellAuftrage() As Msv3.Services.V2Bestellen.BestellungAuftrag = GetArgumentsForBestellungV2(doc, SupplId).ToArray
    JALRERA.Common.Log.ExtendedInfo(meth.ToString & ": " & "bestellAuftrage.Count = " & bestellAuftrage.Count, "", "")

    Dim bestAntwort As New Msv3.Services.V2Bestellen.BestellungAntwort
    Dim statusAntwort As New Msv3.Services.V2BestellstatusAbfragen.BestellstatusAntwort
    ' Groups are handled one at a time; a failed status query or order call is turned into a
    ' FaultInfo entry, and the loop continues with the next group.
    For Each bestellauftrag In bestellAuftrage
      ordered = False
      statusAntwort = Nothing
      bestAntwort = Nothing

      ' bestellstatus abfragen
      Try
        statusAntwort = clientBestellstatus.bestellstatusAbfragen("BRIRIRA", bestellauftrag.Id)

      Catch ex As Exception
        ' sAntwort only gathers log text here; it is reassigned from antwortStr once the loop is
        ' done.
        sAntwort &= String.Format(sResult, bestellauftrag.Id, ex.Message)
        JALRERA.Common.Log.Info(meth.ToString + " catched Exception (abfragenClient.bestellstatusAbfragen): " & sAntwort)

        Dim errorMsg As String = ex.Message
        If Not IsNothing(ex.InnerException) Then
          errorMsg = errorMsg & "InnerException: " & ex.InnerException.Message
        End If

        Dim errInfo As New Msv3.Services.V2Bestellen.Msv3FaultInfo With {
          .TechnischerFehlertext = errorMsg,
          .ErrorCode = "general Exception"
          }
        Dim beAuftrFehlerInfo As New Msv3.Services.V2Bestellen.BestellungAntwortAuftrag With {
            .Auftragskennung = bestellauftrag.Auftragskennung,
            .Auftragsart = bestellauftrag.Auftragsart,
            .Id = bestellauftrag.Id,
            .AuftragsSupportID = bestellauftrag.AuftragsSupportID,
            .Auftragsfehler = errInfo}

        Dim bestellantwortFehlerInfo = New Msv3.Services.V2Bestellen.BestellungAntwort
        bestellantwortFehlerInfo.Id = bestellauftrag.Id
        bestellantwortFehlerInfo.Auftraege = {beAuftrFehlerInfo}

        bestAntwort = bestellantwortFehlerInfo
      End Try

      'alles OK -> nichts bestellen
      If Not IsNothing(statusAntwort) Then
        JALRERA.Common.Log.ExtendedInfo(meth.ToString + ": " & "statusAntwort.Status = " & statusAntwort.Status.ToString() & ", bestellauftrag.id: " & bestellauftrag.Id, "", "")

        ' With a stored answer, each of its Auftraege is rendered and ordered is set, so no new
        ' order is sent for this group.
        If statusAntwort.Status = Msv3.Services.V2BestellstatusAbfragen.Bestellstatus.BestellantwortVerfuegbar Then
          For Each bestellAuft In statusAntwort.Auftraege
            If Not CreateBestellungAuftragAntwort(bestellAuft, xAntwort) Then
              success = False
            End If
            posStr &= xAntwort.ToString
            ordered = True
          Next
        End If
      End If


      ' Bestellung iniziieren
      If Not ordered Then
        ' Daten vorbereiten
        bestellungsversuch.Id = bestellauftrag.Id
        ' SupplId is the digit-only string; it is assigned here as it stands and is also echoed as
        ' AuftragsSupportID in the fault answers below.
        bestellungsversuch.BestellSupportId = SupplId
        bestellungsversuch.Auftraege = {bestellauftrag}

        'do bestellung 
        Try
          JALRERA.Common.Log.ExtendedInfo(meth.ToString + ": " & "client.bestellen for " & bestellungsversuch.Auftraege.First.Positionen.Count & " position(s), ID: " & bestellungsversuch.Id & " ", "", "")

          bestAntwort = clientBestellung.bestellen("BRIRIRA", bestellungsversuch)

        Catch ex As ServiceModel.FaultException(Of Msv3.Services.V2Bestellen.ValidationFaultInfo)

          ' The ValidationFaultInfo detail is used directly as the Auftragsfehler of a synthetic
          ' answer, which keeps the partner's error code and texts.
          Dim errInfo As Msv3.Services.V2Bestellen.Msv3FaultInfo = ex.Detail
          Dim beAuftrFehlerInfo As New Msv3.Services.V2Bestellen.BestellungAntwortAuftrag With {
            .Auftragskennung = bestellungsversuch.Auftraege(0).Auftragskennung,
            .Auftragsart = bestellungsversuch.Auftraege(0).Auftragsart,
            .Id = bestellungsversuch.Id,
            .AuftragsSupportID = bestellungsversuch.BestellSupportId,
            .Auftragsfehler = errInfo}

          Dim bestellantwortFehlerInfo = New Msv3.Services.V2Bestellen.BestellungAntwort
          bestellantwortFehlerInfo.Id = bestellungsversuch.Id
          bestellantwortFehlerInfo.Auftraege = {beAuftrFehlerInfo}

          bestAntwort = bestellantwortFehlerInfo

        Catch ex As Exception
          sAntwort &= String.Format(sResult, bestellauftrag.Id, ex.Message)
          JALRERA.Common.Log.Info(meth.ToString + " catched Exception (client.bestellen): " & sAntwort)

          Dim errorMsg As String = ex.Message
          If Not IsNothing(ex.InnerException) Then
            errorMsg = errorMsg & "InnerException: " & ex.InnerException.Message
          End If

          Dim errInfo As New Msv3.Services.V2Bestellen.Msv3FaultInfo With {
               .TechnischerFehlertext = errorMsg,
               .ErrorCode = "general Exception"
               }
          Dim beAuftrFehlerInfo As New Msv3.Services.V2Bestellen.BestellungAntwortAuftrag With {
            .Auftragskennung = bestellungsversuch.Auftraege(0).Auftragskennung,
            .Auftragsart = bestellungsversuch.Auftraege(0).Auftragsart,
            .Id = bestellungsversuch.Id,
            .AuftragsSupportID = bestellungsversuch.BestellSupportId,
            .Auftragsfehler = errInfo}

          Dim bestellantwortFehlerInfo = New Msv3.Services.V2Bestellen.BestellungAntwort
          bestellantwortFehlerInfo.Id = bestellungsversuch.Id
          bestellantwortFehlerInfo.Auftraege = {beAuftrFehlerInfo}

          bestAntwort = bestellantwortFehlerInfo
        End Try

        If Not IsNothing(bestAntwort) Then
          ' A non-null answer without Auftraege ends the whole order run with an exception, and
          ' the elements of groups handled earlier are not returned.
          If IsNothing(bestAntwort.Auftraege) Then
            Throw New Exception(meth.ToString() + ": bestellAntwort ist gültig, hat aber keine Aufträge.")
          End If
          For Each bestellAuft In bestAntwort.Auftraege
            If Not CreateBestellungAuftragAntwort(bestellAuft, xAntwort) Then
              success = False
            End If
            posStr &= xAntwort.ToString
          Next
        End If

      End If

    Next

    ' auftrag aufräumen bzw. Antwort schliessen
    clientBestellung.Close()
    Finally
      CloseClient(clientBestellung)
      CloseClient(clientBestellstatus)
    End Try

    ' posStr holds the Auftrag elements of all groups, and the Status depends only on whether any
    ' of them was a fault.
    If success Then
      sAntwort = String.Format(antwortStr, "OK", posStr)
    Else
      sAntwort = String.Format(antwortStr, "ErrorMSV3", posStr)
    End If

    JALRERA.Common.Log.ExtendedInfo(meth.ToString + ": leaving  with: " & sAntwort, "", "")

    Return sAntwort
  End Function

  ''' <summary>
  ''' Renders one answered Auftrag into xAntwort and returns False when it carries an
  ''' Auftragsfehler, True otherwise. The parameter is Object and all member access is late-bound,
  ''' so answers from both the status query and the order call, in V1 or V2 types, pass through this
  ''' code as long as they expose these members.
  ''' </summary>
  Private Function CreateBestellungAuftragAntwort(bestellungAntwortAuftrag As Object, ByRef xAntwort As XElement) As Boolean
    If bestellungAntwortAuftrag.Auftragsfehler IsNot Nothing Then
      Dim errInfo = bestellungAntwortAuftrag.Auftragsfehler
      ' The fault form holds GUID, support id, error code and both error texts, with no positions.
      xAntwort = <Auftrag>
                     <FaultInfo>
                       <GUID><%= bestellungAntwortAuftrag.Id %></GUID>
                       <OrderID><%= bestellungAntwortAuftrag.AuftragsSupportID %></OrderID>
                       <ErrorCode><%= errInfo.ErrorCode %></ErrorCode>
                       <ErrorTxtUser><%= errInfo.EndanwenderFehlertext %></ErrorTxtUser>
                       <ErrorTxtTech><%= errInfo.TechnischerFehlertext %></ErrorTxtTech>
                     </FaultInfo>
                   </Auftrag>

      Return False 'success
    End If

    xAntwort = <Auftrag>
                   <GUID><%= bestellungAntwortAuftrag.Id %></GUID>
                   <OrderID><%= bestellungAntwortAuftrag.AuftragsSupportID %></OrderID>
                   <AuftragKennung><%= bestellungAntwortAuftrag.Auftragskennung %></AuftragKennung>
                 </Auftrag>
    ' The position layout follows m_msv3version; for any other value no Position elements are
    ' added.
    For Each pos In bestellungAntwortAuftrag.Positionen
      Select Case m_msv3version
        Case 1
          xAntwort.Add(GetBestellAntwortForPosition(pos))
        Case 2
          xAntwort.Add(GetBestellAntwortForPositionV2(pos))
      End Select
    Next pos

    Return True 'success
  End Function

  ''' <summary>
  ''' Renders one ordered position: the PZN as eight digits, the ordered quantity and the delivery
  ''' rule, then either the substitution or the list of Anteile, never both.
  ''' </summary>
  Private Function GetBestellAntwortForPosition(pos As Object) As XElement
    Dim xPos As XElement = <Position></Position>
    Dim pzn As Integer = pos.BestellPzn
    ' D8 pads with leading zeros, so 1234567 becomes 01234567.
    xPos.Add(<DrugCode><%= pzn.ToString("D8") %></DrugCode>)
    xPos.Add(<Quantity><%= pos.BestellMenge %></Quantity>)
    xPos.Add(<Liefervorgabe><%= pos.BestellLiefervorgabe %></Liefervorgabe>)
    If pos.Substitution IsNot Nothing Then
      pzn = pos.Substitution.LieferPzn
      Dim lieferPzn As String = pzn.ToString("D8")
      xPos.Add(<Substitution>
                   <SubstGrund><%= pos.Substitution.Substitutionsgrund %></SubstGrund>
                   <DefektGrund><%= pos.Substitution.Grund %></DefektGrund>
                   <LieferPzn><%= lieferPzn %></LieferPzn>
                 </Substitution>)
    Else
      ' Each Anteil becomes one element with its quantity, type, delivery time, tour, reason and
      ' tour id.
      For Each ante In pos.Anteile
        xPos.Add(<Anteil>
                     <Quantity><%= ante.Menge %></Quantity>
                     <Typ><%= ante.Typ %></Typ>
                     <DeliveryDate><%= ante.Lieferzeitpunkt %></DeliveryDate>
                     <Tour><%= ante.Tour %></Tour>
                     <Defekt><%= ante.Grund %></Defekt>
                     <TourID><%= ante.TourId %></TourID>
                   </Anteil>)
      Next
    End If
    Return xPos
  End Function

  ''' <summary>
  ''' Works like GetBestellAntwortForPosition but adds a Tourabweichung element to each Anteil.
  ''' </summary>
  Private Function GetBestellAntwortForPositionV2(pos As Object) As XElement
    Dim xPos As XElement = <Position></Position>
    Dim pzn As Integer = pos.BestellPzn
    xPos.Add(<DrugCode><%= pzn.ToString("D8") %></DrugCode>)
    xPos.Add(<Quantity><%= pos.BestellMenge %></Quantity>)
    xPos.Add(<Liefervorgabe><%= pos.BestellLiefervorgabe %></Liefervorgabe>)
    If pos.Substitution IsNot Nothing Then
      pzn = pos.Substitution.LieferPzn
      Dim lieferPzn As String = pzn.ToString("D8")
      xPos.Add(<Substitution>
                   <SubstGrund><%= pos.Substitution.Substitutionsgrund %></SubstGrund>
                   <DefektGrund><%= pos.Substitution.Grund %></DefektGrund>
                   <LieferPzn><%= lieferPzn %></LieferPzn>
                 </Substitution>)
    Else
      For Each ante In pos.Anteile
        xPos.Add(<Anteil>
                     <Quantity><%= ante.Menge %></Quantity>
                     <Typ><%= ante.Typ %></Typ>
                     <DeliveryDate><%= ante.Lieferzeitpunkt %></DeliveryDate>
                     <Tour><%= ante.Tour %></Tour>
                     <Defekt><%= ante.Grund %></Defekt>
                     <TourID><%= ante.TourId %></TourID>
                     <Tourabweichung><%= ante.Tourabweichung %></Tourabweichung>
                   </Anteil>)
      Next
    End If
    Return xPos
  End Function

  ''' <summary>
  ''' Turns Request positions into Auftraege, one for each distinct PGBGUID. Positions are sorted by
  ''' PGBGUID so that equal values are adjacent. A new Auftrag starts whenever the GUID changes, and
  ''' the collected positions are attached when the next group begins and once more after the loop.
  ''' Positions without a PGBGUID share one GUID generated per call.
  ''' </summary>
  Private Function GetArgumentsForBestellung(doc As System.Xml.XmlDocument, bestSuppId As Integer) As IEnumerable(Of Msv3.Services.Bestellen.BestellungAuftrag)
    Dim auftrag As Msv3.Services.Bestellen.BestellungAuftrag
    Dim pzn As Long
    Dim liefervorgabe As Msv3.Services.Bestellen.Liefervorgabe = Nothing
    Dim old_guid As String
    Dim new_guid As String = Guid.NewGuid().ToString
    Dim bestellposition As List(Of Msv3.Services.Bestellen.BestellungPosition)
    Dim bestellauftragList As New List(Of Msv3.Services.Bestellen.BestellungAuftrag)


    Dim xDoc As XDocument = Xmltools.ToXDocument(doc)
    ' Example: GUIDs B, none, A, B sort to none, A, B, B and produce three Auftraege: the
    ' generated GUID with one position, A with one position and B with two.
    Dim _bestellPosList As IEnumerable(Of XElement) = (xDoc.Elements("Request").ElementAtOrDefault(0).Elements("Position").OrderBy(Function(pos) pos.Elements("PGBGUID").Value)).Select(Function(bestellung) bestellung)

    For Each bestellPos In _bestellPosList
      liefervorgabe = 0
      Dim current_guid As String

      ' A missing or an empty PGBGUID counts as none.
      If Not String.IsNullOrEmpty(bestellPos.Elements("PGBGUID").Value) Then ' vergeben vom Vertriebsplattform-Kunden
        current_guid = bestellPos.Elements("PGBGUID").Value
      Else
        current_guid = new_guid
      End If

      ' old_guid starts as Nothing, which VB compares as an empty string; current_guid is never
      ' empty, so the first position always opens a group.
      If old_guid <> current_guid Then ' neue Pos-Gruppe
        If bestellposition IsNot Nothing Then
          If bestellposition.Count > 0 Then
            ' Attaches the positions gathered for the previous group before a new list replaces
            ' them.
            auftrag.Positionen = bestellposition.ToArray
          End If
        End If

        auftrag = New Msv3.Services.Bestellen.BestellungAuftrag
        bestellposition = New List(Of Msv3.Services.Bestellen.BestellungPosition)
        bestellauftragList.Add(auftrag)
        auftrag.Id = current_guid
        auftrag.AuftragsSupportID = bestSuppId
        ' The Auftragsart of a group comes from its first position, upper-cased; a missing element
        ' or a value that names no member of the enum throws.
        auftrag.Auftragsart = [Enum].Parse(GetType(Msv3.Services.Bestellen.Auftragsart), bestellPos.Elements("Auftragsart").Value.ToUpper())

        ' Every group gets the same Auftragskennung, taken from the Request-level OrderIDPrefix.
        auftrag.Auftragskennung = Xmltools.ToXDocument(doc).Elements("Request").Elements("OrderIDPrefix").Value

        old_guid = current_guid
      End If
      ' liefervorgabe was reset to 0 above; a Liefervorgabe element overrides it for this position
      ' and is parsed case-sensitively by Enum.Parse.
      If bestellPos.Elements("Liefervorgabe").Value IsNot Nothing Then
        liefervorgabe = [Enum].Parse(GetType(Msv3.Services.Bestellen.Liefervorgabe), bestellPos.Elements("Liefervorgabe").Value)
      End If

      ' Quantity is read with the invariant culture ("2.0000" is 2) and converted late-bound into
      ' the Integer Menge.
      bestellposition.Add(New Msv3.Services.Bestellen.BestellungPosition With {
                          .Pzn = bestellPos.Elements("DrugCode").Value,
                          .Menge = Decimal.Parse(bestellPos.Elements("Quantity").Value, Globalization.CultureInfo.InvariantCulture),
                          .Liefervorgabe = liefervorgabe
                          })
    Next

    ' Closes the last group; when there are no positions at all, bestellposition is still Nothing
    ' and an empty list is returned.
    If bestellposition IsNot Nothing Then
      If bestellposition.Count > 0 Then
        auftrag.Positionen = bestellposition.ToArray
      End If
    End If

    Return bestellauftragList
  End Function

  ''' <summary>
  ''' Applies the same grouping as GetArgumentsForBestellung, built from the V2 service types.
  ''' </summary>
  Private Function GetArgumentsForBestellungV2(doc As System.Xml.XmlDocument, bestSuppId As Integer) As IEnumerable(Of Msv3.Services.V2Bestellen.BestellungAuftrag)
    Dim auftrag As Msv3.Services.V2Bestellen.BestellungAuftrag
    Dim pzn As Long
    Dim liefervorgabe As Msv3.Services.V2Bestellen.Liefervorgabe = Nothing
    Dim old_guid As String
    Dim new_guid As String = Guid.NewGuid().ToString
    Dim bestellposition As List(Of Msv3.Services.V2Bestellen.BestellungPosition)
    Dim bestellauftragList As New List(Of Msv3.Services.V2Bestellen.BestellungAuftrag)


    Dim xDoc As XDocument = Xmltools.ToXDocument(doc)
    Dim _bestellPosList As IEnumerable(Of XElement) = (xDoc.Elements("Request").ElementAtOrDefault(0).Elements("Position").OrderBy(Function(pos) pos.Elements("PGBGUID").Value)).Select(Function(bestellung) bestellung)

    For Each bestellPos In _bestellPosList
      liefervorgabe = 0
      Dim current_guid As String

      ' As in V1, a missing PGBGUID and an empty one both fall back to the single GUID generated
      ' for this call.
      If Not String.IsNullOrEmpty(bestellPos.Elements("PGBGUID").Value) Then ' vergeben vom Vertriebsplattform-Kunden
        current_guid = bestellPos.Elements("PGBGUID").Value
      Else
        current_guid = new_guid
      End If

      If old_guid <> current_guid Then ' neue Pos-Gruppe
        If bestellposition IsNot Nothing Then
          If bestellposition.Count > 0 Then
            auftrag.Positionen = bestellposition.ToArray
          End If
        End If

        auftrag = New Msv3.Services.V2Bestellen.BestellungAuftrag
        bestellposition = New List(Of Msv3.Services.V2Bestellen.BestellungPosition)
        bestellauftragList.Add(auftrag)
        auftrag.Id = current_guid
        auftrag.AuftragsSupportID = bestSuppId
        auftrag.Auftragsart = [Enum].Parse(GetType(Msv3.Services.V2Bestellen.Auftragsart), bestellPos.Elements("Auftragsart").Value.ToUpper())

        auftrag.Auftragskennung = Xmltools.ToXDocument(doc).Elements("Request").Elements("OrderIDPrefix").Value

        old_guid = current_guid
      End If
      If bestellPos.Elements("Liefervorgabe").Value IsNot Nothing Then
        liefervorgabe = [Enum].Parse(GetType(Msv3.Services.V2Bestellen.Liefervorgabe), bestellPos.Elements("Liefervorgabe").Value)
      End If

      ' Menge is parsed with the invariant culture, so a decimal point is expected regardless of
      ' the machine's culture settings.
      bestellposition.Add(New Msv3.Services.V2Bestellen.BestellungPosition With {
                          .Pzn = bestellPos.Elements("DrugCode").Value,
                          .Menge = Decimal.Parse(bestellPos.Elements("Quantity").Value, Globalization.CultureInfo.InvariantCulture),
                          .Liefervorgabe = liefervorgabe
                          })
    Next

    If bestellposition IsNot Nothing Then
      If bestellposition.Count > 0 Then
        auftrag.Positionen = bestellposition.ToArray
      End If
    End If

    Return bestellauftragList
  End Function

  ''' <summary>
  ''' Maps positions to V1 order positions without grouping and translates the Liefervorgabe text
  ''' case-insensitively: MAXVERBUND to 1, NACHLIEFERUNG to 2 and DISPO to 3. liefervorgabe is not
  ''' reset per position, so a text matching none of these keeps the value of the previous position.
  ''' </summary>
  Private Function GetBestellPositionen(positions As IEnumerable(Of XElement)) As Msv3.Services.Bestellen.BestellungPosition()
    Dim positionOutList As List(Of Msv3.Services.Bestellen.BestellungPosition) = New List(Of Msv3.Services.Bestellen.BestellungPosition)
    Dim liefervorgabe As Msv3.Services.Bestellen.Liefervorgabe = 0

    For Each position In positions
      If Not IsNothing(position.Elements("Liefervorgabe").Value) Then
        Select Case position.Elements("Liefervorgabe").Value.ToUpper()
          Case "MAXVERBUND"
            liefervorgabe = 1
          Case "NACHLIEFERUNG"
            liefervorgabe = 2
          Case "DISPO"
            liefervorgabe = 3
        End Select
      End If
      positionOutList.Add(New Msv3.Services.Bestellen.BestellungPosition With {
            .Pzn = position.Elements("DrugCode").Value,
            .Menge = Decimal.Parse(position.Elements("Quantity").Value, Globalization.CultureInfo.InvariantCulture),
            .Liefervorgabe = liefervorgabe
          })
    Next

    Return positionOutList.ToArray

  End Function


  ''' <summary>
  ''' Derives the service root from m_url, downloads it and lists its v elements in versions, which
  ''' is always replaced by a Versions fragment holding Status, Message and the elements found. It
  ''' returns True only when the download succeeded and returned content.
  ''' </summary>
  Private Function GetAvailablePartnerVersions(ByRef versions As String) As Boolean
    Dim url As String = m_url
    Dim result As IEnumerable(Of XElement) = Nothing
    versions = <Versions>
                   <Status>{0}</Status>
                   <Message>{1}</Message>
                   {2}
                 </Versions>.ToString
    ' The trailing slash lets a URL that ends in /msv3 match the search for /msv3/.
    If Not url.Trim.EndsWith("/") Then
      url &= "/"
    End If
    ' IndexOf returns -1 when the segment is absent; the checks below treat both -1 and a match at
    ' position 0 as no match.
    Dim ix As Integer = url.ToLower.IndexOf("/msv3test/")

    If ix <= 0 Then
      ix = url.ToLower.IndexOf("/msv3/")
    End If

    If ix > 0 Then
      ' Moves ix to the slash that ends the msv3 or msv3test segment, so a URL like
      ' …/msv3/v2.0/service is cut to …/msv3.
      ix = url.ToLower.IndexOf("/", ix + 1)
    End If

    If ix > 0 Then
      url = url.Substring(0, ix)
      Dim Client As New System.Net.WebClient
      ' The shared WebProxy is applied only to this plain download.
      If m_proxy IsNot Nothing Then
        Client.Proxy = m_proxy
      End If
      Dim downloadedVersions As String
      Try
        downloadedVersions = Client.DownloadString(url)
      Catch ex As Exception
        versions = String.Format(versions, "Error", ex.Message, "")
        Return False
      End Try

      If Not String.IsNullOrEmpty(downloadedVersions) Then
        ' XElement.Parse sits outside the Try, so content that is not XML throws to the caller;
        ' valid XML without v elements still gives OK with an empty list.
        result = XElement.Parse(downloadedVersions).Elements("v").Select(Function(v) v)
      End If
      If result IsNot Nothing Then
        Dim sVersList As String = ""
        For Each ver In result
          sVersList &= ver.ToString
        Next
        versions = String.Format(versions, "OK", url, sVersList)
        Return True
      Else
        versions = String.Format(versions, "Error", "Versionsabruf fehlgeschlagen: " & url, "")
        Return False
      End If

    End If
    ' Reached when neither the msv3test segment nor the msv3 segment is found in the URL.
    versions = String.Format(versions, "Error", "Versionsabruf nicht möglich: " & url & ". Die URL ist nicht korrekt aufgebaut.", "")
    Return False
  End Function

  ''' <summary>
  ''' Returns True only when the IsBulk text equals true, in any letter case.
  ''' </summary>
  Private Function IsBulk(doc As System.Xml.XmlDocument) As Boolean
    Dim bulk As String
    Dim docRequest As New NodeHelper(doc, "Request")
    bulk = docRequest.String("IsBulk")
    Return If(bulk.ToLower = "true", True, False)
  End Function

  ''' <summary>
  ''' Collects every DrugCode anywhere in the request, converted to Long and tagged as a PZN choice;
  ''' the lists are filled in place.
  ''' </summary>
  Private Sub GetArgumentsForAbfrageBulk(doc As System.Xml.XmlDocument, ByRef items As List(Of Long), ByRef itemNames As List(Of Msv3.Services.VerfuegbarkeitAnfragenBulk.ItemsChoiceType))

    Dim xDoc As XDocument = Xmltools.ToXDocument(doc)
    For Each pzn In xDoc.Descendants("DrugCode")
      items.Add(pzn.Value)
      itemNames.Add(Msv3.Services.VerfuegbarkeitAnfragenBulk.ItemsChoiceType.PZN)
    Next
  End Sub

  ''' <summary>
  ''' Builds the bulk answer. Srv and Status are left as {0} and {1} in the document text and filled
  ''' by String.Format at the end. On success a Details element lists each returned PZN as eight
  ''' digits; otherwise an ErrorMsg element carries errMsg.
  ''' </summary>
  Private Function CreateVerfuegbarkeitsAntwortBulk(antwort As Msv3.Services.VerfuegbarkeitAnfragenBulk.VerfuegbarkeitsanfrageBulkAntwort, errMsg As String) As String
    Dim xAntwort As New XDocument(New XDeclaration("1.0", "UTF-8", "no"))
    ' Embedding the placeholders as element text keeps them literal in the XML, ready for
    ' String.Format.
    xAntwort.Add(<Response>
                     <Type>Bestandsabfrage</Type>
                     <PartnerType>MSV3</PartnerType>
                     <Srv><%= "{0}" %></Srv>
                     <IsBulk>TRUE</IsBulk>
                     <Status><%= "{1}" %></Status>
                   </Response>)
    If String.IsNullOrEmpty(errMsg) Then
      Dim pznList As Long() = antwort.Pzn
      Dim details As XElement = <Details></Details>
      For Each pzn In pznList
        details.Add(New XElement("DrugCode", pzn.ToString("D8")))
      Next
      xAntwort.Root.Add(details)
      Return String.Format(xAntwort.ToString, m_srv, "OK")
    Else
      xAntwort.Root.Add(<ErrorMsg><%= errMsg %></ErrorMsg>)
      Return String.Format(xAntwort.ToString, m_srv, "Error")
    End If
  End Function

  ''' <summary>
  ''' Splits the Request positions into availability requests of at most 50 articles each, with
  ''' their own GUID, using the request types of the current version. Example: 120 positions give
  ''' three requests holding 50, 50 and 20 articles.
  ''' </summary>
  Private Function GetArgumentsForAbfrageEinzelne(doc As System.Xml.XmlDocument) As List(Of Object)
    Dim abfrageList As New List(Of Object)

    Dim xDoc As XDocument = Xmltools.ToXDocument(doc)
    Dim abfragePositions = (xDoc.Elements("Request").ElementAtOrDefault(0).Elements("Position").Select(Function(position) position))
    Select Case m_msv3version
      Case 1
        Dim artikelmengeList As New List(Of Msv3.Services.VerfuegbarkeitAnfragen.ArtikelMenge)
        For Each position In abfragePositions
          artikelmengeList.Add(New Msv3.Services.VerfuegbarkeitAnfragen.ArtikelMenge With {
                                 .Pzn = position.Elements("DrugCode").Value,
                                 .Menge = Decimal.Parse(position.Elements("Quantity").Value, Globalization.CultureInfo.InvariantCulture)
                               })
          ' The list is renewed after each flush, so Count Mod 50 is 0 exactly when the batch
          ' holds 50 items.
          If artikelmengeList.Count Mod maxElementsVerfuegbarkeitPerGUID = 0 Then
            abfrageList.Add(New Msv3.Services.VerfuegbarkeitAnfragen.VerfuegbarkeitsanfrageEinzelne With {
                                .Id = Guid.NewGuid.ToString,
                                .Artikel = artikelmengeList.ToArray
                             })
            artikelmengeList = New List(Of Msv3.Services.VerfuegbarkeitAnfragen.ArtikelMenge)
          End If
        Next
        ' Sends the remainder; an exact multiple of 50 leaves nothing to send here.
        If artikelmengeList.Count > 0 Then
          abfrageList.Add(New Msv3.Services.VerfuegbarkeitAnfragen.VerfuegbarkeitsanfrageEinzelne With {
                              .Id = Guid.NewGuid.ToString,
                              .Artikel = artikelmengeList.ToArray
                           })
        End If
      Case 2
        Dim artikelmengeListV2 As New List(Of Msv3.Services.V2VerfuegbarkeitAnfragen.VerfuegbarkeitsanfrageEinzelneArtikel)
        For Each position In abfragePositions
          ' V2 articles also carry Bedarf, which is set to 0 for every position.
          artikelmengeListV2.Add(New Msv3.Services.V2VerfuegbarkeitAnfragen.VerfuegbarkeitsanfrageEinzelneArtikel With {
                                 .Pzn = position.Elements("DrugCode").Value,
                                 .Menge = Decimal.Parse(position.Elements("Quantity").Value, Globalization.CultureInfo.InvariantCulture),
                                 .Bedarf = 0
                               })
          If artikelmengeListV2.Count Mod maxElementsVerfuegbarkeitPerGUID = 0 Then
            abfrageList.Add(New Msv3.Services.V2VerfuegbarkeitAnfragen.VerfuegbarkeitsanfrageEinzelne With {
                                .Id = Guid.NewGuid.ToString,
                                .Artikel = artikelmengeListV2.ToArray
                             })
            artikelmengeListV2 = New List(Of Msv3.Services.V2VerfuegbarkeitAnfragen.VerfuegbarkeitsanfrageEinzelneArtikel)
          End If
        Next
        If artikelmengeListV2.Count > 0 Then
          abfrageList.Add(New Msv3.Services.V2VerfuegbarkeitAnfragen.VerfuegbarkeitsanfrageEinzelne With {
                              .Id = Guid.NewGuid.ToString,
                              .Artikel = artikelmengeListV2.ToArray
                           })
        End If
    End Select
    Return abfrageList
  End Function


  ''' <summary>
  ''' Builds the non-bulk answer: one Einzelabfrage element per answered batch, then one error
  ''' element for each entry in exList, which holds failed calls as well as failed conversions. Srv
  ''' is filled in by String.Format at the end.
  ''' </summary>
  Private Function CreateVerfuegbarkeitsAntwortEinzelne(resultList As List(Of Object), exList As Dictionary(Of String, String)) As String
    Dim xAntwort As New XDocument(New XDeclaration("1.0", "UTF-8", "no"))
    xAntwort.Add(<Response>
                     <Type>Bestandsabfrage</Type>
                     <PartnerType>MSV3</PartnerType>
                     <Srv><%= "{0}" %></Srv>
                     <IsBulk>FALSE</IsBulk>
                   </Response>)
    For Each elem In resultList
      ' A batch whose answer cannot be converted is reported as an error entry under its GUID.
      Try
        Dim results = CreateEinzelabfrageAntwort(elem)
        xAntwort.Elements("Response").ElementAtOrDefault(0).Add(results)
      Catch ex As Exception
        ' The indexer overwrites a key that is already present instead of throwing.
        exList(elem.Id) = ex.Message
      End Try
    Next

    ' The template is serialized, formatted with the escaped GUID and message, and parsed back
    ' into an element.
    Dim xError As New XElement("Einzelabfrage", <Status>{0}</Status>, <GUID>{1}</GUID>, <ErrorMsg>{2}</ErrorMsg>)
    ' für VD nur wenn error-liste gibt -> Error-element
    For Each item In exList
      Dim result = XElement.Parse(String.Format(xError.ToString, "Error", System.Security.SecurityElement.Escape(item.Key), System.Security.SecurityElement.Escape(item.Value)))
      xAntwort.Elements("Response").ElementAtOrDefault(0).Add(result)
    Next

    Return String.Format(xAntwort.ToString, m_srv)
  End Function

  ''' <summary>
  ''' Renders one batch answer, read late-bound, as an Einzelabfrage element with Status OK and its
  ''' GUID, plus one Position per article holding the PZN, the requested quantity and either the
  ''' substitution or the Anteile.
  ''' </summary>
  Private Function CreateEinzelabfrageAntwort(elem As Object) As XElement
    Dim xEinzeln As New XElement("Einzelabfrage", <Status>OK</Status>, <GUID><%= elem.Id %></GUID>)
    For Each artikel In elem.Artikel
      Dim xArtikel As New XElement("Position", "")
      Dim xpzn As String
      Try
        ' A PZN that cannot be converted is caught here, and the position is still added without a
        ' DrugCode.
        Dim pzn As Int64 = artikel.AnfragePzn
        xpzn = pzn.ToString("D8")
        xArtikel.Add(<DrugCode><%= xpzn %></DrugCode>)
      Catch ex As Exception
        xpzn = ex.Message
      End Try
      xArtikel.Add(<Quantity><%= artikel.AnfrageMenge %></Quantity>)
      If artikel.Substitution IsNot Nothing Then
        ' This conversion lies outside the Try, so a failing LieferPzn propagates, and
        ' CreateVerfuegbarkeitsAntwortEinzelne then reports the whole batch under its GUID.
        Dim pzn As Int64 = artikel.Substitution.LieferPzn
        xpzn = pzn.ToString("D8")
        Try
          xArtikel.Add(<Substitution>
                           <SubstGrund><%= artikel.Substitution.Substitutionsgrund %></SubstGrund>
                           <DefektGrund><%= artikel.Substitution.Grund %></DefektGrund>
                           <LieferPzn><%= xpzn %></LieferPzn>
                         </Substitution>)
        Catch ex As Exception
          xpzn = ex.Message
        End Try
      Else
        For Each ante In artikel.Anteile
          ' V2 Anteile include Tourabweichung; any other version value adds no Anteil.
          Select Case m_msv3version
            Case 1
              xArtikel.Add(<Anteil>
                               <Quantity><%= ante.Menge %></Quantity>
                               <Typ><%= ante.Typ %></Typ>
                               <DeliveryDate><%= ante.Lieferzeitpunkt %></DeliveryDate>
                               <Tour><%= ante.Tour %></Tour>
                               <Defekt><%= ante.Grund %></Defekt>
                             </Anteil>)
            Case 2
              xArtikel.Add(<Anteil>
                               <Quantity><%= ante.Menge %></Quantity>
                               <Typ><%= ante.Typ %></Typ>
                               <DeliveryDate><%= ante.Lieferzeitpunkt %></DeliveryDate>
                               <Tour><%= ante.Tour %></Tour>
                               <Tourabweichung><%= ante.Tourabweichung %></Tourabweichung>
                               <Defekt><%= ante.Grund %></Defekt>
                             </Anteil>)
          End Select

        Next
      End If
      Try
        xEinzeln.Add(xArtikel)
      Catch ex As Exception
      End Try
    Next
    Return xEinzeln

  End Function

  ''' <summary>
  ''' Calls the service once per batch, late-bound on client. The typed loop variable casts each
  ''' Object, so the batches have to match m_msv3version. A failed call is recorded in exList under
  ''' the batch GUID and the loop continues, and the answers keep the batch order.
  ''' </summary>
  Private Function DoVerfuegbarkeitAnfragenForMoreElements(client As Object, elemList As List(Of Object), ByRef exList As Dictionary(Of String, String)) As List(Of Object)
    Dim retList As New List(Of Object)

    Select Case m_msv3version
      Case 1
        For Each elem As Msv3.Services.VerfuegbarkeitAnfragen.VerfuegbarkeitsanfrageEinzelne In elemList
          Try
            retList.Add(client.verfuegbarkeitAnfragen("BRIRIRA", elem))
          Catch ex As Exception
            ' Add throws on a duplicate key, but each batch carries a freshly generated GUID.
            exList.Add(elem.Id, ex.Message)
          End Try
        Next
      Case 2
        For Each elem As Msv3.Services.V2VerfuegbarkeitAnfragen.VerfuegbarkeitsanfrageEinzelne In elemList
          Try
            retList.Add(client.verfuegbarkeitAnfragen("BRIRIRA", elem))
          Catch ex As Exception
            exList.Add(elem.Id, ex.Message)
          End Try
        Next
    End Select


    Return retList

  End Function

  ''' <summary>
  ''' Returns the Request-level PGBGUID when it is non-empty, otherwise a new GUID string.
  ''' </summary>
  Private Function GetNewOrExistingGUID(xDoc As XDocument) As Object
    Dim pgbGuid As String
    pgbGuid = xDoc.Elements("Request").Elements("PGBGUID").Value

    If pgbGuid IsNot Nothing AndAlso pgbGuid.Length > 0 Then
      Return pgbGuid
    Else
      Return Guid.NewGuid().ToString
    End If

  End Function

  ''' <summary>
  ''' Queries contract data with the manual-query flag set and returns it as readable text inside
  ''' Data. On failure, Data holds the escaped diagnostic from CreateExceptionMessage and the Status
  ''' is Error.
  ''' </summary>
  Friend Function GetVertragsdaten(doc As System.Xml.XmlDocument) As String

    Dim client As Msv3.V2VertragsdatenAbfragenService.Msv3VertragsdatenAbfragenClient = Msv3.Msv3Services.CreateVertragsdatenAbfragenClient(m_url, m_user, m_pwd, m_sOnSiteProxyServerAddress, m_nOnSiteProxyServerPort, m_sOnSiteProxyServerUser, m_sOnSiteProxyServerPwd)
    Dim manuelleAbfrage As Boolean = True
    Dim resultStr As String

    Dim xResponse As New XDocument(New XDeclaration("1.0", "UTF-8", "no"))
    ' {0} and {1} are element text in the template document and survive ToString unchanged, so
    ' String.Format can fill in the Status and the Data fragment.
    xResponse.Add(<Response>
                              <Type>Vertragsdaten</Type>
                              <PartnerType>MSV3</PartnerType>
                              <Srv><%= GetSrvId(doc).ToString() %></Srv>
                              <Status>{0}</Status>
                              {1}
                            </Response>)
    Dim antwortStr As String = xResponse.ToString
    Dim dataStr As String = <Data>{0}</Data>.ToString

    Try

      Dim response = client.vertragsdatenAbfragen("BRIRIRA", manuelleAbfrage)
      Dim VertragsDaten As String = ParseVertragsdatenResponse(response, manuelleAbfrage)
      dataStr = String.Format(dataStr, VertragsDaten)
      resultStr = String.Format(antwortStr, "OK", dataStr)

    Catch ex As Exception
      dataStr = String.Format(dataStr, System.Security.SecurityElement.Escape(CreateExceptionMessage(ex)))
      resultStr = String.Format(antwortStr, "Error", dataStr)
    Finally
      CloseClient(client)
    End Try

    Return resultStr
  End Function

  ''' <summary>
  ''' Formats the contract answer as indented text lines: the order windows, the count of free
  ''' Auftragskennungen for each Auftragsart, and yes or no for each agreement. The tab is three
  ''' spaces.
  ''' </summary>
  Private Function ParseVertragsdatenResponse(responseVertragsdaten As Msv3.V2VertragsdatenAbfragenService.VertragsdatenAntwort, manuelleAbfrage As Boolean)
    Dim tab As String = "   "
    Dim responseText As New StringBuilder
    responseText.AppendLine(String.Format("Kundenkennung: {0}", m_user))

    responseText.AppendLine("Bestellfenster:")
    For Each bestellfenster In responseVertragsdaten.Bestellfenster
      ' Each window line holds the tab, the day upper-cased and the end time as HH:mm, followed by
      ' the main order day and time in parentheses.
      responseText.AppendLine(String.Format("{0}{1} - {2} (Hauptbestellzeit: {3} - {4})", tab, UCase(bestellfenster.Tag.ToString), bestellfenster.Endezeit.ToString("HH:mm"), UCase(bestellfenster.Hauptbestellzeit.Tag.ToString), bestellfenster.Hauptbestellzeit.Zeitpunkt.ToString("HH:mm")))
    Next
    responseText.AppendLine()

    responseText.AppendLine("Auftragsart NORMAL:")
    responseText.AppendLine(String.Format("{0}{1} freie Auftragskennung(en)", tab, responseVertragsdaten.AuftragsartNormal.MaxAnzahlFreieAuftragskennungen.ToString))

    responseText.AppendLine("Auftragsart STAPEL:")
    ' vereinbart is written only when the agreement holds; the count line follows in either case.
    If responseVertragsdaten.AuftragsartStapel.Vereinbart Then
      responseText.AppendLine(String.Format("{0}vereinbart", tab))
    End If
    responseText.AppendLine(String.Format("{0}{1} freie Auftragskennung(en)", tab, responseVertragsdaten.AuftragsartStapel.MaxAnzahlFreieAuftragskennungen.ToString))

    responseText.AppendLine("Auftragsart SONDER:")
    If responseVertragsdaten.AuftragsartSonder.Vereinbart Then
      responseText.AppendLine(String.Format("{0}vereinbart", tab))
    End If
    responseText.AppendLine(String.Format("{0}{1} freie Auftragskennung(en)", tab, responseVertragsdaten.AuftragsartSonder.MaxAnzahlFreieAuftragskennungen.ToString))

    responseText.AppendLine("Auftragsart VERSAND:")
    If responseVertragsdaten.AuftragsartVersand.Vereinbart Then
      responseText.AppendLine(String.Format("{0}vereinbart", tab))
    End If
    responseText.AppendLine(String.Format("{0}{1} freie Auftragskennung(en)", tab, responseVertragsdaten.AuftragsartVersand.MaxAnzahlFreieAuftragskennungen.ToString))
    responseText.AppendLine()

    responseText.Append("Substitutionsvereinbarung: ")
    If responseVertragsdaten.Substitutionsvereinbarung Then
      responseText.AppendLine("Ja")
    Else
      responseText.AppendLine("Nein")
    End If

    responseText.Append("Verfuegbarkeit - spezifische Rueckmeldungen: ")
    If responseVertragsdaten.VerfuegbarkeitEinzelnSpezifischeRueckmeldungVereinbart Then
      responseText.AppendLine("Ja")
    Else
      responseText.AppendLine("Nein")
    End If

    responseText.Append("Verfuegbarkeit Bulk vereinbart: ")
    If responseVertragsdaten.VerfuegbarkeitBulkVereinbart Then
      responseText.AppendLine("Ja")
    Else
      responseText.AppendLine("Nein")
    End If

    responseText.Append("Ruecknahmenangebot vereinbart: ")
    If responseVertragsdaten.RuecknahmeangebotVereinbart Then
      responseText.AppendLine("Ja")
    Else
      responseText.AppendLine("Nein")
    End If


    responseText.Append("Manuelle Abfrage: ")
    ' Echoes the flag that was passed to the service.
    If manuelleAbfrage Then
      responseText.AppendLine("Ja")
    Else
      responseText.AppendLine("Nein")
    End If

    Return responseText.ToString()
  End Function

  ''' <summary>
  ''' Returns new delivery notices, each with its document when one is referenced. A request with a
  ''' non-blank Lieferavis_BarcodeRef or Lieferavis_LSNr asks for historic notices, which ends in an
  ''' Error response through the NotImplementedException thrown below.
  ''' </summary>
  Friend Function GetLieferavis(doc As System.Xml.XmlDocument) As String

    Dim xResponse As New XDocument(New XDeclaration("1.0", "UTF-8", "no"))
    xResponse.Add(<Response>
                              <Type>Lieferavis</Type>
                              <PartnerType>MSV3</PartnerType>
                              <Srv><%= GetSrvId(doc).ToString() %></Srv>
                              <Status>{0}</Status>
                              {1}
                            </Response>)
    Dim antwortStr As String = xResponse.ToString
    Dim dataStr As String = <Data>{0}</Data>.ToString

    ' es kommen GETLAvisN eigentlich nur -d.h. falsche Aufrufe
    Dim barcodeRef As String
    Dim xBarcodeRef = doc.SelectNodes("Request/Lieferavis_BarcodeRef")
    ' barcodeRef and lsNr stay Nothing when the element is absent, and IsNullOrWhiteSpace treats
    ' that as blank.
    If xBarcodeRef.Count > 0 Then barcodeRef = xBarcodeRef(0).InnerText

    Dim lsNr As String
    Dim xLSNr = doc.SelectNodes("Request/Lieferavis_LSNr")
    If xLSNr.Count > 0 Then lsNr = xLSNr(0).InnerText

    Dim isAbrufHistorischeAvise As Boolean = Not String.IsNullOrWhiteSpace(barcodeRef) Or Not String.IsNullOrWhiteSpace(lsNr)

    ' The client is created with the historic flag before the check, so the Finally closes it in
    ' both cases.
    Dim client As Msv3.Services.V2Lieferavis.Msv3LieferavisClient = Msv3.Msv3Services.CreateLieferavisClient(m_url, m_user, m_pwd, m_sOnSiteProxyServerAddress, m_nOnSiteProxyServerPort, m_sOnSiteProxyServerUser, m_sOnSiteProxyServerPwd, isAbrufHistorischeAvise)

    Dim resultStr As String
    Try

      If isAbrufHistorischeAvise Then
        Throw New NotImplementedException("Abruf von historischen Lieferavisen nicht implementiert.")
      End If
      Dim lieferavisdaten As Msv3.Services.V2Lieferavis.LieferavisAbfragenAntwortLieferavis() = client.lieferavisAbfrageNeu("BRIRIRA")
      Dim lieferavis As String = ParseLieveravisAntwort(lieferavisdaten)
      ' The parsed notices are already a Data element, so they fill {1} directly; dataStr is used
      ' only on error.
      resultStr = String.Format(antwortStr, "OK", lieferavis)

    Catch ex As Exception
      dataStr = String.Format(dataStr, System.Security.SecurityElement.Escape(System.Reflection.MethodBase.GetCurrentMethod().ToString() & CreateExceptionMessage(ex)))
      resultStr = String.Format(antwortStr, "Error", dataStr)
    Finally
      CloseClient(client)
    End Try

    Return resultStr
  End Function

  ''' <summary>
  ''' Wraps one Lieferavis element per notice in a Data element and returns its text.
  ''' </summary>
  Private Function ParseLieveravisAntwort(liefAntwort() As Msv3.Services.V2Lieferavis.LieferavisAbfragenAntwortLieferavis) As String
    Dim xData = <Data></Data>
    For Each avis In liefAntwort
      Dim xLieferavis As XElement = CreateOneLieferavis(avis)
      xData.Add(xLieferavis)
    Next
    Return xData.ToString()
  End Function

  ''' <summary>
  ''' Renders one notice: the header fields, the boolean flags as 1 or 0 and the dates as
  ''' dd.MM.yyyy, then the fetched document when DokumentId is set, then one Zeile per line.
  ''' </summary>
  Private Function CreateOneLieferavis(avis As Msv3.Services.V2Lieferavis.LieferavisAbfragenAntwortLieferavis) As XElement
    Dim fehlmengen As Integer
    If avis.FehlmengenEnthalten Then
      fehlmengen = 1
    End If
    ' Lieferzeitpunkt is written even when it was not specified; LieferzeitpunktSpecified tells
    ' the reader whether to use it.
    Dim LieferzeitSpec As Integer
    If avis.LieferzeitpunktSpecified Then
      LieferzeitSpec = 1
    End If

    Dim avisElement As XElement = <Lieferavis>
                                      <Auftragsart><%= avis.Auftragsart.ToString %></Auftragsart>
                                      <Auftragskennung><%= avis.Auftragskennung %></Auftragskennung>
                                      <BarcodeReferenz><%= avis.BarcodeReferenz %></BarcodeReferenz>
                                      <Belegdatum><%= avis.Belegdatum.ToString("dd.MM.yyyy") %></Belegdatum>
                                      <DokumentId><%= avis.DokumentId %></DokumentId>
                                      <FehlmengenEnthalten><%= fehlmengen %></FehlmengenEnthalten>
                                      <Lieferscheinnummer><%= avis.Lieferscheinnummer %></Lieferscheinnummer>
                                      <Lieferzeitpunkt><%= avis.Lieferzeitpunkt.ToString("dd.MM.yyyy") %></Lieferzeitpunkt>
                                      <LieferzeitpunktSpecified><%= LieferzeitSpec %></LieferzeitpunktSpecified>
                                      <Tour><%= avis.Tour %></Tour>
                                    </Lieferavis>

    ' wenn doku dann doku
    If Not String.IsNullOrEmpty(avis.DokumentId) Then
      ' Each referenced document costs a separate service call through its own client.
      Dim dok As XElement = GetDokument(avis.DokumentId)
      avisElement.Add(dok)
    End If

    ' pos hinzufügen
    For Each line In avis.Zeile
      Dim xline As XElement = GetLine(line)
      avisElement.Add(xline)
    Next

    Return avisElement
  End Function

  ''' <summary>
  ''' Fetches one document by id and wraps it in a Dokument element, with Status OK and the bytes as
  ''' Base64, or with Status Error and the diagnostic text. Text in XML literal expressions is
  ''' escaped automatically, so no Escape call is needed here.
  ''' </summary>
  Private Function GetDokument(dokumentId As String) As XElement
    Dim client As Msv3.Services.V2DokumentAbfragen.Msv3DokumentAbfragenClient = Msv3.Msv3Services.CreateDokumentClient(m_url, m_user, m_pwd, m_sOnSiteProxyServerAddress, m_nOnSiteProxyServerPort, m_sOnSiteProxyServerUser, m_sOnSiteProxyServerPwd)

    Dim status As String
    Dim xData As XElement
    Try
      Dim erg = client.dokumentAbfragen("BRIRIRA", New Msv3.Services.V2DokumentAbfragen.DokumentAbfragenType With {.DokumentId = dokumentId})

      Dim inArrayBase64 As String = Convert.ToBase64String(erg.Data, 0, erg.Data.Length)
      xData = <Data><%= inArrayBase64 %></Data>
      status = "OK"

    Catch ex As Exception
      Dim errMsg As String = System.Reflection.MethodBase.GetCurrentMethod().ToString() & CreateExceptionMessage(ex)
      xData = <Data><%= errMsg %></Data>
      status = "Error"
    Finally
      CloseClient(client)
    End Try
    Dim xDoc As XElement = <Dokument>
                               <Status><%= status %></Status>
                               <%= xData %>
                             </Dokument>
    Return xDoc
  End Function

  ''' <summary>
  ''' Builds diagnostic text from the exception message, the inner exception's message or an empty
  ''' field, and the connection data, with both passwords masked as asterisks.
  ''' </summary>
  Private Function CreateExceptionMessage(ex As Exception) As String
    Dim exData = "m_url:{1}{0} m_user:{2}{0} m_pwd:{3}{0} proAdr:{4},{0} proPort:{5},{0} proUsr:{6},{0} proPwd:{7}{0}"
    exData = String.Format(exData, vbNewLine, m_url, m_user, "*****", m_sOnSiteProxyServerAddress, m_nOnSiteProxyServerPort, m_sOnSiteProxyServerUser, "*****")
    Dim errMsg As String = "ex.Message:{1}{0} ex.innerException.Message: {2}{0} KMP-DATA: {3}"
    If IsNothing(ex.InnerException) Then
      errMsg = String.Format(errMsg, vbNewLine, ex.Message, "", exData)
    Else
      errMsg = String.Format(errMsg, vbNewLine, ex.Message, ex.InnerException.Message, exData)
    End If
    Return errMsg
  End Function

  ''' <summary>
  ''' Renders one notice line with article name, container id and PZN, followed by its Anteil and
  ''' Fehlmenge entries; either array may be Nothing and is then skipped.
  ''' </summary>
  Private Function GetLine(zeile As Msv3.Services.V2Lieferavis.LieferavisAbfragenAntwortLieferavisZeile) As XElement
    Dim lineElement As XElement = <Zeile>
                                      <Artikelbezeichnung><%= zeile.Artikelbezeichnung %></Artikelbezeichnung>
                                      <GebindeId><%= zeile.GebindeId %></GebindeId>
                                      <PZN><%= zeile.PZN %></PZN>
                                    </Zeile>
    If Not IsNothing(zeile.Anteil) Then
      For Each anteil In zeile.Anteil
        Dim xAnteil As XElement = GetAnteil(anteil)
        lineElement.Add(xAnteil)
      Next
    End If
    If Not IsNothing(zeile.Fehlmenge) Then
      For Each fm In zeile.Fehlmenge
        Dim xFehlmenge As XElement = GetFehlmenge(fm)
        lineElement.Add(xFehlmenge)
      Next
    End If
    Return lineElement
  End Function


  Private Function GetFehlmenge(fm As Msv3.Services.V2Lieferavis.LieferavisAbfragenAntwortLieferavisZeileFehlmenge) As XElement
    Dim fehlmenge As XElement = <Fehlmenge>
                                    <AuftragsID><%= fm.AuftragsID %></AuftragsID>
                                    <Menge><%= fm.Menge %></Menge>
                                  </Fehlmenge>
    Return fehlmenge
  End Function


  ''' <summary>
  ''' Verfalldatum is always written as dd.MM.yyyy, and VerfalldatumSpecified is 1 only when the
  ''' date was supplied.
  ''' </summary>
  Private Function GetAnteil(anteilData As Msv3.Services.V2Lieferavis.LieferavisAbfragenAntwortLieferavisZeileAnteil) As XElement
    Dim verfallspec As Integer
    If anteilData.VerfalldatumSpecified Then verfallspec = 1
    Dim anteil = <Anteil>
                     <AuftragsID><%= anteilData.AuftragsID %></AuftragsID>
                     <Charge><%= anteilData.Charge %></Charge>
                     <MengeGeliefert><%= anteilData.MengeGeliefert %></MengeGeliefert>
                     <Packstuecknummer><%= anteilData.Packstuecknummer %></Packstuecknummer>
                     <Verfalldatum><%= anteilData.Verfalldatum.ToString("dd.MM.yyyy") %></Verfalldatum>
                     <VerfalldatumSpecified><%= verfallspec %></VerfalldatumSpecified>
                   </Anteil>
    Return anteil
  End Function

  ''' <summary>
  ''' Confirms the notices whose ids are the texts of the Lieferavis_LSNr elements in the Request,
  ''' sent as an empty array when there are none. Success returns an empty Data element, and failure
  ''' returns the escaped diagnostic.
  ''' </summary>
  Public Function GetLieferavis_bestaetigen(doc As System.Xml.XmlDocument) As String

    Dim client As Msv3.Services.V2Lieferavis.Msv3LieferavisClient = Msv3.Msv3Services.CreateLieferavisClient(m_url, m_user, m_pwd, m_sOnSiteProxyServerAddress, m_nOnSiteProxyServerPort, m_sOnSiteProxyServerUser, m_sOnSiteProxyServerPwd, False)

    Dim xResponse As New XDocument(New XDeclaration("1.0", "UTF-8", "no"))
    xResponse.Add(<Response>
                              <Type>Lieferavis_bestaetigen</Type>
                              <PartnerType>MSV3</PartnerType>
                              <Srv><%= GetSrvId(doc).ToString() %></Srv>
                              <Status>{0}</Status>
                              {1}
                            </Response>)
    Dim antwortStr As String = xResponse.ToString
    Dim dataStr As String = <Data>{0}</Data>.ToString

    Dim avisIds() As String = Xmltools.ToXDocument(doc).Elements("Request").ElementAtOrDefault(0).Elements("Lieferavis_LSNr").Select(Function(l) l.Value).ToArray()
    Dim resultStr As String
    Try

      client.lieferavisBestaetigen("BRIRIRA", avisIds)
      dataStr = String.Format(dataStr, "")
      resultStr = String.Format(antwortStr, "OK", dataStr)

    Catch ex As Exception
      dataStr = String.Format(dataStr, System.Security.SecurityElement.Escape(System.Reflection.MethodBase.GetCurrentMethod().ToString() & CreateExceptionMessage(ex)))
      resultStr = String.Format(antwortStr, "Error", dataStr)
    Finally
      CloseClient(client)
    End Try

    Return resultStr
  End Function

End Class
