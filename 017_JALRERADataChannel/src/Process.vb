' Hosts the data channel's web services and the extension objects it loads, as one process-wide
' instance reached through TheProcess. SetConfiguration must run first: it parses the XML
' configuration into the host list (with partners, users and message filters) and into extension
' descriptions. StartService then opens one web service host per configured host, and
' StartExtenstions creates, configures and invokes each extension. StopService, StopExtensions and
' Dispose undo these steps, and Dispose also clears the shared instance so the next access to
' TheProcess builds a new one.
Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports System.Xml
Imports JALRERA.DataChannel.Common
Imports JALRERA.Common
Imports System.ServiceModel.Channels
Imports System.Web
Imports System.IO
Imports JALRERA.Service.Core
Imports JALRERA.Service.Core.Interfaces
Imports System.Reflection

''' <summary>
''' Business-Logik
''' </summary>
''' <remarks></remarks>
<Serializable()>
Public Class Process
    Implements IDisposable
#Region "Attributes"
    Private disposedValue As Boolean = False                                       ' IDisposable implementieren
    ''' <summary>
    ''' Filled by AddHost during SetConfiguration. AddHost keeps Type, Name and Port unique across
    ''' entries, so the lookups by name or type find at most one match.
    ''' </summary>
    Private m_Hosts As New List(Of Host)
    ''' <summary>
    ''' Extension descriptions read by SetConfiguration and consumed by StartExtenstions.
    ''' </summary>
    Private m_ExtensionsDesc As New List(Of ExtensionClassDesc)
    ''' <summary>
    ''' Objects created by StartExtenstions; StopExtensions disposes them and empties the list.
    ''' </summary>
    Private m_ExtensionObjects As New List(Of Object)
    ''' <summary>
    ''' Backing field for the lazily created shared instance; Dispose resets it to Nothing.
    ''' </summary>
    Private Shared m_theProcess As Process
    Private Shared m_Plugin As IServicePlugin
#End Region

#Region "Properties"
    ''' <summary>
    ''' Creates the instance on first access and returns the same one afterwards, until Dispose
    ''' clears the backing field.
    ''' </summary>
    Public Shared ReadOnly Property TheProcess() As Process
        Get
            If m_theProcess Is Nothing Then
                m_theProcess = New Process()
            End If
            Return m_theProcess
        End Get
    End Property

    Public Shared Property ThePlugin() As IServicePlugin
        Get
            Return m_Plugin
        End Get
        Set(value As IServicePlugin)
            m_Plugin = value
        End Set
    End Property

#End Region

#Region "Methods"
    ''' <summary>
    ''' Protected so that outside code gets its instance through TheProcess rather than constructing
    ''' its own.
    ''' </summary>
    Protected Sub New()
        TM.ReadStringResources([GetType].Assembly, "JALRERA.DataChannel.StringResources.resources")
    End Sub

    ''' <summary>
    ''' Returns False if any host failed to start, but still tries every host. For example, with two
    ''' hosts where the first throws, the first is stopped again and the second is still opened.
    ''' </summary>
    Public Function StartService() As Boolean
        Dim bRet As Boolean = True
        For Each _host As Host In m_Hosts
            ' A host that is still running from an earlier call is stopped before its service host
            ' is replaced.
            If Not _host.WSHost Is Nothing Then
                StopWebService(_host)
            End If
            Dim sAddress As String = "http://localhost:" & _host.Port & "/" & _host.Name
            Try
                Select Case _host.Type
                    Case CommunicationDataType.BRIRIRA
                        _host.WSHost = New MuseWebServiceHost(GetType(WebServiceBRIRIRA), New Uri(sAddress))
                    Case CommunicationDataType.MUSE
                        _host.WSHost = New MuseWebServiceHost(GetType(WebServiceMUSE), New Uri(sAddress))
                    ' Only the two host types accepted here get a service; any other type fails
                    ' just this host.
                    Case Else
                        Throw New Exception(TM.Text("${WS.UnknownType}", Nothing))
                End Select
                ' The empty relative address puts the endpoint at the base address built above,
                ' using the raw-content binding from GetBinding.
                Dim endpoint As System.ServiceModel.Description.ServiceEndpoint = _host.WSHost.AddServiceEndpoint(GetType(JALRERA.DataChannel.Common.ISQDataWebService), GetBinding(), "")
                endpoint.Behaviors.Add(New EnableCrossOriginResourceSharingBehavior())
                ' Init is given the host before Open, so the service host is set up before it
                ' accepts requests.
                TryCast(_host.WSHost, ISqDataChannelWebserviceHost).Init(_host)
                _host.WSHost.Open()
                _host.StartHost()
                Log.InfoFormat("  " & _host.Name & " " & TM.Text("${WS.Started}", Nothing) & ". ({0})", sAddress)
            Catch ex As Exception
                Log.InfoFormat(TM.Text("${WS.ErrorStart}", Nothing) & _host.Name & "! ({0})", ex.Message)
                ' Cleans up a partly opened service host so the next StartService begins from a
                ' closed state.
                StopWebService(_host)
                bRet = False
            End Try
        Next
        Return bRet
    End Function

    ''' <summary>
    ''' Loads the assembly from the given path and creates the first class whose simple Name
    ''' (without namespace, compared case-sensitively) equals className, using its parameterless
    ''' constructor. Returns Nothing when no class matches.
    ''' </summary>
    Protected Function LoadExtension(ByVal dllFileName As String, ByVal className As String) As Object
        Dim assem As System.Reflection.Assembly = _
           System.Reflection.Assembly.LoadFrom(dllFileName)
        For Each asmType As Type In assem.GetTypes
            If asmType.IsClass = True Then
                If asmType.Name = className Then
                    Return Activator.CreateInstance(asmType)
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' For each description, it creates the object, then sets its properties, then calls the
    ''' optional parameterless method. All of this runs inside one Try, so an exception stops the
    ''' remaining extensions from being created.
    ''' </summary>
    Public Sub StartExtenstions()
        Try
            For Each extensionClass As ExtensionClassDesc In m_ExtensionsDesc
                Log.InfoFormat("Start creating {0}:{1}", extensionClass.Dll, extensionClass.ClassName)
                Dim extensionObject As Object = LoadExtension(extensionClass.Dll, extensionClass.ClassName)
                If extensionObject IsNot Nothing Then
                    For Each kvp As KeyValuePair(Of String, String) In extensionClass.Properties
                        Dim pInfo As PropertyInfo = extensionObject.GetType().GetProperty(kvp.Key)
                        If pInfo IsNot Nothing Then
                            ' Converts the configured string to the property's type. For example,
                            ' "30" becomes an Int32 for an Integer property; text that cannot be
                            ' converted throws and ends the loop.
                            Dim newValue As Object = Convert.ChangeType(kvp.Value, pInfo.PropertyType)
                            Log.InfoFormat("  {0}={1}", kvp.Key, kvp.Value)
                            pInfo.SetValue(extensionObject, newValue, Nothing)
                        Else
                            Log.WarnFormat("  Property '{0} not found!'", kvp.Key)
                        End If

                    Next
                    ' An empty CallFunction means nothing is invoked after the properties are set.
                    If extensionClass.CallFunction <> "" Then
                        Dim method As MethodInfo = extensionObject.GetType().GetMethod(extensionClass.CallFunction)
                        If method IsNot Nothing Then
                            method.Invoke(extensionObject, Nothing)
                        Else
                            Log.WarnFormat("  Method '{0} not found!'", extensionClass.CallFunction)
                        End If
                    End If
                End If
                Log.InfoFormat("End creating {0}:{1}", extensionClass.Dll, extensionClass.ClassName)
                ' The object is added even when it is Nothing; StopExtensions skips such entries
                ' because TryCast yields Nothing.
                m_ExtensionObjects.Add(extensionObject)
            Next
        Catch ex As Exception
            Log.Error(ex, LogHelpers.CurrentMethodInfo(1), "")
        End Try

    End Sub

    ''' <summary>
    ''' Only extensions that implement IDisposable are released. The list is emptied afterwards, so
    ''' a second call does nothing.
    ''' </summary>
    Public Sub StopExtensions()
        For Each ext In m_ExtensionObjects
            Dim disposeExt As IDisposable
            disposeExt = TryCast(ext, IDisposable)
            If disposeExt IsNot Nothing Then
                disposeExt.Dispose()
            End If
        Next
        m_ExtensionObjects.Clear()
    End Sub

    ''' <summary>
    ''' Because the call comes before "And bRet", every host is stopped even after an earlier one
    ''' returned False. The result is True only if every host returned True.
    ''' </summary>
    Public Function StopService() As Boolean
        Dim bRet As Boolean = True
        For Each _host As Host In m_Hosts
            Try
                bRet = StopWebService(_host) And bRet
            Catch ex As Exception
            End Try
        Next
        Return bRet
    End Function

    ''' <summary>
    ''' Returns True when an open service host closed cleanly, or when the service host exists but
    ''' is not open. It returns False when closing fails or when the host has no service host at
    ''' all. In every case where a service host existed, WSHost is set to Nothing.
    ''' </summary>
    Friend Function StopWebService(ByVal host As Host) As Boolean
        Dim bRet As Boolean = False
        Try
            ' StopHost runs before the service host is closed, whether or not a service host
            ' exists.
            host.StopHost()
            If Not host.WSHost Is Nothing Then
                If host.WSHost.State = ServiceModel.CommunicationState.Opened Then
                    Try
                        Log.Info(TM.Text("${WS.Stop}", Nothing) & " " & host.Name & " ...")
                        host.WSHost.Close()
                        Log.Info(TM.Text("${WS.Ws}", Nothing) & " " & host.Name & " " & TM.Text("${WS.Stopped}", Nothing))
                        bRet = True
                    Catch ex As Exception
                        Log.InfoFormat(TM.Text("${WS.ErrorStop}! ({0})", Nothing), ex.Message)
                        bRet = False
                    End Try
                Else
                    bRet = True
                End If
                host.WSHost = Nothing
            End If
        Catch
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' A port of 0 becomes 8000, and a negative port or empty name returns Nothing. Otherwise the
    ''' host is added only if no existing host shares its Type, Name or Port. For example, adding a
    ''' second host on port 8000 logs the conflict and returns Nothing.
    ''' </summary>
    Friend Function AddHost(ByVal Type As CommunicationDataType, ByVal Name As String, ByVal Port As Int64) As Host
        Dim bExists As Boolean
        Dim _host As Host = Nothing
        If Port = 0 Then
            Port = 8000
        End If
        If Name <> Nothing And Port > 0 Then
            For Each h As Host In m_Hosts
                If h.Type = Type Then
                    Log.ErrorFormat(TM.Text("${WS.HostTypeExists} ({0})", Nothing), h.Type.ToDescription())
                    bExists = True
                End If
                If h.Name = Name Then
                    Log.ErrorFormat(TM.Text("${WS.HostNameExists} ({0})", Nothing), h.Name)
                    bExists = True
                End If
                If h.Port = Port Then
                    Log.ErrorFormat(TM.Text("${WS.HostPortExists} ({0})", Nothing), h.Port)
                    bExists = True
                End If
                ' The scan ends at the first conflicting host, so at most one existing host is
                ' reported.
                If bExists Then Exit For
            Next
            If bExists = False Then
                _host = New Host
                _host.Type = Type
                _host.Name = Name
                _host.Port = Port
                m_Hosts.Add(_host)
            End If
        End If
        Return _host
    End Function

    ''' <summary>
    ''' Attaches a new partner item to the host named HostName and returns it. It returns Nothing if
    ''' the host is unknown or the partner has no name. Port 0 again defaults to 8000.
    ''' </summary>
    Friend Function AddPartner(ByVal HostName As String, ByVal Type As CommunicationDataType, ByVal Name As String, ByVal Port As Int64, ByVal Address As String) As CommunicationDataItem
        Dim item As CommunicationDataItem = Nothing
        Dim _host As Host = GetHostByName(HostName)
        If Not _host Is Nothing Then
            If Port = 0 Then
                Port = 8000
            End If
            If Name <> Nothing And Port > 0 Then
                item = New CommunicationDataItem
                item.type = Type
                item.name = Name
                item.port = Port
                item.address = Address
                _host.AddPartner(item)
            Else
                Log.WarnFormat(TM.Text("${WS.PartnerNameEmpty} ({0}:{1})", Nothing), Address, Port)
            End If
        Else
            Log.WarnFormat(TM.Text("${WS.HostNotFound}! ({0})", Nothing), HostName)
        End If
        Return item
    End Function

    ''' <summary>
    ''' Returns the live list itself, so changes made by callers affect the hosts that StartService
    ''' and StopService iterate.
    ''' </summary>
    Friend ReadOnly Property Hosts() As List(Of Host)
        Get
            Return m_Hosts
        End Get
    End Property

    ''' <summary>
    ''' Wraps a WebHttpBinding in a CustomBinding so its message encoder can be reached and given a
    ''' custom content type mapper. The mapper decides how each incoming content type is read.
    ''' </summary>
    Function GetBinding() As System.ServiceModel.Channels.Binding
        Dim binding As New WebHttpBinding()        ' keine Transformation, reines XML
        ' 104857600 bytes is 100 × 1024 × 1024, so requests of up to 100 MiB are accepted.
        binding.MaxReceivedMessageSize = 104857600
        Dim customBinding As New CustomBinding(binding)
        Dim webMessage As WebMessageEncodingBindingElement = customBinding.Elements.Find(Of WebMessageEncodingBindingElement)
        webMessage.ContentTypeMapper = New RawMapper()
        Return customBinding
    End Function

    ''' <summary>
    ''' Returns the first host with this exact name, or Nothing.
    ''' </summary>
    Function GetHostByName(ByVal Name As String) As Host
        Dim _host As Host = Nothing
        For Each h As Host In m_Hosts
            If h.Name = Name Then
                _host = h
                Exit For
            End If
        Next
        Return _host
    End Function

    ''' <summary>
    ''' Returns the first host of this type, or Nothing.
    ''' </summary>
    Function GetHostByType(ByVal Type As CommunicationDataType) As Host
        Dim _host As Host = Nothing
        For Each h As Host In m_Hosts
            If h.Type = Type Then
                _host = h
                Exit For
            End If
        Next
        Return _host
    End Function


    ''' <summary>
    ''' Returns 1 after the whole document has been read and -1 if anything outside the extension
    ''' section throws. Hosts added before the failure stay in the host list.
    ''' </summary>
    Function SetConfiguration(ByVal sConfig As String) As Long
        Try
            Dim oDoc As New XmlDocument
            Dim dataType As CommunicationDataType
            Dim _host As Host
            Dim sName, sPartnerName, sAddress As String
            Dim nPort As Int64
            Dim item As CommunicationDataItem
            Dim timerintervall As Integer = 5
            Dim agentcount As Integer = 1
            Dim extLog As Boolean = False
            Dim traceInfo As Boolean = False

            oDoc.LoadXml(sConfig)
            ' oDoc.LastChild is the root element, and indexing it by name gets its first child
            ' element with that name. Missing interval or agent count values default to 5 and 1.
            timerintervall = XmlHelper.GetValueInt(oDoc.LastChild("MessageQueueIntervall"), 5)
            agentcount = XmlHelper.GetValueInt(oDoc.LastChild("MessageAgentCount"), 1)
            extLog = XmlHelper.GetValueBoolean(oDoc.LastChild("extendedLog"))
            traceInfo = XmlHelper.GetValueBoolean(oDoc.LastChild("traceInfo"))
            For Each xNodeHost As XmlNode In oDoc.LastChild("Hosts").ChildNodes
                sName = XmlHelper.GetAttrib(xNodeHost, "Name", Nothing)
                Dim addOnCaption As String = XmlHelper.GetValue(xNodeHost.Item("AddOn"), "")
                ' The host type text is matched exactly and case-sensitively, unlike the partner
                ' type below, which is upper-cased first.
                Dim sTypeName As String = xNodeHost.Item("Type").FirstChild.Value
                Select Case sTypeName
                    Case "BRIRIRA"
                        dataType = CommunicationDataType.BRIRIRA
                    Case "MUSE"
                        dataType = CommunicationDataType.MUSE
                End Select
                nPort = XmlHelper.GetValue(xNodeHost.Item("Port"), "")
                ' AddHost may reject the host (duplicate, empty name or negative port). In that
                ' case its partners, users and filters below are not read.
                _host = AddHost(dataType, sName, nPort)
                If _host IsNot Nothing Then
                    ' AddOn and IniFile are relative to the application directory; an empty value
                    ' yields the directory followed by a backslash.
                    _host.AddOnPath = GetApplicationPath() & "\" & addOnCaption
                    _host.Item.pathToIniFile = GetApplicationPath() & "\" & XmlHelper.GetValue(xNodeHost.Item("IniFile"), "")
                    _host.Item.iniSection = XmlHelper.GetValue(xNodeHost.Item("IniSection"), "")
                    _host.TimerIntervall = timerintervall
                    _host.AgentCount = agentcount
                    ' These global log flags are set per added host, so they are applied only when
                    ' at least one host is added.
                    Tools.ExtendedLog = extLog
                    Tools.TraceLog = traceInfo
                    If dataType = CommunicationDataType.BRIRIRA Then
                        _host.Zentenor3ExePath = XmlHelper.GetValue(xNodeHost.Item("Zentenor3Exe"), "")
                        If _host.Zentenor3ExePath = "" Then
                            _host.Zentenor3ExePath = "C:\KKH\PROG\MAWI\EXEC\mwi.exe" ' legacy
                        End If
                        If xNodeHost.Item("ValidityPeriodSecCFG_PDF") Is Nothing Then
                            ' -1 marks that no validity period was configured; a present but
                            ' non-numeric value makes CInt throw and ends SetConfiguration with
                            ' -1.
                            _host.ValidPeriodCFG = -1
                        Else
                            _host.ValidPeriodCFG = CInt(XmlHelper.GetValue(xNodeHost.Item("ValidityPeriodSecCFG_PDF"), ""))
                        End If
                        _host.TempPdfPath = XmlHelper.GetValue(xNodeHost.Item("TempPdfPath"), "")
                        If _host.TempPdfPath = "" Then
                            ' An empty TempPdfPath falls back to a TEMP folder under the
                            ' application directory.
                            _host.TempPdfPath = IO.Path.Combine(GetApplicationPath(), "TEMP")
                        End If
                        _host.Zentenor3DBSection = XmlHelper.GetValue(xNodeHost.Item("Zentenor3DBSection"), "")
                    End If

                    For Each xNodePartner As XmlNode In xNodeHost.Item("Partners").ChildNodes
                        sPartnerName = XmlHelper.GetAttrib(xNodePartner, "Name", Nothing)
                        sAddress = XmlHelper.GetValue(xNodePartner.Item("Adress"), "")
                        nPort = XmlHelper.GetValue(xNodePartner.Item("Port"), "")

                        ' Case-insensitive mapping, so "muse" and "MUSE" both give MUSE. "ID" maps
                        ' to Idpharma, and any unlisted text gives Unknown rather than failing.
                        Select Case XmlHelper.GetValue(xNodePartner.Item("Type"), "").ToUpper
                            Case "BRIRIRA" : dataType = CommunicationDataType.BRIRIRA
                            Case "MUSE" : dataType = CommunicationDataType.MUSE
                            Case "ORBIS" : dataType = CommunicationDataType.ORBIS
                            Case "MELLERA" : dataType = CommunicationDataType.MELLERA
                            Case "MUSEG3" : dataType = CommunicationDataType.MUSEG3
                            Case "TORVORIX" : dataType = CommunicationDataType.TORVORIX
                            Case "EUL" : dataType = CommunicationDataType.EUL
                            Case "ID" : dataType = CommunicationDataType.Idpharma
                            Case "MEDICONNECT" : dataType = CommunicationDataType.MEDICONNECT
                            Case "BARCODE" : dataType = CommunicationDataType.BARCODE
                            Case Else
                                dataType = CommunicationDataType.Unknown
                        End Select
                        ' The partner is attached to the host by sName, the name just read for the
                        ' enclosing host node.
                        item = AddPartner(sName, dataType, sPartnerName, nPort, sAddress)
                        If item IsNot Nothing Then
                            item.login = XmlHelper.GetValue(xNodePartner.Item("Login"), "")
                            item.password = XmlHelper.GetValue(xNodePartner.Item("CryptedPassWord"), "")
                            ' Every partner node is expected to have a User element; without it
                            ' the lookup of LoginName throws and configuration fails.
                            item.userlogin = XmlHelper.GetValue(xNodePartner.Item("User").Item("LoginName"), "")
                            item.userpwd = XmlHelper.GetValue(xNodePartner.Item("User").Item("CryptedPassWord"), "")
                            ' A partner may list several PartnerID elements; each is added in
                            ' document order.
                            For Each partnerID As Object In xNodePartner.SelectNodes("PartnerID")
                                item.AddPartnerID(XmlHelper.GetValue(partnerID, ""))
                            Next
                            Dim uName As String = XmlHelper.GetValue(xNodePartner.Item("User").Item("LoginName"), "")
                            Dim uPasswd As String = XmlHelper.GetValue(xNodePartner.Item("User").Item("CryptedPassWord"), "")
                            _host.AddUser(uName, uPasswd, item)
                            If dataType = CommunicationDataType.MELLERA Then
                                item.MelleraURL = XmlHelper.GetValue(xNodePartner.Item("MelleraURL"), "")
                            End If
                        End If
                    Next

                    ' Each FilterMessage element directly under the host adds one message filter.
                    For Each s As Object In xNodeHost.SelectNodes("FilterMessage")
                        _host.AddMesssageFilter(XmlHelper.GetValue(s, ""))
                    Next
                End If
            Next

            ' Extensions einlesen
            m_ExtensionsDesc.Clear()
            ' Extensions are optional. Each one is read inside its own Try, so a node lacking
            ' Properties or another expected element is skipped without affecting the others.
            If Not oDoc.LastChild.Item("Extensions") Is Nothing Then
                For Each node As XmlNode In oDoc.LastChild("Extensions").ChildNodes
                    Try
                        Dim extensionClass As New ExtensionClassDesc
                        extensionClass.Dll = XmlHelper.GetValue(node.Item("Dll"), "")
                        extensionClass.ClassName = XmlHelper.GetValue(node.Item("ClassName"), "")
                        extensionClass.CallFunction = XmlHelper.GetValue(node.Item("CallFunction"), "")
                        For Each subNode As XmlNode In node.Item("Properties").ChildNodes
                            ' Writing by key means a repeated property name keeps only its last
                            ' value.
                            extensionClass.Properties.Item(subNode.Name) = subNode.InnerText
                        Next
                        m_ExtensionsDesc.Add(extensionClass)
                    Catch ex As Exception
                    End Try
                Next
            End If

            Return 1

        Catch ex As Exception
            Log.Error("Fehler beim Lesen der Datei")
            Log.Error(ex)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' For each type definition name, it reads four on/off flags, each defaulting to True. For
    ''' example, the name "X" reads the key "Log_Data_X" from the section
    ''' "sqDataChannel-Logging-Filter:Data".
    ''' </summary>
    Sub InitLoggingDetails()
        Dim typeDefNames As List(Of String) = XmlHelper.GetXmlTypeDefList
        For Each desc As String In typeDefNames
            ' Get Log-Config from App.Config
            Dim dataEnable As Boolean = Settings.[Boolean]("sqDataChannel-Logging-Filter:Data", "Log_Data_" & desc, True)
            Dim infoEnable As Boolean = Settings.[Boolean]("sqDataChannel-Logging-Filter:Info", "Log_Info_" & desc, True)
            Dim warnEnable As Boolean = Settings.[Boolean]("sqDataChannel-Logging-Filter:Warning", "Log_Warning_" & desc, True)
            Dim debugEnable As Boolean = Settings.[Boolean]("sqDataChannel-Logging-Filter:Debug", "Log_Debug_" & desc, True)
            DcLog.SetLogLevel(desc, dataEnable, infoEnable, warnEnable, debugEnable)
        Next
    End Sub

    ''' <summary>
    ''' Uses the directory of the assembly containing this code, not the current working directory.
    ''' </summary>
    Function GetApplicationPath() As String
        Return Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location)
    End Function

    ' IDisposable 
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The flag makes repeated Dispose calls do nothing. Service hosts are stopped only when
        ' disposing is True, while the lists and the shared instance are cleared either way.
        If Not Me.disposedValue Then
            If disposing Then
                For Each _host As Host In m_Hosts
                    If Not _host.WSHost Is Nothing Then
                        StopWebService(_host)
                    End If
                Next
            End If
            m_Hosts.Clear()
            m_ExtensionsDesc.Clear()
            ' Clearing the shared field means a later TheProcess access creates a fresh,
            ' unconfigured instance.
            m_theProcess = Nothing
        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Logs the queue thread state and plugin count only for hosts that report they need a message
    ''' queue thread.
    ''' </summary>
    Public Sub CheckState()
        For Each hostItem As Host In m_Hosts
            If hostItem.MQThreadNeeded Then
                Log.Info(String.Format("{0} Status: {1} Plugins: {2}", hostItem.Name, hostItem.MessageQueueThreadState, hostItem.PlugInCount))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets the plugin back to Starting; does nothing when no plugin has been assigned.
    ''' </summary>
    Public Sub RestartOnCrash()
        If ThePlugin IsNot Nothing Then
            ThePlugin.State = ServiceState.Starting
        End If
    End Sub

#Region " IDisposable Support "
    ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
#End Region

End Class

''' <summary>
''' Describes one extension from the configuration: the assembly path, the simple class name to
''' create, the property values to set, and an optional method to call. StartExtenstions uses it to
''' build the object.
''' </summary>
<Serializable()>
Public Class ExtensionClassDesc
    Public Dll As String
    Public ClassName As String
    ''' <summary>
    ''' Property names map to their string values; StartExtenstions converts each one to the target
    ''' property's type.
    ''' </summary>
    Public Properties As New Dictionary(Of String, String)
    ''' <summary>
    ''' Name of a public parameterless method called after the properties are set; an empty string
    ''' means no call.
    ''' </summary>
    Public CallFunction As String
End Class
