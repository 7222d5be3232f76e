' Hosts one data-channel endpoint: it keeps the endpoint's communication data, partners, users and
' message-type filter, and lends out pooled add-on instances loaded by reflection from the add-on
' path. The AddOn property hands out a free add-on, building one through NewAddOn when none is
' free, and ReleaseAddon marks it free again; pool access in these methods locks on the Host type.
' StartHost fills the pool, then starts a message-queue thread that repeatedly borrows an add-on
' to check the queue, and then starts the registered background workers. StopHost and Dispose end
' that thread through the shared m_threadRunning flag; Dispose also disposes pooled add-ons and
' stops the web service and the message manager.
Imports JALRERA.DataChannel.Common
Imports System.IO

<Serializable()> _
Public Class Host
    Implements IDisposable, ISqDataChannelHost

#Region " IDisposable Support "
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ''' <summary>
    ''' Pool of loaded add-ons, busy or free; the IsFree flag, not list membership, tells whether
    ''' one is lent out.
    ''' </summary>
    Private m_AddOns As New List(Of ISQDataChannelAddOn)
    Private m_AddOnsInUse As New List(Of ISQDataChannelAddOn)
    ''' <summary>
    ''' Workers added through RegisterBackgroundWorker; they are started, paused and stopped
    ''' together in list order.
    ''' </summary>
    Private m_BackgroundWorkers As New List(Of ISQDataChannelBackgroundWorker)
    Private bMessageTypeFilterLoaded As Boolean = False

    ''' <summary>
    ''' Set by RegisterMessageBroker; stays Nothing when the registered worker is not a broker, and
    ''' dispatching is then skipped.
    ''' </summary>
    Protected m_MessageBroker As ISqDataChannelMessageBroker

    Private m_messageQueueThread As System.Threading.Thread
    ''' <summary>
    ''' Loop condition of MessageQueueThread, cleared by StopMessageQueueThread and Dispose. Nothing
    ''' sets it back to True, so a thread started after a stop exits after its initial five-second
    ''' delay.
    ''' </summary>
    Private m_threadRunning As Boolean = True

    ''' <summary>
    ''' Holds the endpoint data behind Type, Name, Port, Address and AddOnPath, plus the ini path
    ''' and section passed to an add-on's InitDB.
    ''' </summary>
    Protected m_item As CommunicationDataItem
    ''' <summary>
    ''' Datenbereich des Host in Object-Sicht
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Item() As CommunicationDataItem
        Get
            Return m_item
        End Get
    End Property

    Protected m_WSHost As System.ServiceModel.Web.WebServiceHost
    Protected m_Partners As List(Of CommunicationDataItem) = New List(Of CommunicationDataItem)
    Protected m_Users As List(Of User) = New List(Of User)

    ''' <summary>
    ''' Seconds between message-queue passes; the TimerIntervall setter keeps it at five or more.
    ''' </summary>
    Protected m_TimerIntervall As Int32 = 5
    Protected m_MessageAgentCount As Integer = 1
    Protected m_Zentenor3ExePath As String
    Protected m_Zentenor3TempPdfPath As String
    Protected m_Zentenor3DbSection As String
    Protected m_validPeriod As String
    ''' <summary>
    ''' Liste der Nachrichtentypen welche nicht transferiert werden sollen
    ''' </summary>
    ''' <remarks></remarks>
    Protected m_MessagetypesToFilter As Dictionary(Of String, Boolean) = New Dictionary(Of String, Boolean)

    ''' <summary>
    ''' Only the data item is created here; the add-on pool stays empty until StartHost or the first
    ''' AddOn call.
    ''' </summary>
    Public Sub New()
        m_item = New CommunicationDataItem()
    End Sub

    Public ReadOnly Property MessageAgentCountProperty() As Integer
        Get
            Return m_MessageAgentCount
        End Get
    End Property

    Public Property WSHost() As System.ServiceModel.Web.WebServiceHost
        Get
            Return m_WSHost
        End Get
        Set(ByVal value As System.ServiceModel.Web.WebServiceHost)
            m_WSHost = value
        End Set
    End Property

    ''' <summary>
    ''' Partners are applied to each add-on when it is created, so a partner added later reaches
    ''' only add-ons created afterwards.
    ''' </summary>
    Public Sub AddPartner(ByVal partner As CommunicationDataItem)
        m_Partners.Add(partner)
    End Sub

    Public Property [Type]() As CommunicationDataType
        Get
            Return m_item.type
        End Get
        Set(ByVal value As CommunicationDataType)
            m_item.type = value
        End Set
    End Property

    ''' <summary>
    ''' Name / Server
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Name() As String Implements ISqDataChannelHost.Name
        Get
            Return m_item.name
        End Get
        Set(ByVal value As String)
            m_item.name = value
        End Set
    End Property
    ''' <summary>
    '''  Port über den die Verbindung mit der Anwendung aufgebaut wird
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Port() As Int64
        Get
            Return m_item.port
        End Get
        Set(ByVal value As Int64)
            m_item.port = value
        End Set
    End Property
    ''' <summary>
    ''' Addresse unter der die Anwendung erreichbar ist
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Address() As String
        Get
            Return m_item.address
        End Get
        Set(ByVal value As String)
            m_item.address = value
        End Set
    End Property

    ''' <summary>
    ''' Pfad unter dem der AddOn-Treiber gefunden werden kann
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AddOnPath() As String Implements ISqDataChannelHost.AddOnPath
        Get
            Return Item.addOnPath
        End Get
        Set(ByVal value As String)
            Item.addOnPath = value
        End Set
    End Property

    ''' <summary>
    ''' Versionsnummer des Addons im Format 'Major.Minor.Build.Revision'
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property AddOnVersion() As String Implements ISqDataChannelHost.AddOnVersion
        Get
            Dim strFileVer As String = ""
            Try
                ' Returns an empty string when the file is missing or reading its version fails;
                ' failures are only logged.
                If File.Exists(Item.addOnPath) = True Then
                    Dim fvi As FileVersionInfo = FileVersionInfo.GetVersionInfo(Item.addOnPath)
                    strFileVer = fvi.FileVersion
                End If
            Catch ex As Exception
                JALRERA.Common.Log.[Error](ex)
            End Try
            Return strFileVer
        End Get
    End Property

    Public Property Zentenor3ExePath() As String Implements ISqDataChannelHost.Zentenor3ExePath
        Get
            Return m_Zentenor3ExePath
        End Get
        Set(ByVal value As String)
            m_Zentenor3ExePath = value
        End Set
    End Property

    Public Property TempPdfPath() As String
        Get
            Return m_Zentenor3TempPdfPath
        End Get
        Set(ByVal value As String)
            m_Zentenor3TempPdfPath = value
        End Set
    End Property

    Public Property ValidPeriodCFG() As String
        Get
            Return m_validPeriod
        End Get
        Set(ByVal value As String)
            m_validPeriod = value
        End Set
    End Property

    '...set...DB-Abschnitt	
    Public Property Zentenor3DBSection() As String Implements ISqDataChannelHost.Zentenor3DBSection
        Get
            Return m_Zentenor3DbSection
        End Get
        Set(ByVal value As String)
            m_Zentenor3DbSection = value
        End Set
    End Property

    ''' <summary>
    ''' Determines any Config-String for the specified REG-Entry.
    ''' </summary>
    ''' <param name="name"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function GetConfig(name As String) As String Implements ISqDataChannelHost.GetConfig
        ' The key is lowercased before matching, and unknown keys yield an empty string rather
        ' than Nothing. For example GetConfig("ValidityPeriodSecCfg_PDF") returns ValidPeriodCFG.
        Select Case name.ToLower
            Case "zentenor3exepath" : Return Me.m_Zentenor3ExePath

            Case "zentenor3temppdfpath" : Return Me.m_Zentenor3TempPdfPath

            Case "zentenor3dbsection" : Return Me.Zentenor3DBSection

            Case "validityperiodseccfg_pdf" : Return Me.ValidPeriodCFG

            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' Receive global Notifications from loosely coupled Objects.
    ''' </summary>
    ''' <param name="name"></param>
    ''' <param name="param"></param>
    ''' <remarks></remarks>
    Public Overridable Sub NotifyEvent(name As String, param As Object) Implements ISqDataChannelHost.NotifyEvent
        Select Case name
            ' These three events only set the plugin's state to Restart_requested; all other names
            ' are ignored.
            Case "DbConnectionFailed", "DbConnectionCrash", "ForceSqdcRestart"
                JALRERA.Common.Log.Info("Requesting plugin restart...")

                If (Not Process.ThePlugin Is Nothing) Then
                    Process.ThePlugin.State = Service.Core.Interfaces.ServiceState.Restart_requested
                End If

            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Retrieve a singleton instance by name.
    ''' </summary>
    ''' <param name="sObjName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function GetObject(sObjName As String) As Object Implements ISqDataChannelHost.GetObject
        ' Locks on the Host type, the same lock as the add-on pool, so concurrent callers of one
        ' host get a single manager instance. Only "rhenusmsgmanager" in any casing is known;
        ' other names return Nothing.
        SyncLock (GetType(Host))
            Select Case sObjName.ToLower
                Case "rhenusmsgmanager"
                    If (m_melleraMsgManager Is Nothing) Then
                        JALRERA.Common.Log.Info("Creating Mellera-HttpMessageMgr")
                        m_melleraMsgManager = New HttpMessageMgr
                    End If

                    Return m_melleraMsgManager

                Case Else

            End Select
        End SyncLock

        Return Nothing
    End Function

    ''' <summary>
    ''' Created lazily by GetObject; Dispose stops it and clears the reference.
    ''' </summary>
    Private m_melleraMsgManager As HttpMessageMgr = Nothing

    ''' <summary>
    ''' Ruft die Zeitspanne in <b>Sekunden</b> ab, in der die Queue geprüft werden soll,
    ''' bzw. legt diese fest.
    ''' </summary>
    ''' <value></value>
    ''' <returns>Zeitspanne in sec, in der die Queue geprüft werden soll</returns>
    ''' <remarks></remarks>
    Public Property TimerIntervall() As Int32 Implements ISqDataChannelHost.TimerIntervall
        Get
            Return m_TimerIntervall
        End Get
        Set(ByVal Value As Int32)
            ' Example: setting 2 stores 5, setting 30 stores 30; outside Debug builds the
            ' message-queue thread multiplies this by 1000 for its sleep in milliseconds.
            m_TimerIntervall = System.Math.Max(Value, 5)
        End Set
    End Property

    Public Property AgentCount() As Int32 Implements ISqDataChannelHost.AgentCount
        Get
            Return m_MessageAgentCount
        End Get
        Set(ByVal Value As Int32)
            ' Stored as given, without the lower bound that TimerIntervall applies.
            m_MessageAgentCount = Value
        End Set
    End Property

    Public ReadOnly Property MessageQueueThreadState() As String
        Get
            ' Reports "Kein MQ Thread" when StartMessageQueueThread found no partner with a known
            ' type and so never created the thread.
            If Not m_messageQueueThread Is Nothing Then
                Return m_messageQueueThread.ThreadState.ToString

            Else
                Return "Kein MQ Thread"
            End If
        End Get
    End Property

    ''' <summary>
    ''' retrieve the ID of the next addon created
    ''' </summary>
    Private nextAddonID = 1

    Public ReadOnly Property PlugInCount() As Integer Implements ISqDataChannelHost.PlugInCount
        Get
            Return m_AddOns.Count
        End Get
    End Property


    ''' <summary>
    ''' Die maximale Lebensdauer eines Addons. Es wird damit erreicht, 
    ''' dass nach einer gewissen Laufzeit ein Addon gewechselt wird
    ''' </summary>
    ''' <remarks></remarks>
    Private Const AddonOutOfTimeSec As Integer = 1800


    ''' <summary>
    ''' Gibt ein nicht benutztes Addon zurück. Sollte kein freies Adcon vorhanden sein, so wird 
    ''' ein neues AddOn erzeugt und zurückgegeben
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property AddOn() As ISQDataChannelAddOn Implements ISqDataChannelHost.AddOn
        Get
            ' Only the first free, non-null pool entry is examined: if CheckAddonOutOfDate(1800)
            ' returns True it is taken, otherwise it is removed from the pool, disposed and a
            ' fresh one is built. Example: pool [A busy, B free]; B's check returns False, so B is
            ' destroyed and NewAddOn appends C, which is returned. The result is marked busy
            ' before return and is Nothing when loading fails.
            SyncLock (GetType(Host))
                Dim selectedAddOn As ISQDataChannelAddOn = Nothing

                Dim i As Integer = 0

                If m_AddOns.Count > 0 Then
                    For Each o In m_AddOns
                        If (Not o Is Nothing) Then
                            If (o.IsFree = True) Then
                                selectedAddOn = o

                                If (o.CheckAddonOutOfDate(AddonOutOfTimeSec)) Then
                                    Exit For

                                Else
                                    selectedAddOn.IsFree = False
                                    ' Removing from the list being iterated works here only
                                    ' because the loop exits right after.
                                    m_AddOns.Remove(o)

                                    selectedAddOn.Dispose()

                                    selectedAddOn = Nothing
                                    o = Nothing

                                    JALRERA.Common.Log.Debug("Host: " + Me.Name + " - AddOn expired: Destroyed", "", "")
                                    Exit For
                                End If
                            End If
                        End If
                        i += 1
                    Next
                End If

                If selectedAddOn Is Nothing Then
                    JALRERA.Common.Log.Debug("Host: " + Me.Name + " - Creating new Addon", "", "")
                    selectedAddOn = NewAddOn()

                    ' A failed load is not pooled, so the next call tries to load again.
                    If (Not selectedAddOn Is Nothing) Then m_AddOns.Add(selectedAddOn)
                End If

                If (Not selectedAddOn Is Nothing) Then selectedAddOn.IsFree = False

                Return selectedAddOn
            End SyncLock
        End Get
    End Property

    ''' <summary>
    ''' Only marks the add-on free; it stays in the pool and the reference is left unchanged.
    ''' Nothing (no add-on could be created) is passed over.
    ''' </summary>
    Public Function ReleaseAddon(ByRef a As ISQDataChannelAddOn) As Boolean Implements ISqDataChannelHost.ReleaseAddon
        ' Same lock as the AddOn getter, so a release cannot interleave with a pool scan.
        SyncLock (GetType(Host))
            If a IsNot Nothing Then a.IsFree = True

            Return True
        End SyncLock
    End Function

    ''' <summary>
    ''' Creates a new AddOn. If the AddOn is not compatible or cannot be loaded from the Path
    ''' then Nothing is returned
    ''' </summary>
    ''' <returns>Initialized AddOn or Nothing</returns>
    ''' <remarks></remarks>
    Private Function NewAddOn() As ISQDataChannelAddOn
        Dim addOnToInit As ISQDataChannelAddOn = Nothing

        Try
            ' Loads the assembly at AddOnPath and scans its types; the first class whose
            ' interfaces include ISQDataChannelAddOn is instantiated, and the method returns from
            ' inside the loops so no further type is tried.
            Dim list() As Type = Reflection.Assembly.LoadFrom(Me.AddOnPath, AppDomain.CurrentDomain.Evidence).GetTypes
            For Each addOnType As Type In list

                If (addOnType.IsClass) Then
                    Dim interfaces() As Type = addOnType.GetInterfaces
                    For Each i As Type In interfaces
                        If (i Is GetType(ISQDataChannelAddOn)) Then
                            addOnToInit = CType(Activator.CreateInstance(addOnType), ISQDataChannelAddOn)
                            ' Each add-on gets this host and the next sequential id (1, 2, 3 ...)
                            ' before Init; ids are not reused when add-ons are disposed.
                            addOnToInit.Host = Me
                            addOnToInit.IsFree = False
                            addOnToInit.AddonId = nextAddonID
                            nextAddonID += 1
                            addOnToInit.Init()

                            ' InitDB returning -1 marks a failed database setup: that instance is
                            ' disposed and Nothing returned without trying another type.
                            If addOnToInit.InitDB(Item.pathToIniFile, Item.iniSection) <> -1 Then
                                For Each partner As CommunicationDataItem In m_Partners
                                    addOnToInit.InitPartner(partner)
                                Next

                                ' The add-on is given the host's filter dictionary, then every key
                                ' the dictionary holds after that call, including those from
                                ' AddMesssageFilter, is applied through FilterMessage.
                                addOnToInit.GetMessageFilteredLS(Me.m_MessagetypesToFilter)
                                For Each msgT As String In m_MessagetypesToFilter.Keys

                                    addOnToInit.FilterMessage(msgT)
                                Next

                                ' Marks it free; the AddOn getter that called NewAddOn sets it
                                ' busy again before handing it out.
                                ReleaseAddon(addOnToInit)

                                Return addOnToInit

                            Else
                                addOnToInit.Dispose()
                                Return Nothing
                            End If
                        End If
                    Next
                End If

            Next

            '...no interface there...
            JALRERA.Common.Log.ErrorFormat("${WS.AddOnNotCompatible} ({0})", Me.AddOnPath)

        Catch ex As Exception
            ' Load or reflection errors are logged; when the error occurs after an instance was
            ' created, that partly set-up instance is what the method returns.
            JALRERA.Common.Log.[Error](ex, JALRERA.Common.LogHelpers.CurrentMethodInfo(1), "")

        End Try

        Return addOnToInit
    End Function

    ' This code is added by VB.NET to correctly implement the disposable pattern.
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' The queue thread is only waited for when it is running or sleeping. Clearing the
                ' flag ends its loop at the next check, and the empty loop spins until the thread
                ' reports Stopped, which can take a full sleep interval plus one queue check.
                If m_messageQueueThread IsNot Nothing AndAlso
                    (m_messageQueueThread.ThreadState = System.Threading.ThreadState.Running Or
                    m_messageQueueThread.ThreadState = System.Threading.ThreadState.WaitSleepJoin) Then

                    m_threadRunning = False

                    Do
                    Loop Until m_messageQueueThread.ThreadState = System.Threading.ThreadState.Stopped
                End If

                ' Every pooled add-on is disposed, whether busy or free.
                For Each x In m_AddOns
                    x.Dispose()
                Next

                ' The web service is stopped through the process object only while it is open.
                If m_WSHost IsNot Nothing AndAlso m_WSHost.State = ServiceModel.CommunicationState.Opened Then
                    Process.TheProcess.StopWebService(Me)
                End If

                If (Not m_melleraMsgManager Is Nothing) Then
                    m_melleraMsgManager.StopMgr()
                    m_melleraMsgManager = Nothing
                End If

            End If
        End If
        ' Set outside the disposing branch, so any later call does nothing.
        Me.disposedValue = True
    End Sub


    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    Public Sub AddUser(ByVal login As String, ByVal pwd As String, ByRef partner As CommunicationDataItem)
        Dim u As User = Nothing

        ' Logins are unique: a second AddUser with an existing login is logged and ignored, so the
        ' first registered partner keeps it.
        If Me.GetUser(login, u) = False Then
            u = New User(login, pwd, partner)
            Me.m_Users.Add(u)
        Else
            JALRERA.Common.Log.InfoFormat("Der Kommunikationspartner '{0}' konnte aufgrund des gleichen LoginName '{1}' nicht hinzugefügt werden.", partner.name, login)
        End If
    End Sub

    Public Function GetUser(ByVal login As String, ByRef user As User) As Boolean
        Dim r As Boolean = False
        ' Linear scan returning the first user whose LoginName equals login; user is left
        ' unchanged when none matches.
        For Each u As User In m_Users
            If u.LoginName = login Then
                user = u
                r = True
                Exit For
            End If
        Next

        Return r
    End Function

    Public Function CheckUser(ByVal xmldoc As System.Xml.XmlDocument, ByRef partner As CommunicationDataItem) As Boolean Implements ISqDataChannelHost.CheckUser
        Dim ret As Boolean = False
        Dim nslist As New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
        nslist.AddNamespace("x", "http://www.vendor.example")
        ' The User element is looked up first without a namespace, then under the namespace bound
        ' to prefix x; a request with neither fails the check.
        Dim node As System.Xml.XmlNode = xmldoc.SelectSingleNode("/Request/User")
        If node Is Nothing Then
            node = xmldoc.SelectSingleNode("//x:Request/x:User", nslist)
        End If
        If Not (node Is Nothing) Then
            ' Missing login or password elements are read with an empty-string default before the
            ' lookup.
            Dim login As String = XmlHelper.GetValue(node("login"), "")
            Dim pw As String = XmlHelper.GetValue(node("password"), "")

            Dim u As User = Nothing
            If Me.GetUser(login, u) = True Then
                ' partner is written only on success; on failure it keeps whatever the caller
                ' passed in.
                If u.IsLoginValid(pw) = True Then
                    partner = u.Partner
                    ret = True
                End If
            End If

        End If

        Return ret
    End Function

    Public Sub AddMesssageFilter(ByVal msg As String)
        If Not (msg Is Nothing) Then
            ' Keys are trimmed and set to True, so adding the same type twice keeps one entry.
            Me.m_MessagetypesToFilter(msg.Trim) = True
        End If
    End Sub

    Public Function IsMessageFiltered(ByVal msg As String) As Boolean
        If Not msg Is Nothing Then
            ' The query is not trimmed, so only an exact match of a stored, trimmed key counts;
            ' Nothing is never filtered.
            Return m_MessagetypesToFilter.ContainsKey(msg)
        End If

        Return False
    End Function

    Public Sub StartHost()
        Dim pooledAddOn As ISQDataChannelAddOn

        ' Each AddOn/ReleaseAddon pair makes sure a loaded add-on sits free in the pool, creating
        ' one if none is free, before the queue thread and workers start; a released add-on can be
        ' handed out again by the second call.
        pooledAddOn = Me.AddOn
        ReleaseAddon(pooledAddOn)
        pooledAddOn = Me.AddOn
        ReleaseAddon(pooledAddOn)
        Me.StartMessageQueueThread()
        Me.StartBackgroundWorker()
    End Sub

    Public Sub StopHost()
        ' Only clears the thread flag and does not wait; the thread ends after its current sleep.
        Me.StopMessageQueueThread()
        Me.StopBackgroundWorker()
    End Sub

    Private m_mqThreadNeeded As Boolean

    ''' <summary>
    ''' Gets True if the MessageQueue Thread was/is started.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property MQThreadNeeded() As Boolean Implements ISqDataChannelHost.MQThreadNeeded
        Get
            Return Me.m_mqThreadNeeded
        End Get
    End Property

    Public Sub StartMessageQueueThread()
        ' One thread serves all partners: it is started for the first partner whose type is not
        ' Unknown; with no such partner no thread starts and MQThreadNeeded stays False.
        For Each part As CommunicationDataItem In m_Partners
            Select Case part.type
                Case Is <> CommunicationDataType.Unknown
                    m_messageQueueThread = New System.Threading.Thread(AddressOf MessageQueueThread)
                    m_messageQueueThread.Name = Me.Name & "MessageQueue"
                    m_messageQueueThread.Start()

                    Me.m_mqThreadNeeded = True

                    Exit For
            End Select
        Next
    End Sub

    Public Sub StopMessageQueueThread()
        m_threadRunning = False
    End Sub

    Private Sub MessageQueueThread()
        ' Initial five-second delay before the first pass.
        System.Threading.Thread.Sleep(5000)
        Dim currentAddOn As ISQDataChannelAddOn = Nothing

        Do While m_threadRunning = True
            Try
                ' Borrowing through AddOn may create or replace an add-on; when none can be loaded
                ' the pass waits an extra ten seconds on top of the normal interval.
                currentAddOn = Me.AddOn
                If Not currentAddOn Is Nothing Then
                    currentAddOn.CheckMessageQueue()
                Else
                    System.Threading.Thread.Sleep(10000)
                End If
                Try
#If Not Debug Then
                    ' Example: TimerIntervall 30 gives a 30000 ms pause between passes; Debug
                    ' builds always pause 5000 ms.
                    System.Threading.Thread.Sleep(TimerIntervall * 1000)
#Else
                    System.Threading.Thread.Sleep(5000)
#End If
                Catch ex As Exception
                    JALRERA.Common.Log.[Error](ex, JALRERA.Common.LogHelpers.CurrentMethodInfo(1), "")
                End Try
            Catch ex As Exception
                ' Errors are logged together with any inner exception, and the loop keeps running.
                JALRERA.Common.Log.[Error](ex, JALRERA.Common.LogHelpers.CurrentMethodInfo(1), "")
                If (ex.InnerException IsNot Nothing) Then
                    JALRERA.Common.Log.[Error](ex.InnerException.Message, JALRERA.Common.LogHelpers.CurrentMethodInfo(1), "")
                    JALRERA.Common.Log.[Error](ex.InnerException.StackTrace, JALRERA.Common.LogHelpers.CurrentMethodInfo(1), "")
                End If
            Finally
                ' Released in Finally so the add-on is marked free again even when
                ' CheckMessageQueue throws.
                If Not currentAddOn Is Nothing Then
                    Try
                        Me.ReleaseAddon(currentAddOn)
                    Catch ex As Exception
                        '...ohne log...

                    End Try

                End If
            End Try
        Loop
    End Sub

    ''' <summary>
    ''' Registers the BackgroundWorker object in this host
    ''' </summary>
    ''' <param name="worker">Worker to be registered</param>
    ''' <remarks></remarks>
    Public Sub RegisterBackgroundWorker(ByVal worker As ISQDataChannelBackgroundWorker) Implements ISqDataChannelHost.RegisterBackgroundWorker
        m_BackgroundWorkers.Add(worker)
    End Sub

    Public Sub RegisterMessageBroker(worker As ISQDataChannelBackgroundWorker) Implements ISqDataChannelHost.RegisterMessageBroker
        ' TryCast yields Nothing for a worker that is not a broker, which turns DispatchMessage
        ' into a no-op and makes IsMessageDispatched return False.
        m_MessageBroker = TryCast(worker, ISqDataChannelMessageBroker)
    End Sub

    Public Sub DispatchMessage(msg As SqMessage) Implements ISQDataChannelHost.DispatchMessage
        If (Not m_MessageBroker Is Nothing) Then
            m_MessageBroker.AddMessage(msg)
        End If
    End Sub

    Public Function IsMessageDispatched(id As Long) As Boolean Implements ISQDataChannelHost.IsMessageDispatched
        If (Not m_MessageBroker Is Nothing) Then
            Return m_MessageBroker.IsMessageDispatched(id)
        End If

        Return False
    End Function

    Public Sub StartBackgroundWorker()
        Try
            ' One Try surrounds the whole loop: a worker that throws is logged and the workers
            ' after it in the list are not started. Pause and Stop below behave the same way.
            For Each worker As ISQDataChannelBackgroundWorker In m_BackgroundWorkers
                worker.Start()
            Next
        Catch ex As Exception
            JALRERA.Common.Log.[Error](ex, JALRERA.Common.LogHelpers.CurrentMethodInfo(1), "")
        End Try
    End Sub

    Public Sub PauseBackgroundWorker()
        Try
            For Each worker As ISQDataChannelBackgroundWorker In m_BackgroundWorkers
                worker.Pause()
            Next
        Catch ex As Exception
            JALRERA.Common.Log.[Error](ex, JALRERA.Common.LogHelpers.CurrentMethodInfo(1), "")
        End Try
    End Sub
    Public Sub StopBackgroundWorker()
        Try
            For Each worker As ISQDataChannelBackgroundWorker In m_BackgroundWorkers
                worker.Stop()
            Next
        Catch ex As Exception
            JALRERA.Common.Log.[Error](ex, JALRERA.Common.LogHelpers.CurrentMethodInfo(1), "")
        End Try
    End Sub
End Class
