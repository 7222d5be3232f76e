Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Text
Imports System.Xml
Imports JALRERA.DataChannel.Common
Imports JALRERA.Common
Imports JALRERA.Service.Core
Imports JALRERA.DataChannel.BRIRIRA.AppDomain

''' <summary>
''' Connects a data-channel host to the ZENTENOR database through a wrapper object that lives in a
''' separately created AppDomain, built on demand by the BRIRIRA property and torn down again by
''' Dispose. Partner messages enter through MessageReceived, which validates them against a per-type
''' XSD, answers lookup requests directly from the database and writes the asynchronous request
''' types into the database message queue. CheckMessageQueue later reads that queue: it either hands
''' rows to the host dispatcher, when InitDB found status columns, or works them inline, and
''' WorkNotify picks the worker class for a queued request type. Outgoing traffic to partners
''' registered through InitPartner goes over HTTP in GetPartnerResponse, SendMessage and the
''' document download chain of GetMuseDocument. Host must be set before Init reads its
''' configuration, and the shared SupportsMqStatusFields flag set by InitDB switches queue reading,
''' archiving, listing and reactivation for every instance.
''' </summary>
Public Class ZENTENOR3AddOn
  Implements ISQDataChannelAddOn

  ''' <summary>
  ''' Shared counter that the constructor hands out and then increments, so instances in one process
  ''' get IDs 1, 2, 3 and so on in creation order.
  ''' </summary>
  Public Shared m_NextID As Integer = 1
  Public m_ID As Integer
  Private m_Host As ISqDataChannelHost
  Private m_Initialized As Boolean
  Private m_DBConnected As Boolean
  ''' <summary>
  ''' Starts True; MessageReceived sets it to False when it begins handling a message.
  ''' </summary>
  Private m_IsFree As Boolean = True
  ''' <summary>
  ''' Partners registered by InitPartner, except the one turned into an extension;
  ''' GetPartnerForKommunikationsPartner searches this list and GetPartnerResponse iterates it when
  ''' a message names no partner.
  ''' </summary>
  Private m_Partner As New List(Of CommunicationDataItem)
  ''' <summary>
  ''' Set in the constructor; CheckAddonOutOfDate measures the age of the instance from this moment.
  ''' </summary>
  Private m_creationTimeStamp As DateTime
  Private m_addonid As Integer

  Public Property Initialized As Boolean
    Get
      Return m_Initialized
    End Get
    Set(value As Boolean)
      m_Initialized = value
    End Set
  End Property

  Public Property DBConnected As Boolean
    Get
      Return m_DBConnected
    End Get
    Set(value As Boolean)
      m_DBConnected = value
    End Set
  End Property

#Region "AppDomain"

  ''' <summary>
  ''' Kept so Dispose can unload the guest domain; it is created together with the proxy in the
  ''' BRIRIRA property.
  ''' </summary>
  Private m_AppDomain As System.AppDomain
  ''' <summary>
  ''' Cross-domain proxy returned by CreateInstanceAndUnwrap; Nothing means the next BRIRIRA access
  ''' must build a new domain.
  ''' </summary>
  Private m_ZENTENOR3AppDom As ZENTENOR3AppDomainWrapper
  ''' <summary>
  ''' Shared by all instances: InitDB sets it from HasMqStatusColumns after a successful connect,
  ''' and it is read by CheckMessageQueue, CleanAMQueueArchive, GetActiveMessages,
  ''' GetArchiveMessages and Reactivate, so the last successful InitDB decides for every instance.
  ''' </summary>
  Public Shared SupportsMqStatusFields As Boolean = False

  ''' <summary>
  ''' Über das Bririra Property soll im gesamten VB Code jedesmal auf die "selbe" Zentenor-Instanz zugegriffen werden.
  ''' Wird die Zentenor-Guest-Instanz nicht benötigt, wird diese beim "Hosts" stoping welches über einen TaskManager getriggert wird, in einem eigens dafür definierten WorkerThread entladen, und wenn benötigt 
  ''' wird sie über das Property - also bei Bedarf - neu erzeugt.
  ''' 
  ''' Dies bedeutet, das wenn irgend ein WorkerThread über TaskManager die Beendigung einer GastInstanz auslöst, die Zentenor-Guest-Instanz
  ''' auch für andere WorkerThreads nicht mehr verfügbar sein könnte.
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public ReadOnly Property BRIRIRA As ZENTENOR3AppDomainWrapper
    Get
      ' The domain is built on first access or after Dispose has cleared the fields; every later
      ' access in this instance returns the same proxy.
      If m_ZENTENOR3AppDom Is Nothing Then

        ' === Create a new AppDomain

        Dim setup As New AppDomainSetup()

        ' The guest shares the host's base directory and also probes the ZENTENOR subfolder, so
        ' assemblies deployed there load inside it; the GUID suffix gives each domain a new name,
        ' so a domain recreated after Dispose never reuses one.
        setup.ApplicationBase = System.AppDomain.CurrentDomain.SetupInformation.ApplicationBase
        setup.PrivateBinPath = IO.Path.Combine(System.AppDomain.CurrentDomain.SetupInformation.ApplicationBase, "ZENTENOR")
        setup.ApplicationName = "BRIRIRA" + Guid.NewGuid.ToString

        ' Assembly and type are passed by name so the wrapper is instantiated inside the new
        ' domain and only a proxy comes back; TryCast yields Nothing if the unwrapped object is
        ' not a ZENTENOR3AppDomainWrapper, and the InitLog call that follows would then throw.
        m_AppDomain = System.AppDomain.CreateDomain(setup.ApplicationName, System.AppDomain.CurrentDomain.Evidence, setup)
        m_ZENTENOR3AppDom = TryCast(m_AppDomain.CreateInstanceAndUnwrap("JALRERA.DataChannel.BRIRIRA.AppDomain", "JALRERA.DataChannel.BRIRIRA.AppDomain.ZENTENOR3AppDomainWrapper"), ZENTENOR3AppDomainWrapper)
        ' Passes the host's log implementation across the domain boundary so code running in the
        ' guest writes to the same log.
        m_ZENTENOR3AppDom.InitLog(JALRERA.Common.Log.GetLogImpl())
        ' Assembly lookups in the guest that fail afterwards fall back to LoadFromZentenorFolder;
        ' the handler is attached only after the wrapper instance already exists.
        AddHandler m_AppDomain.AssemblyResolve, AddressOf ZENTENOR3AddOn.LoadFromZentenorFolder

      End If

      Return m_ZENTENOR3AppDom

    End Get
  End Property

  Private Shared Function LoadFromZentenorFolder(sender As Object, args As ResolveEventArgs) As Reflection.Assembly
    Dim folderPath As String = IO.Path.GetDirectoryName((System.Reflection.Assembly.GetExecutingAssembly().Location))
    Dim assemblyPath As New List(Of String)
    assemblyPath.Add(IO.Path.Combine(folderPath + "\ZENTENOR\", New System.Reflection.AssemblyName(args.Name).Name + ".dll"))
    For Each path As String In assemblyPath
      If IO.File.Exists(path) Then
        Dim assembly As Reflection.Assembly = Reflection.Assembly.LoadFrom(path)
        If assembly IsNot Nothing Then
          Return assembly
        End If
      End If
    Next
    Return Nothing
  End Function

#End Region ' AppDomain

  ''' <summary>
  ''' Records the creation time for the expiry check in CheckAddonOutOfDate and takes the next
  ''' sequential ID from the shared counter.
  ''' </summary>
  Public Sub New()
    m_creationTimeStamp = Now
    m_ID = m_NextID
    m_NextID = m_NextID + 1
  End Sub
#Region "Message Pulse"

  ''' <summary>
  ''' Stores the period start in the database as DateTime.ToBinary text: when none is stored yet,
  ''' the current time is written; otherwise the stored value is parsed back. Any exception,
  ''' including a stored value that is not a number, is swallowed.
  ''' </summary>
  Private Sub InitMessagePulse()

    Dim sPeriode As String, dt As DateTime, sDT As String

    dt = Now
    sDT = dt.ToBinary

    Try
      sPeriode = BRIRIRA.GetPeriodStart
      If sPeriode = "" Then
        sPeriode = CStr(dt.ToBinary)
        BRIRIRA.SetPeriodStart(sPeriode)
      Else
        dt = DateTime.FromBinary(CLng(sPeriode))
      End If
    Catch ex As Exception

    End Try
  End Sub

  ''' <summary>
  ''' On OS Win7/Win2008 server the system clock changes of sporadic nature for about 500 millisec.: created by NTP?  
  ''' So the measured passed time since last Pulse can result in about 2 miliseconds less, which would 
  ''' result in only sending messages every second loop.
  ''' </summary>
  ''' <remarks></remarks>
  Sub CheckMessageQueue() Implements ISQDataChannelAddOn.CheckMessageQueue

    ' Queue tables with status columns get the retry-aware A10 path, which hands rows to the host
    ' and is timed for extended logging; other tables fall back to A9, which works every row
    ' inline on this thread.
    If SupportsMqStatusFields Then
      Dim stopwatch = New System.Diagnostics.Stopwatch()

      Log.ExtendedInfo(String.Format("Start CheckMessageQueue"))

      stopwatch.Start()
      CheckMessageQueueA10()

      stopwatch.Stop()

      Log.ExtendedInfo(String.Format("Time for CheckMessageQueue (ms): " & stopwatch.Elapsed.TotalMilliseconds.ToString))

    Else

      CheckMessageQueueA9()

    End If
  End Sub

  ''' <summary>
  ''' Maps a queued request type to the worker that processes it, each worker built with the shared
  ''' BRIRIRA proxy and this add-on. EDIWareneingang is served by MUSEWorker, and any type not
  ''' listed yields Nothing, which WorkNotify turns into a False result.
  ''' </summary>
  Private Function GetWorkObject(ByVal type As String) As ZENTENOR3BaseWorker

    Dim oWorker As ZENTENOR3BaseWorker

    Select Case type
      Case "Anforderung"
        oWorker = New AnforderungWorker(BRIRIRA, Me)

      Case "BudgetdatenEmpfangen"
        oWorker = New BudgedatenEmpfangenWorker(BRIRIRA, Me)

      Case "Dokudaten"
        oWorker = New DokudatenWorker(BRIRIRA, Me)

      Case "KostenstelleninventurUnterzeichnet"
        oWorker = New KostenstellenInventurUnterzeichnetWorker(BRIRIRA, Me)

      Case "Warenabgangslieferscheine"
        oWorker = New WarenabgangslieferscheineWorker(BRIRIRA, Me)

      Case "Umbuchung"
        oWorker = New UmbuchungWorker(BRIRIRA, Me)

      Case "UmbuchungEmpfangen"
        oWorker = New UmbuchungEmpfangenWorker(BRIRIRA, Me)

      Case "OciOrder"
        oWorker = New OciOrderWorker(BRIRIRA, Me)

      Case "LiefermeldungEmpfangen"
        oWorker = New LiefermeldungEmpfangenWorker(BRIRIRA, Me)

      Case "WareneingangChecked"
        oWorker = New WareneingangCheckedWorker(BRIRIRA, Me)

      Case "EDIWareneingang"
        oWorker = New MUSEWorker(BRIRIRA, Me)

      Case Else
        oWorker = Nothing
    End Select

    Return oWorker
  End Function
  ''' <summary>
  ''' Returns False without touching the database once the instance is older than expiration
  ''' seconds: created at 10:00:00 with an expiration of 3600, any call after 11:00:00 reports it
  ''' out of date. Otherwise a probe through the proxy decides. A lost connection also costs a
  ''' 10-second sleep, and a RemotingException from the proxy or any other error counts as not
  ''' alive.
  ''' </summary>
  Public Function CheckAddonOutOfDate(ByVal expiration As Integer) As Boolean Implements ISQDataChannelAddOn.CheckAddonOutOfDate

    Dim bAlive As Boolean = True

    If DateTime.Compare(m_creationTimeStamp.AddSeconds(expiration), Now) < 0 Then
      bAlive = False
    Else
      Try
        BRIRIRA.Test()
        bAlive = BRIRIRA.IsAlive
        If bAlive = False Then
          JALRERA.Common.Log.Warn("ZENTENOR3AddOn: Lost DB-Connection")
          Threading.Thread.Sleep(10000)
        End If
      Catch rex As Runtime.Remoting.RemotingException
        bAlive = False
      Catch ex As Exception
        Log.Error(ex, LogHelpers.CurrentMethodInfo)
        bAlive = False
      End Try
    End If


    Return bAlive
  End Function
  ''' <summary>
  ''' When True, both queue readers force a full collection, wait for finalizers and collect again
  ''' after reading; it starts as True.
  ''' </summary>
  Private m_doGC As Boolean = True

  ''' <summary>
  ''' Set by InitPartner as soon as any registered partner has the Muse or MuseHannes communication
  ''' type; it is never reset.
  ''' </summary>
  Private m_bHasMusePartner As Boolean

  Public ReadOnly Property HasMusePartner As Boolean
    Get
      Return m_bHasMusePartner
    End Get
  End Property


  ''' <summary>
  ''' Minimum retry delay in seconds, indexed by the processing-count bound of a pass in
  ''' CheckMessageQueueA10. Index 1 is 60 s and each later entry doubles, up to index 15 at 983040
  ''' s. Index 0 is never read, because pass 0 loads new rows. The 16 entries match the loop bound
  ''' of 15 and the processingcount &gt;= 16 rule in ArchiveMqItems, which removes rows beyond the
  ''' table.
  ''' </summary>
  Dim m_nSekTab() As Integer = {1, 60, 120, 240, 480, 960, 1920, 3840, 7680, 15360, 30720, 61440, 122880, 245760, 491520, 983040}
  ''' <summary>
  ''' Reads the ZENTENOR-Queue into row collection and call the next function, to prepare external worker calls. (Laufzeit)
  ''' </summary>
  ''' <remarks></remarks>
  Public Sub CheckMessageQueueA10()
    Dim bVal As Boolean = True

    Dim nAmqid As Integer
    Dim sMsg As String = Nothing

    Dim xmldoc As XmlDocument
    ' One timestamp anchors all 16 passes, so every retry cutoff is measured from the same instant
    ' instead of drifting while earlier passes run.
    Dim Zeitpunkt As DateTime = System.DateTime.Now
    Try
      Dim maxProcCnt As Integer = 15
      ' Runs passes 15 down to 1 over failed rows (status below 0) whose processingcount is at
      ' most i, with a cutoff of Zeitpunkt minus m_nSekTab(i) seconds, and then pass 0 over new
      ' rows. Example: pass 3 uses a count bound of 3 and a cutoff 240 seconds before Zeitpunkt.
      For i As Integer = maxProcCnt To 0 Step -1
        Dim nErg As Integer = -1
        If i = 0 Then
          ' Pass 0 selects new rows, meaning status 0 or NULL.
          nErg = BRIRIRA.LoadAmqWhere("STATUS = 0 OR Status IS NULL")
        Else
          ' The clause ends in AND and is passed together with the cutoff time as a second
          ' argument; a result of -1 skips row reading for this pass.
          nErg = BRIRIRA.LoadAmqWhere("STATUS < 0 AND processingcount <= " & i.ToString & " AND ", Zeitpunkt.AddSeconds(m_nSekTab(i) * -1))
        End If

        If nErg <> -1 Then
          ' Zeile für Zeile abarbeiten
          While BRIRIRA.GetAmqRow(nAmqid, sMsg)
            xmldoc = New XmlDocument

            Try
              xmldoc.LoadXml(sMsg)
              bVal = True

            Catch ex As Exception
              ' An empty message is logged with a localized placeholder text. A row that fails to
              ' parse is archived at once instead of being dispatched.
              If sMsg = Nothing Then
                sMsg = TM.Text("Leer")
              End If
              Log.ErrorFormat(TM.Text("WS.XmlNotValidInfo"), nAmqid & ": " & ex.Message, sMsg)
              bVal = False

              BRIRIRA.ArchiveMqRow(nAmqid)
            End Try

            If bVal Then

              ' A valid row is wrapped with its queue id, request type and the status-field flag
              ' and handed to the host dispatcher, so the actual work happens outside this loop.
              Dim request As String = XmlHelper.GetRequestType(xmldoc)
              Dim msg = New SqZentenorMessage(Host, nAmqid, request, xmldoc, SupportsMqStatusFields)
              Host.DispatchMessage(msg)
            End If
          End While
        End If
        ' The forced full collection runs once per call, after the last retry pass and before pass
        ' 0 reads the new rows.
        If (i = 1 AndAlso m_doGC) Then
          System.GC.Collect(System.GC.MaxGeneration, GCCollectionMode.Forced)
          GC.WaitForPendingFinalizers()
          System.GC.Collect(System.GC.MaxGeneration, GCCollectionMode.Forced)
        End If
      Next
    Catch ex As Exception
      Log.Error(ex, LogHelpers.CurrentMethodInfo)
    End Try

  End Sub
  ''' <summary>
  ''' Reads the ZENTENOR-Queue into row collection and call the next function, to prepare external worker calls. (Laufzeit)
  ''' </summary>
  ''' <remarks></remarks>
  Sub CheckMessageQueueA9()

    Dim bVal As Boolean = True

    Dim nAmqid As Integer
    Dim sMsg As String = Nothing

    Dim xmldoc As XmlDocument = Nothing

    Try
      ' Loads the whole queue without any status filter. Each row that parses is processed
      ' synchronously through BeforeWork, DoWork and AfterWork in that order; a row that fails to
      ' parse is only logged here.
      BRIRIRA.LoadAmq()
      While BRIRIRA.GetAmqRow(nAmqid, sMsg)

        ' Reset for every row, because ToXmlDocument reports parse success through this ByRef flag
        ' and one bad row must not block the rows after it.
        bVal = True
        Try
          xmldoc = XmlHelper.ToXmlDocument(sMsg, bVal)
        Catch ex As Exception
          Log.ErrorFormat("Nachricht ist nicht im XML Format. (Amqid={0}):{1}", nAmqid, sMsg)
          bVal = False
        End Try


        If bVal Then

          Dim request As String = XmlHelper.GetRequestType(xmldoc)
          Dim requestMessage As SqZentenorMessage = New SqZentenorMessage(Host, nAmqid, request, xmldoc, False)

          requestMessage.BeforeWork(Me)
          requestMessage.DoWork(Me)
          requestMessage.AfterWork(Me)
        End If
      End While
      If m_doGC Then
        GC.Collect(GC.MaxGeneration, GCCollectionMode.Forced)
        GC.WaitForPendingFinalizers()
        GC.Collect(GC.MaxGeneration, GCCollectionMode.Forced)
      End If
    Catch ex As Exception
      Log.Error(ex, LogHelpers.CurrentMethodInfo)
    End Try
  End Sub
#End Region

  ''' <summary>
  ''' Message types registered through FilterMessage. Only the presence of a key matters, so
  ''' registering a type twice has no further effect.
  ''' </summary>
  Protected m_MessagetypesToFilter As New Dictionary(Of String, Boolean)

  Public Sub FilterMessage(msgType As String) Implements ISQDataChannelAddOn.FilterMessage
    m_MessagetypesToFilter(msgType) = True
  End Sub

  Public Sub GetMessageFilteredLS(ByRef dic As Dictionary(Of String, Boolean)) Implements ISQDataChannelAddOn.GetMessageFilteredLS
  End Sub

  Public Function IsMessageFiltered(msg As String) As Boolean
    ' Uses the dictionary's default string comparer, so the check is case-sensitive: "Umbuchung"
    ' registered does not filter "umbuchung".
    Return m_MessagetypesToFilter.ContainsKey(msg)
  End Function
  ''' <summary>
  ''' Determines which message types are sent to the partners
  ''' </summary>
  ''' <param name="type"></param>
  ''' <returns></returns>
  ''' <remarks>"Dokudaten", "Abgangsbeleg" und "Warenabgangslieferscheine"
  ''' werden von der Notifyqueue abgeholt und an den Partner gesendet.
  ''' GetArtikelZurBuchung muss geprüft werden, da wir keinen eignen
  ''' Prozess dafür haben.</remarks>
  Public Function IsPartnerNotify(type As String) As Boolean

    ' The ten listed types, each of which has a worker in GetWorkObject, return False; every other
    ' type, including unknown ones, returns True.
    Select Case type
      Case "BudgetdatenEmpfangen",
           "KostenstelleninventurUnterzeichnet",
           "Umbuchung",
           "EDIWareneingang",
           "WareneingangChecked",
           "LiefermeldungEmpfangen",
           "Anforderung",
           "Dokudaten",
           "OciOrder",
           "Warenabgangslieferscheine"
        Return False
    End Select
    Return True
  End Function

  Public Function WorkNotify(xmldoc As System.Xml.XmlDocument) As Boolean Implements ISQDataChannelAddOn.WorkNotify

    Dim bOK As Boolean = False

    Dim oWork As ZENTENOR3BaseWorker = Nothing

    ' Routes a queued document to its worker by request type, sets up the worker's log context
    ' from the document, runs it and then disposes it. A type without a worker returns False.
    oWork = Me.GetWorkObject(XmlHelper.GetRequestType(xmldoc))
    If oWork IsNot Nothing Then
      oWork.InitLogContext(xmldoc)

      bOK = oWork.Work(xmldoc)

      oWork.Dispose()
      oWork = Nothing
    End If

    Return bOK

  End Function

  ''' <summary>
  ''' Configuration read by Init from the host and passed to ZentenorPdfCreator in
  ''' GetDokumentAbgangsbeleg; the PDF directory is also the one DeleteOldPdfFiles cleans.
  ''' </summary>
  Dim m_zentenor3ExePath As String
  Dim m_zentenor3PdfDir As String
  Dim m_validPeriodCFG As Integer
  Dim m_zentenor3dbSection As String

  ''' <summary>
  ''' Value Friend
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks>Extracted ValueFriend Friend, so that Value can be raised  and overriden. For testing.</remarks>
  Public Property IsFree As Boolean Implements ISQDataChannelAddOn.IsFree
    Get
      Return m_IsFree
    End Get
    Set(value As Boolean)
      m_IsFree = value
    End Set
  End Property

  ''' <summary>
  ''' Will be called from Datachannel Host object to initialize the addon.
  ''' </summary>
  ''' <remarks></remarks>
  Public Sub Init() Implements ISQDataChannelAddOn.Init
    ' Host must already be assigned. Reads the generator path, the temporary PDF directory, the
    ' validity period and the database section used for PDF creation.
    m_zentenor3ExePath = Host.GetConfig("Zentenor3ExePath")
    m_zentenor3PdfDir = Host.GetConfig("Zentenor3TempPdfPath")
    m_validPeriodCFG = Host.GetConfig("ValidityPeriodSecCFG_PDF")
    m_zentenor3dbSection = Host.GetConfig("Zentenor3DBSection")
  End Sub

  Public Property Host As ISqDataChannelHost Implements ISQDataChannelAddOn.Host
    Get
      Return m_Host
    End Get
    Set(value As ISqDataChannelHost)
      m_Host = value
    End Set
  End Property

  Public Property AddonId As Integer Implements ISQDataChannelAddOn.AddonId

  ''' <summary>
  ''' Reads connection settings from the INI file, pushes them into the guest wrapper and connects;
  ''' a positive BRIRIRA.Init result means connected. If the file does not exist, Init is still
  ''' called with whatever the wrapper already holds. Any exception returns -1 after raising
  ''' DbConnectionCrash on the host.
  ''' </summary>
  Public Function InitDB(ByVal PathToIniFile As String, Optional ByVal sIniSection As String = "") As Long Implements ISQDataChannelAddOn.InitDB
    Dim lResult As Long = 0

    Try
      Dim nLogLevel = 0
      Dim nSqLMaxDop = 0
      Dim sFormatVersion As String = Nothing
      Dim FVersion As Decimal = Nothing

      If IO.File.Exists(PathToIniFile) Then
        Dim file As JALRERA.Common.IniFile = New JALRERA.Common.IniFile(PathToIniFile)
        Dim sSection As String
        ' An explicit section wins; otherwise the ChooseFrom entry of the [sqlca] section names
        ' it, defaulting to "sqlca".
        If sIniSection <> "" Then
          sSection = sIniSection
        Else
          sSection = file.GetString("sqlca", "ChooseFrom", "sqlca")
        End If

        sFormatVersion = file.GetString("General", "FormatVersion", "")

        ' If the version text does not parse under the current culture, it is retried with dots
        ' replaced by commas. If both attempts fail, FVersion stays 0 and no decryption takes
        ' place.
        If Not Decimal.TryParse(sFormatVersion, FVersion) Then
          sFormatVersion = sFormatVersion.Replace(".", ",")
          Decimal.TryParse(sFormatVersion, FVersion)
        End If

        Dim sServername As String = file.GetString(sSection, "Servername", "")
        Dim sLogid As String = file.GetString(sSection, "LogId", "")
        Dim sLogpass As String = file.GetString(sSection, "LogPass", "")
        Dim sDbParm As String = file.GetString(sSection, "DBParm", "")

        ' From format version 18 on, the four connection values are stored encrypted and are
        ' decrypted with the section name as an additional input.
        If FVersion >= 18 Then
          sLogid = JALRERA.Common.CryptorUtil.AESDecrypt(sLogid, sSection, "AES_KEY_PLACEHOLDER")
          sLogpass = JALRERA.Common.CryptorUtil.AESDecrypt(sLogpass, sSection, "AES_KEY_PLACEHOLDER")
          sServername = JALRERA.Common.CryptorUtil.AESDecrypt(sServername, sSection, "AES_KEY_PLACEHOLDER")
          sDbParm = JALRERA.Common.CryptorUtil.AESDecrypt(sDbParm, sSection, "AES_KEY_PLACEHOLDER")
        End If

        BRIRIRA.Servername = sServername
        BRIRIRA.Logid = sLogid
        BRIRIRA.Logpass = sLogpass
        BRIRIRA.DBparm = sDbParm
        BRIRIRA.DBTransfer = file.GetString(sSection, "DBTransfer", "")
        BRIRIRA.DBMS = file.GetString(sSection, "dbms", "")
        ' The wrapper receives the format version as raw text, not as the parsed number.
        BRIRIRA.FormatVersion = file.GetString("General", "FormatVersion", "")

        ' LOGSQL and SQLSrvMaxDop default to 0 and are applied to the wrapper only after a
        ' successful connect.
        nLogLevel = file.GetInteger(sSection, "LOGSQL", 0)
        nSqLMaxDop = file.GetInteger(sSection, "SQLSrvMaxDop", 0)
      End If

      lResult = BRIRIRA.Init


      ' A result of 0 or below counts as a failed connection, and the thread pauses 10 seconds
      ' before continuing.
      If lResult < 1 Then
        JALRERA.Common.Log.Warn("ZENTENOR3AddOn: DB Connection Error")
        Threading.Thread.Sleep(10000)
      End If

      m_DBConnected = (lResult > 0)

      If m_DBConnected Then
        BRIRIRA.LogSql = nLogLevel
        BRIRIRA.MaxDop = nSqLMaxDop

        ' Any non-zero LOGSQL enables SQL logging globally, while LogExecute below is set only
        ' when LOGSQL is exactly 1. For example, LOGSQL=2 logs SQL but not execution.
        JALRERA.Common.Log.LogSqlEnabled = (nLogLevel <> 0)


        ' The shared flag changes only on a successful connect, and the new value applies to every
        ' instance.
        SupportsMqStatusFields = BRIRIRA.HasMqStatusColumns
      End If

      If Not Log.GetLogImpl Is Nothing Then
        Log.GetLogImpl().LogExecute = (nLogLevel = 1)
      End If

    Catch ex As OutOfMemoryException
      ' Out-of-memory and every other failure both return -1 and raise DbConnectionCrash on the
      ' host; they differ only in log severity.
      Log.Fatal(ex, LogHelpers.CurrentMethodInfo)
      Host.NotifyEvent("DbConnectionCrash", Nothing)
      lResult = -1
    Catch ex As Exception
      Log.Error(ex, LogHelpers.CurrentMethodInfo)
      lResult = -1
      '3.10.100 Abort Service, if unnofified Error in DB-Connection occurs.
      Host.NotifyEvent("DbConnectionCrash", Nothing)
    End Try

    Return lResult
  End Function

  Public Function InitPartner(ByRef item As CommunicationDataItem) As Long Implements ISQDataChannelAddOn.InitPartner
    ' A partner with this name becomes an extension, which receives documents through
    ' DoExtendedMessageHandling and does not join m_Partner. Every other partner gets its data
    ' loaded through GetKMPDataForPartnerId and is added to m_Partner. The result is always 1.
    If item.name = "MELLERA" Then
      Log.Info("InitPartner: Creating MelleraExtensions Handler...")
      Dim extension = New MelleraExtensions(item)
      extension.Init(Me)

      m_extensions.Add(extension)

    Else
      If (item.type = CommunicationDataType.Muse Or item.type = CommunicationDataType.MuseHannes) Then m_bHasMusePartner = True
      BRIRIRA.GetKMPDataForPartnerId(item)
      m_Partner.Add(item)

    End If

    Return 1
  End Function

  Public Function GlobalInit(ByRef bgwList As List(Of ISQDataChannelBackgroundWorker)) As Boolean Implements ISQDataChannelAddOn.GlobalInit
    'Version 3.11.0: SqZentenorMessageBroker: Liest alle ZENTENOR-Messages und verteilt sie als Request-Messages an Worker
    'AddOn: ZENTENOR3AddOn: Provides all functionality for processing the ZENTENOR-Requests.
    Dim bgWorkerList As New List(Of ISQDataChannelBackgroundWorker)
    ' The two background workers go back to the host through bgwList.
    bgWorkerList.Add(New SqZentenorMessageBroker)
    bgWorkerList.Add(New AMessageArchiveCleaner)

    'Wenn unerwarteter "Service Abbruch"(keine normale Terminierung) in der Bririra.amq existiert, dann Status<0
    ResetInterruptedMessages()

    bgwList = bgWorkerList

    ArchiveMqItems()

    Return True
  End Function

  Private Sub ArchiveMqItems()
    Dim bDatabaseArchiveData As Boolean

    ' A positive keep-day count selects archiving; zero or a missing setting selects deletion.
    bDatabaseArchiveData = Settings.[Integer]("BRIRIRA-Service", "Zentenor3MessageArchive-KeepDayCount", 0) > 0

    ' Rows with status 2 or processingcount >= 16 are removed from the queue. Their ids are
    ' collected first and handled only after GetAmqRow has finished, so archive and delete calls
    ' never run while the loaded rows are still being walked.
    If BRIRIRA.LoadAmqWhere("status = 2 OR processingcount >= 16") <> -1 Then
      Dim amqid As Integer
      Dim sMsg As String = Nothing

      Dim itemList As List(Of Long) = New List(Of Long)

      While BRIRIRA.GetAmqRow(amqid, sMsg)
        itemList.Add(amqid)
      End While

      For Each id As Long In itemList
        If (bDatabaseArchiveData) Then
          ' A failed archive call is only logged, and the result of a delete call is not checked.
          If BRIRIRA.ArchiveMqRow(id) = False Then
            Log.WarnFormat("ZENTENOR3Addon.ArchiveMqItems() failed: {0}", id)
          Else
            Log.ExtendedInfo(String.Format("{0} wurde aufgrund Status = 2 oder ProcessingCount >=16 archiviert.", id.ToString))
          End If
        Else
          BRIRIRA.DeleteAmqRow(id)
          Log.ExtendedInfo(String.Format("{0} wurde aufgrund Status = 2 oder ProcessingCount >=16 gelöscht.", id.ToString))
        End If
      Next
    End If

  End Sub

  ''' <summary>
  ''' Extensions created by InitPartner; each one receives every document passed to
  ''' DoExtendedMessageHandling.
  ''' </summary>
  Private m_extensions As New List(Of IA3Extension)

  ''' <summary>
  ''' Hier werden alle Nachrichten abgearbeitet, die durch einen KommunikationsPartner empfangen wurden.
  ''' </summary>
  ''' <param name="xmldoc">Die empfange Nachricht.</param>
  ''' <param name="partner"></param>
  ''' <returns>Antwort für den Kommunikationspartner als XML-String</returns>
  ''' <remarks>Die Rückantwort ist meist eine Ack Nachricht, kann aber auch eine Request sein, z.B. 
  '''Artikelsortiment_Mediconnect. </remarks>
  Public Function MessageReceived(ByVal xmldoc As XmlDocument, ByRef partner As CommunicationDataItem) As String Implements ISQDataChannelAddOn.MessageReceived
    Dim retVal As String = Nothing
    Dim strError As String = Nothing
    Dim bChanged As Boolean = False

    ' The GUID is read before the document is changed, so every trace entry for this message
    ' shares it and it can be restored after validation.
    Dim guid As Guid = XmlHelper.GetGUID(xmldoc)
    Me.IsFree = False

    Try
      Dim request As String = XmlHelper.GetRequestType(xmldoc)
      Dim valid As Boolean

      Dim kpartner As String = ""

      ' A missing Kommunikationspartner ID is filled from the receiving partner's message ID.
      ' bChanged remembers this, so the value is written into the document only after validation
      ' and the XSD check sees the message as it arrived.
      kpartner = XmlHelper.GetIDValue(xmldoc, "Kommunikationspartner")
      If (kpartner = "" AndAlso Not partner Is Nothing) Then
        kpartner = partner.GetParnterID(CommunicationDataWhat.Message)
        bChanged = True
      End If
      Log.TraceInfo(guid, String.Format("Kommunikationspartner '{0}'", kpartner))

      ' The same schema file is used again later to validate the response, so request and answer
      ' share one XSD per request type.
      Dim xsdFilename As String = GetXSDFileName(request, partner)
      Log.TraceInfo(guid, String.Format("XSD für Prüfung:'{0}' ", xsdFilename))

      ' Vorerst wird das DTD-Element mit der GUID in der Message nicht validiert, da aufgrund der Validierung der Speicher sehr vollläuft.
      If (XmlHelper.HasGUID(xmldoc)) Then
        ' The GUID element is taken out for validation and added back afterwards, so the document
        ' leaving this method still carries it.
        XmlHelper.RemoveGUID(xmldoc)
        valid = XmlHelper.IsValidXML(xmldoc, xsdFilename, strError)
        XmlHelper.AddGUID(xmldoc, guid)
      Else
        valid = XmlHelper.IsValidXML(xmldoc, xsdFilename, strError)
      End If

      If (kpartner <> "" And bChanged = True) Then
        XmlHelper.SetIdValue(xmldoc, "Kommunikationspartner", kpartner)
      End If
      Dim isNotifyOrRequest As Boolean = XmlHelper.IsSqNotifyOrRequest(xmldoc)
      ' Documents that are neither notify nor request are queued under the fixed type sqExtension
      ' and answered with the result of the queue write, whatever the validation returned.
      If (isNotifyOrRequest = False) Then
        '10.06.2013: Request vorerst auch an Extensions schicken. 
        Log.InfoFormat("Speichere Nachricht in ZENTENOR-MessageQueue: {0}", xmldoc.InnerXml)
        retVal = WriteToMessageQueue("sqExtension", xmldoc)
        Return retVal
      Else
        If (valid) Then
          Log.TraceInfo(guid, String.Format("Typ:'{0}' vor Bearbeitung", request))

          ' Lookup types are answered synchronously from the database, while queued types are only
          ' written to the message queue and acknowledged; CheckMessageQueue and the workers from
          ' GetWorkObject process those rows later. Unknown types get an all-OK response.
          Select Case request
            Case "Auftragsstatus"
              retVal = GetAuftragsstatus(xmldoc, partner.type)
            Case "Anforderung"
              ' Only Anforderung documents flagged as request-notify are queued; any other gets an
              ' empty string, which then goes through the response validation below.
              If XmlHelper.GetRequestNotify(xmldoc) = True Then
                retVal = WriteToMessageQueue(request, xmldoc)
              Else
                retVal = ""
              End If
            Case "Artikel"
              retVal = GetArtikel(xmldoc, partner)
            Case "Bestandsdaten"
              retVal = GetBestand(xmldoc)
            Case "Budgetdaten"
              ' Budgetdaten notifications are queued, while plain requests are looked up by
              ' package number.
              If (XmlHelper.IsNotify(xmldoc)) Then
                retVal = WriteToMessageQueue(request, xmldoc)
              Else
                retVal = GetBudgetdaten(xmldoc)
              End If
            Case "BudgetdatenEmpfangen"
              retVal = WriteToMessageQueue(request, xmldoc)
            Case "Verpackungsform"
              retVal = GetVerpackungsform(xmldoc)
            Case "Darreichungsform"
              retVal = GetDarreichungsform(xmldoc)
            Case "GetVerrechnungspreise", "Preisdaten"
              retVal = GetVerrechnungspreise(xmldoc, partner.type)
            Case "GetChargendaten"
              retVal = GetChargendaten(xmldoc)
            Case "Lieferant"
              retVal = GetLieferant(xmldoc)
            Case "Kostenart"
              retVal = GetKostenart(xmldoc)
            Case "Warengruppe"
              retVal = GetWarengruppe(xmldoc, partner.type)
            Case "Indikationsgruppe"
              retVal = GetIndikationsgruppe(xmldoc)
            Case "Generika"
              retVal = GetGenerika(xmldoc, partner.type)
            Case "Lagerbedingung"
              retVal = GetLagerbedingung(xmldoc)
            Case "Wirkstoff"
              retVal = GetWirkstoff(xmldoc, partner.type)
            Case "ArtikelSortiment"
              retVal = GetArtikelSortiment(xmldoc, partner)
            Case "Haus"
              retVal = GetHaus(xmldoc)
            Case "Lieferadresse"
              retVal = GetLieferadresse(xmldoc)
            Case "Dokudaten"
              ' Request-notify Dokudaten documents are queued. Otherwise only partners of type Spm
              ' or Eul get a direct database call, and its result 1 becomes an all-OK response;
              ' other partner types leave retVal unset.
              If XmlHelper.GetRequestNotify(xmldoc) = True Then
                retVal = WriteToMessageQueue(request, xmldoc)
              ElseIf partner.type = CommunicationDataType.Spm Or partner.type = CommunicationDataType.Eul Then
                Dim sError As String = Nothing
                kpartner = partner.GetParnterID(CommunicationDataWhat.Message)
                Dim res As Long = BRIRIRA.Dokudaten(xmldoc.OuterXml, kpartner, sError, partner)
                If res = 1 Then
                  retVal = XmlHelper.GetAllOkResponse()
                Else
                  retVal = XmlHelper.GetFehlerResponse(sError)
                End If
              End If
            Case "Liefermeldung"
              retVal = GetLiefermeldung(xmldoc)
            Case "Mitarbeiter" ' AnwenderDaten
              retVal = GetMitarbeiter(xmldoc)
            Case "Schrankdaten" ' AnwenderLagerndaten
              retVal = GetSchrankdaten(xmldoc)
            Case "Kostenstelleninventur"
              ' Data is returned only for requests; any other message kind is just acknowledged.
              If XmlHelper.IsRequest(xmldoc) = True Then
                retVal = GetKostenstellenInventur(xmldoc)
              Else
                retVal = XmlHelper.GetAllOkResponse()
              End If
            Case "KostenstelleninventurUnterzeichnet"
              If XmlHelper.GetRequestNotify(xmldoc) = True Then
                retVal = WriteToMessageQueue(request, xmldoc)
              End If
            Case "Abgangsposition"
              If XmlHelper.IsRequest(xmldoc) = True Then
                retVal = GetAbgangsposition(xmldoc)
              Else
                retVal = XmlHelper.GetAllOkResponse()
              End If
            Case "DokumentAbgangsbeleg"
              retVal = GetDokumentAbgangsbeleg(xmldoc)
            Case "Artikel_ORBIS"
              retVal = GetOrbisArtikel(xmldoc, partner)
            ' Both spellings of the sortiment request type are accepted.
            Case "ArtikelSortiment_ORBIS", "Artikelsortiment_ORBIS"       'Korrektur in ORBIS XSD
              retVal = GetOrbisArtikelsortiment(xmldoc, partner)
            Case "Lieferant_ORBIS"
              retVal = GetOrbisLieferant(xmldoc, partner)
            Case "Artikel_external", "Artikel_Torvorix", "Artikel_EuL", "Artikel_IDPharma", "Artikel_Mediconnect"
              retVal = GetArtikelExtern(xmldoc, partner.type)
            Case "ArtikelSortiment_external", "ArtikelSortiment_Torvorix", "ArtikelSortiment_EuL", "ArtikelSortiment_IDPharma", "ArtikelSortiment_Mediconnect"
              retVal = GetArtikelSortimentExtern(xmldoc, partner.type)
            Case "Barcode"
              retVal = GetBarcode(xmldoc)
            Case "Patient"
              retVal = GetPatient(xmldoc)
            Case "Umbuchung"
              retVal = WriteToMessageQueue(request, xmldoc)

            Case "Wareneingang"
              ' A Wareneingang message that is not a request gets the generic error response.
              If (XmlHelper.IsRequest(xmldoc)) Then
                retVal = GetWareneingang(xmldoc)
              Else
                retVal = XmlHelper.GetFehlerResponse
              End If
            Case "WareneingangChecked"
              retVal = WriteToMessageQueue(request, xmldoc)
            Case "Warenabgangslieferscheine"
              retVal = WriteToMessageQueue(request, xmldoc)
            Case "OciOrder"
              retVal = WriteToMessageQueue(request, xmldoc)
            Case "LiefermeldungEmpfangen"
              retVal = WriteToMessageQueue(request, xmldoc)
            Case "Version"
              retVal = GetA3SrvVersion()
            Case "Hersteller"
              retVal = GetHersteller(xmldoc)
            Case "OffeneBestellungen"
              ' ExecuteMUSE fills retVal through its ByRef output; its integer result is not used
              ' here. The ExecuteRowa case below works the same way.
              ExecuteMUSE(xmldoc, retVal)
            Case "EDIWareneingang"
              retVal = WriteToMessageQueue(request, xmldoc)
            Case "Warengruppentyp"
              retVal = GetWarengruppentyp(xmldoc, partner.type)
            Case "Artikelstatus"
              retVal = GetArtikelstatus(xmldoc)

            Case "RowaInputRequest",
                 "RowaInputFinished",
                 "RowaOutputRequestMessage",
                 "RowaIncompleteOutputs",
                 "RowaManualOutput"
              ExecuteRowa(xmldoc, retVal)
            Case "Warenabgangslieferschein"
              retVal = PutWarenAbgangslieferschein(xmldoc.InnerXml)
            Case "OffenePositionen"
              retVal = GetOffenePositionen(xmldoc)

            Case "GetMUSEDocument"
              retVal = GetMuseDocument(xmldoc)
            Case Else
              retVal = XmlHelper.GetAllOkResponse()
          End Select


          Log.TraceInfo(guid, String.Format("Typ:'{0}' nach Bearbeitung", request))

          ' The outgoing answer is checked against the request's XSD. An invalid answer is logged
          ' with its full text and replaced by a schema-not-valid response carrying the
          ' validator's message.
          If Not XmlHelper.IsValidXML(retVal, xsdFilename, strError) Then
            DcLog.LogError(request, String.Format("Response not Valid: Original-Response= {0}{1}", vbCrLf, retVal))
            retVal = XmlHelper.GetSchemaNotValidResponse(strError)
          End If
        Else

          ' An invalid request gets a schema error, and no handler runs for it.
          retVal = XmlHelper.GetSchemaNotValidResponse(strError)
        End If
      End If
    Catch ex As Exception
      ' Any exception is logged, and the method returns retVal as it stood, which is Nothing if no
      ' handler finished.
      Log.Error(ex, LogHelpers.CurrentMethodInfo)
    End Try

    Return retVal
  End Function

  ' Encrypt/Decrypt INI-File: Auslagerung in eigene Prozedur um Lesbarkeit und Wartbarkeit des Add-Ons zu gewährleisten.
  Private Function DecryptIniData(fVersion As String) As Object

    Dim nVersion As Decimal = Nothing

    If Decimal.TryParse(fVersion, nVersion) Then
      If (nVersion >= 18) Then
        'Die Verschlüsselung (sqlca.ini) muss im Namespace DataChannel/Host gemacht werden, damit der Key (anwendungsübergreifend) immer gleich verfügbar ist.
      End If
    End If
  End Function

  ' OK / Hinweis: alle Log-Ausgaben bei  Throw werden in BRIRIRA aufgezeichnet.

  Private Function GetMuseDocument(ByVal xmldoc As XmlDocument) As String

    Log.ExtendedInfo(String.Format("Request: " + xmldoc.InnerXml))

    Dim retval As String
    Dim sDocId As String = XmlHelper.GetIDValue(xmldoc, "DocumentID")
    Dim errmsg As String
    Dim docData As String

    Dim sPartnerId As String = XmlHelper.GetIDValue(xmldoc, "Kommunikationspartner")

    ' Sets Timeout to 5 seconds; each HTTP helper below multiplies it by 1000 to get the request
    ' timeout in milliseconds.
    Timeout = 5

    ' The XML literal keeps {0} for the status and {1} for the payload element; both are filled
    ' later by String.Format on the serialized text. XDocument.ToString leaves out the
    ' declaration.
    Dim response = New XDocument(New XDeclaration("1.0", "UTF-8", "no"))
    With response
      .Add(
                  <Response>
                      <Type>GetMUSEDocument</Type>
                      <DocumentId><%= sDocId %></DocumentId>
                      <Status>{0}</Status>
                      {1}
                    </Response>
      )
    End With

    ' Without a Kommunikationspartner ID no HTTP call is made, and with neither an error nor data
    ' the method returns Nothing.
    If Not String.IsNullOrEmpty(sPartnerId) Then
      Dim partner As CommunicationDataItem = GetPartnerForKommunikationsPartner(sPartnerId)

      Dim cc As New CookieContainer
      Try
        ' The steps must run in this order. The ping yields the XSRF token, login and download
        ' send that token header with the same cookie container, and logout runs only after a
        ' successful login. Each helper reports failure through errmsg, so the last helper to fail
        ' decides the message.
        Dim xSrfToken As String = MusePing(partner, cc, errmsg)
        If Not IsNothing(xSrfToken) Then
          If (MuseLogin(partner, xSrfToken, cc, errmsg)) Then
            ' Download
            MuseGetDocument(sDocId, partner, cc, xSrfToken, docData, errmsg)
            MuseLogout(partner, cc, xSrfToken, errmsg)
          End If
        End If
      Catch ex As Exception
        errmsg = System.Reflection.MethodBase.GetCurrentMethod.ToString & vbCrLf & "Exception: " & ex.Message
      End Try
    End If

    ' An error takes precedence over data: if the download succeeded but the logout failed, the
    ' answer still carries status Error. Text added to an XElement is XML-escaped, so messages
    ' containing < or & stay well-formed.
    If Not String.IsNullOrEmpty(errmsg) Then
      Dim errelem = New XElement("Error")
      errelem.Add(errmsg)
      retval = String.Format(response.ToString, "Error", errelem.ToString)
    ElseIf Not String.IsNullOrEmpty(docData) Then
      Dim dataElem = New XElement("Data")
      dataElem.Add(docData)
      retval = String.Format(response.ToString, "OK", dataElem.ToString)
    End If

    Log.ExtendedInfo(String.Format("Response: " + retval))

    Return retval
  End Function

  Private Function MuseLogout(cdiPartner As CommunicationDataItem, cc As CookieContainer, token As String, ByRef err As String) As Boolean
    ' POSTs an empty body with the token header to the partner's logout URL. Only HTTP 200 returns
    ' True, after the body has been read and discarded; any other outcome sets err and returns the
    ' default False.
    Dim req As Net.HttpWebRequest = HttpTools.CreateWebRequest(cdiPartner.urlfilelogout, cc)
    req.Headers.Add(GetTokenNameForHeader, token)
    req.Method = "POST"
    req.Timeout = 1000 * Timeout
    req.Accept = "*/*"
    req.ContentLength = 0

    Try
      Dim resp = CType(req.GetResponse(), HttpWebResponse)

      If resp.StatusCode = HttpStatusCode.OK Then
        Using sr As New IO.StreamReader(resp.GetResponseStream())
          sr.ReadToEnd()
        End Using
        resp.Close()
        Return True
      Else
        err = MethodBase.GetCurrentMethod.ToString &
          vbCrLf & "StatusCode:" & resp.StatusCode.ToString
      End If

    Catch ex As Exception
      err = MethodBase.GetCurrentMethod.ToString &
                vbCrLf & "Exception:" & ex.Message
    End Try

  End Function

  Private Function MuseGetDocument(docid As String, cdiPartner As CommunicationDataItem, cc As CookieContainer,
                         token As String, ByRef retVal As String, ByRef err As String) As Boolean
    ' The document ID is appended directly to the partner's document URL. On HTTP 200 the raw body
    ' is returned through retVal as Base64 and the function returns True; otherwise err is set.
    Dim req As Net.HttpWebRequest = HttpTools.CreateWebRequest(cdiPartner.urlfiledoc + docid, cc)
    req.Method = "GET" ' auf BASE64 geändert

    req.Headers.Add(GetTokenNameForHeader, token)
    req.Timeout = 1000 * Timeout
    req.Accept = "*/*"

    ' 2015 auf "Data" umgestellt, kein "Base64-encode-file" nötig
    Try
      Dim resp = CType(req.GetResponse(), HttpWebResponse)
      If (resp.StatusCode = HttpStatusCode.OK) Then
        Dim respStream = resp.GetResponseStream
        Dim memstream = New IO.MemoryStream
        ' Copies the body in chunks of up to 4096 bytes until Read returns 0, then encodes it in
        ' one piece. For example, a 10000-byte document becomes 13336 Base64 characters.
        Dim b(4096 - 1) As Byte
        Dim n As Integer
        Do
          n = respStream.Read(b, 0, b.Length)
          If (n > 0) Then
            memstream.Write(b, 0, n)
          End If
        Loop While (n > 0)
        resp.Close()
        respStream.Close()
        retVal = System.Convert.ToBase64String(memstream.ToArray())
        Return True
      Else
        err = MethodBase.GetCurrentMethod.ToString &
          vbCrLf & "Statuscode: " & resp.StatusCode.ToString()
      End If
    Catch ex As Exception
      err = MethodBase.GetCurrentMethod.ToString &
        vbCrLf & "Exception: " & ex.Message
    End Try

  End Function

  Private Function MuseLogin(cdiPartner As CommunicationDataItem, token As String, cc As CookieContainer, ByRef err As String) As Boolean
    Dim req As Net.HttpWebRequest = HttpTools.CreateWebRequest(cdiPartner.urlfileLogin, cc)

    Dim SB As Text.StringBuilder = New Text.StringBuilder
    ' The JSON body {"loginString": "=user=<user>,password=<password>"} is built by plain string
    ' concatenation from the partner's file credentials.
    Dim sContent As String = SB.Append("{""loginString"": ""=user=").Append(cdiPartner.userForFile).Append(",password=").Append(cdiPartner.pwdForFile).Append("""}").ToString

    req.Headers.Add(GetTokenNameForHeader, token)
    req.Method = "POST"
    req.ContentType = "application/json"
    req.Timeout = 1000 * Timeout

    ' Writing the body happens outside the Try, so a failure to open the request stream propagates
    ' to the handler in GetMuseDocument instead of setting err.
    Using writer As New IO.StreamWriter(req.GetRequestStream)
      writer.Write(sContent)
    End Using

    Try
      Dim resp = CType(req.GetResponse(), HttpWebResponse)

      If resp.StatusCode = HttpStatusCode.OK Then
        Using sr As New IO.StreamReader(resp.GetResponseStream())
          sr.ReadToEnd()
        End Using
        resp.Close()
        Return True
      Else
        err = MethodBase.GetCurrentMethod.ToString &
          vbCrLf & "Statuscode: " & resp.StatusCode.ToString()
      End If

    Catch ex As Exception
      err = MethodBase.GetCurrentMethod.ToString &
        vbCrLf & "Exception: " & ex.Message
    End Try
  End Function

  Private Function MusePing(cdiPartner As CommunicationDataItem, ByRef cc As CookieContainer,
                            ByRef err As String) As String

    ' GETs the ping URL. On HTTP 200 it returns the XSRF-TOKEN value taken from the Set-Cookie
    ' header; otherwise, or on any exception, it sets err and returns Nothing.
    Dim req As System.Net.HttpWebRequest = HttpTools.CreateWebRequest(cdiPartner.urlfilePing, cc)
    req.Method = "GET"
    req.Timeout = 1000 * Timeout

    Try
      Using resp = CType(req.GetResponse(), HttpWebResponse)
      If Not resp.StatusCode = HttpStatusCode.OK Then
        err = MethodBase.GetCurrentMethod().ToString() &
          vbCrLf & "Statuscode: " & resp.StatusCode.ToString()
      Else
        Dim sHeader As String = resp.Headers.Get("Set-Cookie")
        resp.Close()

        ' Kein Sauberes Jason-"Protokoll" fehlen Anführungszeichen!" 
        Dim recs As Dictionary(Of String, String) = New Dictionary(Of String, String)
        ' Splits on ";" and then on "=", keeping only pairs with exactly two parts; the first
        ' occurrence of a key wins. "XSRF-TOKEN=abc; Path=/;" gives the keys "XSRF-TOKEN" and "
        ' Path" (leading space kept), while a bare flag such as "HttpOnly" or a value that
        ' contains "=" is dropped. A missing header or missing token throws, and the catch turns
        ' that into err.
        For Each item As String In sHeader.TrimEnd(";"c).Split(";"c)
          Dim splitItem() As String = item.Split("="c)
          If Not splitItem.Length() <> 2 Then
            If Not recs.ContainsKey(splitItem(0)) Then
              recs.Add(splitItem(0), splitItem(1))
            End If
          End If
        Next

        Return recs("XSRF-TOKEN")
      End If
      End Using
    Catch webEx As WebException
      err = MethodBase.GetCurrentMethod().ToString() &
        vbCrLf & "WebException:" & webEx.Message
    Catch ex As Exception
      err = MethodBase.GetCurrentMethod().ToString() &
        vbCrLf & "Exception:" & ex.Message
    End Try
  End Function

  ''' <summary>
  ''' Seconds. Each HTTP helper multiplies it by 1000 for HttpWebRequest.Timeout, so the default 5
  ''' becomes 5000 ms.
  ''' </summary>
  Dim m_timeout As Object = 5
  Public Property Timeout As Integer
    Get
      Return m_timeout
    End Get
    Set(value As Integer)
      m_timeout = value
    End Set
  End Property

  Public Function GetTokenNameForHeader() As String
    Return "X-XSRF-TOKEN"
  End Function

  Public Function GetTokenForHeader(ByVal token As String) As String
    ' Builds a name=value pair; for the token abc the result is "X-XSRF-TOKEN=abc".
    Return GetTokenNameForHeader() & "=" & token
  End Function


  Private Function GetOffenePositionen(ByVal xmldoc As XmlDocument) As String
    ' Forwards the document to the addressed partner through GetPartnerResponse and returns that
    ' answer unchanged.
    Dim retval As String = GetPartnerResponse(xmldoc)
    Return retval
  End Function
  Private Function GetXSDFileName(ByVal sRequestType As String, ByVal cdi As CommunicationDataItem) As String
    ' Defaults to "<request type>.xsd". The generic external article types, when sent by partners
    ' of the four listed types, use a per-type schema instead: Artikel_external from an Eul
    ' partner gives "Artikel_Eul.xsd", and "Sortiment" in the request name selects the
    ' ArtikelSortiment_ prefix.
    Dim sXsdName As String = sRequestType & ".xsd"
    If ((sRequestType = "ArtikelSortiment_external" Or sRequestType = "Artikel_external") _
        AndAlso (Not IsNothing(cdi) _
        AndAlso (cdi.type = CommunicationDataType.Torvorix _
            Or cdi.type = CommunicationDataType.Eul _
            Or cdi.type = CommunicationDataType.Mediconnect _
            Or cdi.type = CommunicationDataType.Idpharma))) Then

      If sRequestType.Contains("Sortiment") Then
        sXsdName = "ArtikelSortiment_"
      Else
        sXsdName = "Artikel_"
      End If
      sXsdName = sXsdName & cdi.type.ToString & ".xsd"
    End If
    Return sXsdName
  End Function

  Private Function GetPatient(ByVal xmldoc As XmlDocument) As String
    Dim retval As String = Nothing
    Dim Hausnummer As String = ""


    Dim nodeList As XmlNodeList
    nodeList = xmldoc.SelectNodes("/Request/ID")


    Dim strName As String
    Dim FallNummer As String
    Dim Patientenname As String
    Dim Geburtsdatum As String
    Dim Entlassungsdatum As String
    Dim FallAktiv As String
    Dim sError As String
    Dim lstAbrechnungsart = New List(Of Integer)

    ' Collects search criteria from the Request/ID key/value pairs. Abrechnungstyp may appear
    ' several times, and each occurrence adds one billing type; the Int16 conversion throws on
    ' non-numeric text.
    For Each Node As XmlNode In nodeList
      'get the node details
      strName = Node("Key").FirstChild.Value

      Select Case strName
        Case "HausNummer"
          Hausnummer = Node("Value").FirstChild.Value
        Case "Fallnummer"
          FallNummer = Node("Value").FirstChild.Value
        Case "Patientenname"
          Patientenname = Node("Value").FirstChild.Value
        Case "Geburtsdatum"
          Geburtsdatum = Node("Value").FirstChild.Value
        Case "FallAktiv"
          FallAktiv = Node("Value").FirstChild.Value
        Case "Entlassungsdatum"
          Entlassungsdatum = Node("Value").FirstChild.Value
        Case "Abrechnungstyp"
          lstAbrechnungsart.Add(System.Convert.ToInt16(Node("Value").FirstChild.Value))
      End Select

    Next

    ' Requires a numeric house number plus a case number or a name; otherwise the error text is
    ' set and no query runs.
    If IsNumeric(Hausnummer) And (Not String.IsNullOrEmpty(FallNummer) Or Not String.IsNullOrEmpty(Patientenname)) Then
      Dim nachname As String = ""
      Dim vorname As String = ""

      ' The first comma splits the name into surname and first name, both trimmed: "Name, Given"
      ' gives surname "Name" and first name "Given". Without a comma the whole text is the
      ' surname.
      Dim pos As Integer = InStr(Patientenname, ",")

      If Not String.IsNullOrEmpty(Patientenname) Then
        nachname = Patientenname
      End If

      If pos > 0 Then
        nachname = Trim(Left(Patientenname, pos - 1))
        vorname = Trim(Mid(Patientenname, pos + 1))
      End If

      retval = BRIRIRA.GetPatientenfaelle(Hausnummer,
                                FallNummer,
                                nachname,
                                vorname,
                                Geburtsdatum,
                                FallAktiv,
                                Entlassungsdatum,
                                lstAbrechnungsart.ToArray)

    Else
      sError = "Hausnummer ist nicht nummerisch bzw. wurden weder Fallnummer noch Name übergeben."
    End If
    ' A database miss, or the failed check above, becomes an error response; after a database miss
    ' sError is still Nothing.
    If retval = Nothing Then
      retval = XmlHelper.GetFehlerResponse(sError)
    End If

    Return retval
  End Function

  Private Function PutWarenAbgangslieferschein(ByVal xmldoc As String) As String
    Return BRIRIRA.IDWarenabgang(xmldoc)
  End Function

  Private Function WriteToMessageQueue(ByVal sRequestType As String, ByVal xmldoc As XmlDocument) As String
    Dim retval As String = Nothing
    Dim sMsg As String = xmldoc.InnerXml
    Dim nRc As Integer
    ' Stores the serialized document in the database queue under the given type; only return code
    ' 1 counts as success, and any other code gives an error response.
    nRc = BRIRIRA.WriteToMessageQueue(sRequestType, sMsg)
    If nRc = 1 Then
      retval = XmlHelper.GetAllOkResponse()
    Else
      retval = XmlHelper.GetFehlerResponse(TM.Text("BRIRIRA.WriteToMessageQueue failed"))
    End If
    Return retval
  End Function

  Public Sub CleanAMQueueArchive()
    Try
      ' Runs only with status columns and a positive keep-day count. With 30 days configured,
      ' DeleteARCRows receives a cutoff of now minus 30 days. Errors are logged, not raised.
      If SupportsMqStatusFields Then

        Dim dayCount As Integer = Settings.[Integer]("BRIRIRA-Service", "Zentenor3MessageArchive-KeepDayCount", 0)
        If dayCount > 0 Then
          Dim dt As DateTime = Now.AddDays(-dayCount)
          BRIRIRA.DeleteARCRows(dt)
        End If

      End If
    Catch ex As Exception
      Log.Error(ex, LogHelpers.CurrentMethodInfo)
    End Try
  End Sub

  ''' <summary>
  ''' es werden alle Einträge die Ihrer Verarbeitung nicht abgeschlossen haben
  '''  wieder auf Status=0 gesetzt, mit dem Status auto restarted
  ''' </summary>
  ''' <remarks></remarks>
  Sub ResetInterruptedMessages()
    Try
      Dim nAmqid As Integer
      Dim sMsg As String = Nothing
      Dim AMTS As Date
      Dim AMTE As Date
      Dim sLogid As String = ""
      Dim sUsr As String = ""
      Dim nStp As String = ""
      Dim nStt As Long
      Dim sStd As String = ""
      Dim dtsu As Date
      Dim nPcn As Long

      ' Walks the whole queue and resets each row in status 1 to status 0, processing count 0 and
      ' the description "auto restarted", so pass 0 of CheckMessageQueueA10 picks it up again as a
      ' new row.
      If Me.BRIRIRA.LoadAmq() <> -1 Then
        While BRIRIRA.GetAmqRow(nAmqid, sMsg, AMTS, sLogid, AMTE, sUsr, nStp, nStt, sStd, dtsu, nPcn)
          If (nStt = 1) Then
            BRIRIRA.UpdateStatus(nAmqid, 0, "auto restarted")
            BRIRIRA.UpdateProcCount(nAmqid, 0)
          End If
        End While
      End If
    Catch ex As Exception
      Log.Error(ex, LogHelpers.CurrentMethodInfo)
    End Try
  End Sub

  Private Function GetAuftragsstatus(ByRef xml As XmlDocument, ByVal type As CommunicationDataType) As String
    Dim srv As String = Nothing
    Dim Lieferstelle As String = Nothing
    Dim Lieferadresse As String = Nothing
    Dim AnfNummer As Long = Nothing
    Dim AnfDatum As String = Nothing
    Dim AnfPosition As Long = Nothing
    Dim FaktorAeGe As Integer = Nothing
    Dim AnfId As Long = Nothing


    Dim nodeList As XmlNodeList
    nodeList = xml.SelectNodes("/Request/ID")

    ' Entries without a Value element and unknown keys are skipped. Numeric keys are converted
    ' implicitly and throw on non-numeric text; MessageReceived catches that.
    For Each Node As XmlNode In nodeList
      Dim strValue As String
      'get the node details
      If Not Node("Value") Is Nothing Then
        strValue = XmlHelper.GetValue(Node("Value"))
        Select Case Node("Key").FirstChild.Value
          Case "Lieferstelle"
            Lieferstelle = strValue
          Case "Lieferadresse"
            Lieferadresse = strValue
          Case "Anfordernummer"
            AnfNummer = strValue
          Case "Anforderposition"
            AnfPosition = strValue
          Case "FaktorAeGe"
            FaktorAeGe = strValue
          Case "IntArtNr"
          Case "AnfDatum"
            AnfDatum = strValue
          Case "AnforderID"
            AnfId = strValue
          Case Else
            ' Wir ignorieren unbekannte Values...
        End Select
      End If
    Next

    ' Lieferadresse, Lieferstelle and a non-zero Anfordernummer are required; comparing a Long
    ' with Nothing tests for 0.
    If Lieferadresse Is Nothing OrElse Lieferstelle Is Nothing OrElse AnfNummer = Nothing Then
      srv = XmlHelper.GetNotAllParamsFilledResponse
    Else

      'Neuen Workflow für Zentenor-Anforderung für Orbis liefert Response sofort und nicht erst nach Behandlung
      Dim sWhere As String = String.Format("msg like '%<Type>Anforderung</Type>%' AND msg like '%<Key>AnforderID</Key><Value>{0}</Value>%'", AnfId.ToString)
      ' Before the database is asked, the queue is searched for a message of type Anforderung with
      ' this AnforderID; if one is found, the answer is a fixed "eingereiht" status. The second
      ' search replaces every "Anforderung" in the clause, so the type becomes
      ' AnforderungEmpfangen while the key AnforderID is left unchanged.
      Dim found As Boolean
      If BRIRIRA.LoadAmqWhere(sWhere) > 0 Then
        found = True
      Else
        sWhere = Replace(sWhere, "Anforderung", "AnforderungEmpfangen")
        found = (BRIRIRA.LoadAmqWhere(sWhere) > 0)
      End If

      If (found) Then
        Dim response = New XDocument(New XDeclaration("1.0", "utf-16", Nothing))
        With response
          .Add(
            <Response>
                <Return>1</Return>
                <Data>
                  <Auftragsstatus>
                    <Position AuftragsStatus="eingereiht">
                    </Position>
                  </Auftragsstatus>
                </Data>
              </Response>)
        End With
        srv = response.ToString

      Else

        ' With an AnfDatum the extended lookup, which also takes the date, is used; without one,
        ' the plain lookup.
        If (AnfDatum <> "") Then
          srv = BRIRIRA.GetAuftragsStatusEx(Lieferstelle, Lieferadresse, AnfNummer, AnfDatum, AnfPosition, FaktorAeGe, type)
        Else
          srv = BRIRIRA.GetAuftragsStatus(Lieferstelle, Lieferadresse, AnfNummer, AnfPosition, FaktorAeGe, type)
        End If

        'Anforderung nur zurückmeldne wenn vorhanden 
        If (AnfId = 0) AndAlso srv IsNot Nothing Then
          ' When no AnforderID was given, a status text of existiertnicht is reported as
          ' nichtgefunden instead.
          srv = srv.Replace("existiertnicht", "nichtgefunden")
        End If

      End If
    End If

    ' A Nothing or empty answer becomes an error response carrying the wrapper's last error, which
    ' is also logged.
    If srv = Nothing Then
      Dim sA3Error As String = BRIRIRA.GetLastError()
      Log.Error(sA3Error, LogHelpers.CurrentMethodInfo)
      srv = XmlHelper.GetFehlerResponse(sA3Error)
    End If

    Return srv
  End Function

  Private Function GetArtikel(ByRef xml As XmlDocument, ByRef partner As CommunicationDataItem) As String
    Dim srv As String = Nothing

    Dim Lieferstelle As String = Nothing
    Dim ArtId As Long = Nothing

    Dim nodeList As XmlNodeList
    nodeList = xml.SelectNodes("/Request/ID")

    For Each Node As XmlNode In nodeList
      'get the node details
      Dim strName As String = Node("Key").FirstChild.Value
      Select Case strName
        Case "Lieferstelle"
          Lieferstelle = Node("Value").FirstChild.Value
        Case "Artikel"
          ArtId = Node("Value").FirstChild.Value
        Case Else
          ' Wir ignorieren unbekannte Values...
      End Select
    Next

    ' Needs a Lieferstelle and a positive article ID; the partner is passed on to the lookup. A
    ' Nothing result is only logged and returned unchanged.
    If Not String.IsNullOrEmpty(Lieferstelle) And ArtId > 0 Then
      srv = BRIRIRA.GetArtikel(Lieferstelle, ArtId, partner)
    Else
      srv = XmlHelper.GetNotAllParamsFilledResponse
    End If

    If srv = Nothing Then
      Log.Error(BRIRIRA.GetLastError, LogHelpers.CurrentMethodInfo)
    End If

    Return srv
  End Function

  Private Function GetBestand(ByRef xml As XmlDocument) As String
    Dim srv As String = Nothing

    Dim Lieferstelle As String = Nothing
    Dim ArtID As Long = Nothing
    Dim FaktorAeGe As String = Nothing

    Dim nodeList As XmlNodeList
    nodeList = xml.SelectNodes("/Request/ID")

    For Each Node As XmlNode In nodeList
      'get the node details
      Select Case Node("Key").FirstChild.Value
        Case "Lieferstelle"
          Lieferstelle = Node("Value").FirstChild.Value
        Case "Artikel"
          ArtID = Node("Value").FirstChild.Value
        Case "FaktorAeGe"
          FaktorAeGe = Node("Value").FirstChild.Value
      End Select
    Next

    ' Same checks as GetArtikel; FaktorAeGe is optional and is passed on as text.
    If Not String.IsNullOrEmpty(Lieferstelle) And ArtID > 0 Then
      srv = BRIRIRA.GetBestand(Lieferstelle, ArtID, FaktorAeGe)
    Else
      srv = XmlHelper.GetNotAllParamsFilledResponse
    End If

    If srv = Nothing Then
      Log.Error(BRIRIRA.GetLastError, LogHelpers.CurrentMethodInfo)
    End If

    Return srv
  End Function

  Private Function GetBudgetdaten(ByVal xml As XmlDocument) As String

    Dim lResult As String

    ' Paketnummer comes from the ID map. A non-numeric value gets an error naming it, and an empty
    ' database result becomes a not-found error naming the package number.
    Dim sPaketNr As String = XmlHelper.GetIdMap(xml)("Paketnummer")

    'Pruefen ob Paketnummer Gültig 
    If IsNumeric(sPaketNr) Then
      Dim nPaketNum As Long = CLng(sPaketNr)

      lResult = BRIRIRA.GetBudgetdaten(nPaketNum)
      ' nach Zentenor3DB.cls, es wird immer entweder <Response>...</Response> oder Leerstring "" zurückgegeben
      If lResult = "" Then
        lResult = XmlHelper.GetFehlerResponse(String.Format("Budgetdaten nicht gefunden:{0}", nPaketNum))
      End If
    Else
      lResult = XmlHelper.GetFehlerResponse(String.Format("Budgetdaten: Paketnummer ungültig: '{0}' ", sPaketNr))
    End If

    Return lResult
  End Function

  Private Function GetKostenstellenInventur(ByRef xml As XmlDocument) As String
    Dim srv As String = Nothing

    Dim Lieferstelle As String = Nothing
    Dim Paketnummer As String = Nothing

    Dim nodeList As XmlNodeList
    nodeList = xml.SelectNodes("/Request/ID")

    For Each Node As XmlNode In nodeList
      'get the node details
      Select Case Node("Key").FirstChild.Value
        Case "Lieferstelle"
          Lieferstelle = Node("Value").FirstChild.Value
        Case "Paketnummer"
          Paketnummer = CLng(Node("Value").FirstChild.Value)
      End Select
    Next

    ' Needs a Lieferstelle and a positive package number; a non-numeric Paketnummer makes CLng
    ' throw.
    If Not String.IsNullOrEmpty(Lieferstelle) And Paketnummer > 0 Then
      srv = BRIRIRA.GetKostenstellenInventur(Lieferstelle, Paketnummer)
    Else
      srv = XmlHelper.GetNotAllParamsFilledResponse
    End If

    If srv = Nothing Then
      Log.Error(BRIRIRA.GetLastError, LogHelpers.CurrentMethodInfo)
    End If

    Return srv
  End Function
  Private Function GetVerpackungsform(ByRef xml As XmlDocument) As String
    Dim srv As String = Nothing
    Dim Lieferstelle As String = Nothing
    Dim Verpackungsform As String = Nothing
    Dim nodeList As XmlNodeList
    nodeList = xml.SelectNodes("/Request/ID")
    For Each Node As XmlNode In nodeList
      'get the node details
      Select Case Node("Key").FirstChild.Value
        Case "Lieferstelle"
          Lieferstelle = Node("Value").FirstChild.Value
        Case "Verpackungsform"
          Verpackungsform = Node("Value").FirstChild.Value
      End Select
    Next
    ' Only the Verpackungsform value is passed to the lookup; a Nothing result is logged and
    ' returned unchanged.
    If Not String.IsNullOrEmpty(Verpackungsform) Then
      srv = BRIRIRA.GetVerpackungsform(Verpackungsform)
    Else
      srv = XmlHelper.GetNotAllParamsFilledResponse
    End If
    If srv = Nothing Then
      Log.Error(BRIRIRA.GetLastError, LogHelpers.CurrentMethodInfo)
    End If
    Return srv
  End Function

  Private Function GetLieferant(ByRef xml As XmlDocument) As String
    Dim srv As String = Nothing
    Dim Lieferstelle As String = Nothing
    Dim Lieferant As String = Nothing
    Dim nodeList As XmlNodeList
    nodeList = xml.SelectNodes("/Request/ID")
    For Each Node As XmlNode In nodeList
      'get the node details
      Select Case Node("Key").FirstChild.Value
        Case "Lieferstelle"
          Lieferstelle = Node("Value").FirstChild.Value
        Case "Lieferant"
          Lieferant = Node("Value").FirstChild.Value
      End Select
    Next
    ' An empty or Nothing lookup result becomes a not-found error naming the supplier.
    If Not String.IsNullOrEmpty(Lieferant) Then
      srv = BRIRIRA.GetLieferant(Lieferant)
      If String.IsNullOrEmpty(srv) Then
        srv = XmlHelper.GetFehlerResponse(String.Format("Lieferant '{0}' nicht gefunden.", Lieferant))
      End If
    Else
      srv = XmlHelper.GetNotAllParamsFilledResponse
    End If
    If srv = Nothing Then
      Log.Error(BRIRIRA.GetLastError, LogHelpers.CurrentMethodInfo)
    End If
    Return srv
  End Function


  Private Function GetDarreichungsform(ByRef xml As XmlDocument) As String
    Dim srv As String = Nothing
    Dim Lieferstelle As String = Nothing
    Dim Darreichungsform As String = Nothing
    Dim nodeList As XmlNodeList
    nodeList = xml.SelectNodes("/Request/ID")
    For Each Node As XmlNode In nodeList
      'get the node details
      Select Case Node("Key").FirstChild.Value
        Case "Lieferstelle"
          Lieferstelle = Node("Value").FirstChild.Value
        Case "Darreichungsform"
          Darreichungsform = Node("Value").FirstChild.Value
      End Select
    Next
    If Not String.IsNullOrEmpty(Darreichungsform) Then
      srv = BRIRIRA.GetDarreichungsform(Darreichungsform)
    Else
      srv = XmlHelper.GetNotAllParamsFilledResponse
    End If
    ' In VB, comparing a string with = Nothing is also true for an empty string, so an empty
    ' database answer counts as not found as well.
    If srv = Nothing Then
      srv = XmlHelper.GetFehlerResponse(String.Format("Darreichungsform '{0}' nicht gefunden.", Darreichungsform))
    End If
    Return srv
  End Function

  Private Function GetVerrechnungspreise(ByRef xml As XmlDocument, ByVal type As CommunicationDataType) As String
    ' Passes the whole request and the partner type straight to the wrapper; no parameters are
    ' checked here.
    Return BRIRIRA.GetVerrechnunspreise(xml.InnerXml, type)
  End Function

  Private Function GetChargendaten(ByRef xml As XmlDocument) As String
    Dim kPartner As String = XmlHelper.GetIDValue(xml, "Kommunikationspartner")
    ' Passes the partner ID and the raw request text to the wrapper.
    Return BRIRIRA.GetChargendaten(kPartner, xml.InnerXml)
  End Function

  Private Function GetKostenart(ByRef xml As XmlDocument) As String
    Dim srv As String = Nothing

    Dim kostenart As String = Nothing

    Dim nodeList As XmlNodeList
    nodeList = xml.SelectNodes("/Request/ID")

    For Each Node As XmlNode In nodeList
      'get the node details
      Select Case Node("Key").FirstChild.Value
        Case "Kostenart"
          kostenart = Node("Value").FirstChild.Value
      End Select
    Next

    ' The Kostenart value must be present and numeric; failing either check gives the
    ' not-all-parameters response.
    If Not String.IsNullOrEmpty(kostenart) Then
      If IsNumeric(kostenart) Then
        srv = BRIRIRA.GetKostenart(kostenart)
      Else
        srv = XmlHelper.GetNotAllParamsFilledResponse
      End If
    Else
      srv = XmlHelper.GetNotAllParamsFilledResponse
    End If

    If srv = Nothing Then
      Log.Error(BRIRIRA.GetLastError, LogHelpers.CurrentMethodInfo)
    End If

    Return srv
  End Function

  Private Function GetWarengruppe(ByRef xml As XmlDocument, ByVal type As CommunicationDataType) As String
    Dim srv As String = Nothing

    Dim Warengruppe As String = Nothing
    Dim WarengruppenTyp As Integer = -1

    Dim nodeList As XmlNodeList
    nodeList = xml.SelectNodes("/Request/ID")

    For Each Node As XmlNode In nodeList
      'get the node details
      Select Case Node("Key").FirstChild.Value
        Case "Warengruppe"
          Warengruppe = Node("Value").FirstChild.Value
        Case "Warengruppentyp"
          WarengruppenTyp = CLng(Node("Value").FirstChild.Value)
      End Select
    Next
    Dim warengruppenZusatztyp As Boolean = False
    ' Partners other than MuseHannes look up by Warengruppe alone. MuseHannes partners also need a
    ' Warengruppentyp of 0 or more, which selects the two-argument lookup; without one the initial
    ' -1 leads to the not-all-parameters response. A miss gives an error that names the type when
    ' the typed lookup was used.
    If Not String.IsNullOrEmpty(Warengruppe) And type <> CommunicationDataType.MuseHannes Then
      srv = BRIRIRA.GetWarengruppe(Warengruppe)
    ElseIf Not String.IsNullOrEmpty(Warengruppe) And WarengruppenTyp > -1 Then
      srv = BRIRIRA.GetWarengruppe(Warengruppe, WarengruppenTyp)
      warengruppenZusatztyp = True
    Else
      srv = XmlHelper.GetNotAllParamsFilledResponse
    End If

    If srv = Nothing Then
      Dim strErrorMsg As String = String.Format("Warengruppe '{0}' nicht gefunden.", Warengruppe)
      If (warengruppenZusatztyp = True) Then
        strErrorMsg = String.Format("Warengruppe '{0}' für Warengruppentyp '{1}' nicht gefunden.", Warengruppe, WarengruppenTyp)
      End If
      srv = XmlHelper.GetFehlerResponse(strErrorMsg)
    End If
    Return srv
  End Function

  Private Function GetIndikationsgruppe(ByRef xml As XmlDocument) As String
    Dim srv As String = Nothing
    Dim Indikationsgruppe As String = Nothing

    Dim nodeList As XmlNodeList
    nodeList = xml.SelectNodes("/Request/ID")

    For Each Node As XmlNode In nodeList
      'get the node details
      Select Case Node("Key").FirstChild.Value
        Case "Indikationsgruppe"
          Indikationsgruppe = Node("Value").FirstChild.Value
      End Select
    Next
    If Not String.IsNullOrEmpty(Indikationsgruppe) Then
      srv = BRIRIRA.GetIndikationsgruppe(Indikationsgruppe)
    Else
      srv = XmlHelper.GetNotAllParamsFilledResponse
    End If
    ' A miss becomes a not-found error naming the requested group.
    If srv = Nothing Then
      srv = XmlHelper.GetFehlerResponse(String.Format("Indikationsgruppe '{0}' nicht gefunden.", Indikationsgruppe))
    End If
    Return srv
  End Function

  Private Function GetGenerika(ByRef xml As XmlDocument, ByVal partner As CommunicationDataType) As String
    Dim srv As String = Nothing

    Dim Generika As String = Nothing

    Dim nodeList As XmlNodeList
    nodeList = xml.SelectNodes("/Request/ID")

    For Each Node As XmlNode In nodeList
      'get the node details
      Select Case Node("Key").FirstChild.Value
        Case "Generika"
          Generika = Node("Value").FirstChild.Value
      End Select
    Next
    If Not String.IsNullOrEmpty(Generika) Then
      ' The partner type is passed on to the lookup, and a miss becomes a not-found error naming
      ' the requested value.
      srv = BRIRIRA.GetGenerika(Generika, partner)
    Else
      srv = XmlHelper.GetNotAllParamsFilledResponse
    End If
    If srv = Nothing Then
      srv = XmlHelper.GetFehlerResponse(String.Format("Generikum '{0}' nicht gefunden.", Generika))
    End If
    Return srv
  End Function

  Private Function GetLagerbedingung(ByRef xml As XmlDocument) As String
    Dim srv As String = Nothing

    Dim Lagerbedingung As String = Nothing

    Dim nodeList As XmlNodeList
    nodeList = xml.SelectNodes("/Request/ID")

    For Each Node As XmlNode In nodeList
      'get the node details
      Select Case Node("Key").FirstChild.Value
        Case "Lagerbedingung"
          Lagerbedingung = Node("Value").FirstChild.Value
      End Select
    Next

    ' Comparing with an empty string in VB also matches Nothing, so a missing key and an empty
    ' value both give the not-all-parameters response.
    If Lagerbedingung <> "" Then
      srv = BRIRIRA.GetLagerbedingung(Lagerbedingung)
    Else
      srv = XmlHelper.GetNotAllParamsFilledResponse
    End If

    If srv = "" Then
      srv = XmlHelper.GetFehlerResponse(String.Format("Lagerbedingung '{0}' nicht gefunden.", Lagerbedingung))
    End If

    Return srv
  End Function

  Private Function GetWirkstoff(ByRef xml As XmlDocument, ByVal partner As CommunicationDataType) As String
    Dim srv As String = Nothing

    Dim Gen As Long
    Dim Wirkstoff As String = Nothing

    Dim nodeList As XmlNodeList
    nodeList = xml.SelectNodes("/Request/ID")

    For Each Node As XmlNode In nodeList
      'get the node details
      Select Case Node("Key").FirstChild.Value
        Case "Wirkstoff"
          Wirkstoff = Node("Value").FirstChild.Value
        Case "GEN"
          Gen = CInt(Node("Value").FirstChild.Value)
      End Select
    Next

    ' GEN is optional and stays 0 when absent; only Wirkstoff is required.
    If Not String.IsNullOrEmpty(Wirkstoff) Then
      '04.10.2010 Aufruf Dao_Wirkstoff.GetFeldsubstanz um Partnerdaten gekürzt.
      srv = BRIRIRA.GetWirkstoff(Wirkstoff, Gen, partner)
    Else
      srv = XmlHelper.GetNotAllParamsFilledResponse
    End If

    If srv = "" Then
      srv = XmlHelper.GetFehlerResponse(String.Format("Wirkstoff '{0}' nicht gefunden.", Wirkstoff))
    End If

    Return srv
  End Function

  Private Function GetArtikelSortiment(xml As XmlDocument, partner As CommunicationDataItem) As String
    Dim srv As String = Nothing
    Dim Kommunikationspartner As String = Nothing
    Dim Artikelsortiment As String = Nothing
    Dim ArtikelsortimentID As String = Nothing


    ' Lieferstelle and Kommunikationspartner come from XmlHelper, and the sortiment name and its
    ' optional ID from the key/value pairs. Partner, Lieferstelle and sortiment must all be
    ' non-empty.
    Dim Lieferstelle As String = XmlHelper.GetLieferstelle(xml)
    Kommunikationspartner = XmlHelper.GetKommunikationsPartner(xml)

    Dim nodeList As XmlNodeList
    nodeList = xml.SelectNodes("/Request/ID")

    For Each Node As XmlNode In nodeList
      'get the node details
      Select Case Node("Key").FirstChild.Value
        Case "Artikelsortiment"
          Artikelsortiment = Node("Value").FirstChild.Value
        Case "ArtikelsortimentID"
          ArtikelsortimentID = Node("Value").FirstChild.Value
      End Select
    Next
    If Not String.IsNullOrEmpty(Kommunikationspartner) And _
      Not String.IsNullOrEmpty(Lieferstelle) And _
      Not String.IsNullOrEmpty(Artikelsortiment) Then
      srv = BRIRIRA.GetArtikelsortiment(Kommunikationspartner, Lieferstelle, Artikelsortiment, ArtikelsortimentID)
    Else
      srv = XmlHelper.GetNotAllParamsFilledResponse
    End If
    If srv = Nothing Then
      srv = XmlHelper.GetFehlerResponse(String.Format("Sortiment '{0}/{1}/{2}' nicht gefunden.", Kommunikationspartner, Lieferstelle, Artikelsortiment))
    End If

    Return srv
  End Function

  Private Function GetHaus(ByRef xml As XmlDocument) As String
    Dim srv As String = Nothing

    Dim Haus As String = Nothing
    Dim Hausnummer As String = Nothing

    Dim nodeList As XmlNodeList
    nodeList = xml.SelectNodes("/Request/ID")

    For Each Node As XmlNode In nodeList
      'get the node details
      Select Case Node("Key").FirstChild.Value
        Case "Lieferstelle"
          ' The Lieferstelle key is stored as the house number passed to the lookup; only Haus is
          ' required.
          Hausnummer = Node("Value").FirstChild.Value
        Case "Haus"
          Haus = Node("Value").FirstChild.Value
      End Select
    Next

    If Not String.IsNullOrEmpty(Haus) Then
      srv = BRIRIRA.GetHaus(Hausnummer, Haus)
    Else
      srv = XmlHelper.GetNotAllParamsFilledResponse
    End If
    If srv = Nothing Then
      srv = XmlHelper.GetFehlerResponse(String.Format("Haus '{0}/{1}'  nicht gefunden.", Hausnummer, Haus))
    End If


    Return srv
  End Function

  Private Function GetLieferadresse(ByRef xml As XmlDocument) As String
    Dim srv As String = Nothing

    Dim Lieferstelle As String = Nothing
    Dim Lieferadresse As String = Nothing

    Dim nodeList As XmlNodeList
    nodeList = xml.SelectNodes("/Request/ID")

    For Each Node As XmlNode In nodeList
      'get the node details
      Select Case Node("Key").FirstChild.Value
        Case "Lieferstelle"
          Lieferstelle = Node("Value").FirstChild.Value
        Case "Lieferadresse"
          Lieferadresse = Node("Value").FirstChild.Value
      End Select
    Next

    ' Only Lieferadresse is required; Lieferstelle may still be Nothing when it is passed on.
    If Not String.IsNullOrEmpty(Lieferadresse) Then
      srv = BRIRIRA.GetLieferadresse(Lieferstelle, Lieferadresse)
    Else
      srv = XmlHelper.GetNotAllParamsFilledResponse
    End If
    If srv = Nothing Then
      srv = XmlHelper.GetFehlerResponse(String.Format("Lieferadresse '{0}/{1}'  nicht gefunden.", Lieferstelle, Lieferadresse))
    End If


    Return srv
  End Function


  Private Function GetLiefermeldung(ByRef xml As XmlDocument) As String
    Dim srv As String = Nothing

    Dim Lieferstelle As String = Nothing
    Dim PaketNr As Integer

    Dim nodeList As XmlNodeList
    nodeList = xml.SelectNodes("/Request/ID")

    For Each Node As XmlNode In nodeList
      'get the node details
      Select Case Node("Key").FirstChild.Value
        Case "Lieferstelle"
          Lieferstelle = Node("Value").FirstChild.Value
        Case "Paketnummer"
          PaketNr = XmlHelper.GetValueInt(Node("Value"))
      End Select
    Next

    ' Needs a positive package number, read with GetValueInt, and a Lieferstelle. A miss is logged
    ' and answered with the generic error response.
    If PaketNr > 0 And Not String.IsNullOrEmpty(Lieferstelle) Then
      srv = BRIRIRA.GetLiefermeldung(Lieferstelle, PaketNr)
    Else
      srv = XmlHelper.GetNotAllParamsFilledResponse
    End If

    If srv = Nothing Then
      Log.Error(BRIRIRA.GetLastError, LogHelpers.CurrentMethodInfo)
      srv = XmlHelper.GetFehlerResponse
    End If

    Return srv
  End Function

  Private Function GetSchrankdaten(ByRef xml As XmlDocument) As String
    Dim srv As String = Nothing

    Dim Lieferstelle As String = ""
    Dim Barcode As String = ""

    Dim nodeList As XmlNodeList
    nodeList = xml.SelectNodes("/Request/ID")

    For Each Node As XmlNode In nodeList
      'get the node details
      Select Case Node("Key").FirstChild.Value
        Case "Lieferstelle"
          Lieferstelle = Node("Value").FirstChild.Value
        Case "SchrankBarcode"
          Barcode = Node("Value").FirstChild.Value
      End Select
    Next

    Dim kPartner = XmlHelper.GetIDValue(xml, "Kommunikationspartner")
    ' Both keys start as empty strings, so a missing one fails this check. The partner ID comes
    ' from the document.
    If Not Barcode = "" AndAlso Not Lieferstelle = "" Then
      srv = BRIRIRA.GetSchrankdaten(kPartner, Lieferstelle, Barcode)
    Else
      srv = XmlHelper.GetNotAllParamsFilledResponse
    End If

    If srv = Nothing Then
      Log.DebugFormat("Fehler beim Aufruf von BRIRIRA.GetSchrankdaten")
      Log.Error(BRIRIRA.GetLastError, LogHelpers.CurrentMethodInfo)
      srv = XmlHelper.GetFehlerResponse()
    End If

    Return srv
  End Function

  Private Function GetAbgangsposition(ByVal xml As XmlDocument) As String
    Dim AusgangsbelegNummer As String = XmlHelper.GetIDValue(xml, "Abgangsbelegnummer")
    ' The position is converted implicitly to Integer, so non-numeric text throws up to
    ' MessageReceived.
    Dim AusgangsbelegPosition As Integer = XmlHelper.GetIDValue(xml, "Abgangsbelegposition")
    Return BRIRIRA.GetAbgangsposition(AusgangsbelegNummer, AusgangsbelegPosition)
  End Function

  ''' <summary>
  ''' Ermittelt über eine Request von Mega den Abgangsbeleg aus existierende. 
  ''' Wichtig ist natürlich dabei, dass die BelegNummer zwar eindeutig ist, aber 
  ''' so lange ein Beleg im Archive, d.h. es existiert ein Reports, nicht in Status <10 steht
  ''' der PDF Report auch nicht neu erstellt werden kann bzw. muss.
  ''' 
  ''' Ist kein Beleg in einer BRIRIRA.FDRreports* Datei vorhanden, wird über eine externe Methode
  ''' ActivX-A3-Library angestossen, den Beleg zu erzeugen. Dies geschied intern nach der Formel
  ''' *Lieferstelle* + _+ *Belegnummer* + _ + *Reportname* + . cfg, und liegt im TEMP-Verzeichniss dieses Service.
  ''' Existiert bereits eine .cfg zu einem Beleg, wir gewartet bis die .pdf datei sichtbar ist, d.h. bereits erzeugt wurde.
  ''' 
  ''' Wird innerhalb einer Minute kein Report in Verzeichniss generiert, so wird anstatt des Base64 verschlüsselten PDF Daten:
  ''' [NONE | CREATING | TIMEOUT | ERROR] zurückgemeldet. Für den Fall , das bis zum Ablauf dieses Timeout[=60sec.]  der Beleg nicht 
  ''' durch eine Archivierung abgebarbeitet wurde, und danach nochmals eine Anforderung der Belegquellen bei A3-RA2 erfolgt, 
  ''' so wird auf eine Supportanfrage empfohlen die Generierung des Belegs zu erzwingen.
  ''' </summary>
  ''' <param name="xml"></param>
  ''' <returns></returns>
  ''' <remarks>Historie
  ''' 20.09.2010 innerhalb des Mellera-Request arbeiten ist Verzögerung um jeden Preis zu vermeiden, deshlab
  '''               Delete into WorkerThread auslagern
  '''               Die Abfrage dauert zwar immer noch lange, aber nur für die Gegenstelle und nicht
  '''               auch noch für den DC 
  ''' 4.3.11    bei Abfrage der Beleg werden auch alte pdf und cfg-Dateien gelöscht
  ''' 
  ''' </remarks>
  Private Function GetDokumentAbgangsbeleg(ByVal xml As XmlDocument) As String
    ' Returns an already generated PDF when possible. Otherwise it starts generation once and
    ' retries after a fixed wait; if the PDF is still unavailable, the answer has status CREATING
    ' and an empty PDF element, so the partner must ask again. Exceptions are logged and give an
    ' empty string.
    Dim guid As Guid = XmlHelper.GetGUID(xml)
    Dim sEncodedResult = ""
    Try
      Dim sLieferstelle As String
      Dim sBelegNr As String

      sLieferstelle = XmlHelper.GetIDValue(xml, "Lieferstelle")
      sBelegNr = XmlHelper.GetIDValue(xml, "Abgangsbelegnummer")
      Dim debug As Boolean = False
      ' Debug is enabled only by the text TRUE in any letter case, and it is passed on to
      ' RunZENTENOR.
      If Not XmlHelper.GetIDValue(xml, "Debug") Is Nothing Then
        debug = (XmlHelper.GetIDValue(xml, "Debug").ToUpper = "TRUE")
      End If
      Dim pdfCreator = New ZentenorPdfCreator(m_zentenor3ExePath, m_zentenor3PdfDir, sLieferstelle, sBelegNr)
      pdfCreator.Zentenor3DbSection = m_zentenor3dbSection
      pdfCreator.ValidityPeriod = m_validPeriodCFG
      ' Template with {0} for the status, {1} for the document number and {2} for the Base64 PDF,
      ' filled by String.Format on its serialized text.
      Dim xResult As XDocument = New XDocument(New XDeclaration("1.0", "UTF-8", Nothing))
      With xResult
        .Add(
            <Response>
                <Data>
                  <DokumentAbgangsbeleg>
                    <Status>{0}</Status>
                    <Abgangsbelegnummer>{1}</Abgangsbelegnummer>
                    <PDFDokument>{2}</PDFDokument>
                  </DokumentAbgangsbeleg>
                </Data>
              </Response>
        )
      End With

      ' 14.09.2001 Zwischenspeicher für BRIRIRA.FDReports um Globale-Fehlermeldungen aus dem Bririra-Add On herauszunehmen,
      ' somit lassen sich die Fehlermeldungen direkt vom Workerthread loggen
      Dim bSucceeded As Boolean = TryToReadExistingPdf(pdfCreator, xResult.ToString(), sBelegNr, sEncodedResult)
      Log.TraceInfo(guid, String.Format("TryToReadExistingPdf: {0}", bSucceeded.ToString))

      If Not bSucceeded Then
        Dim strText As String = Nothing
        ' An existing config file means generation has already been started and not finished, so
        ' no second run is launched; only when there is none is a config written and the generator
        ' started.
        If Not pdfCreator.ExistsConfigFile(strText, True) Then

          If Not strText Is Nothing AndAlso strText <> "" Then
            Log.TraceInfo(guid, strText)
            strText = ""
          End If

          Log.TraceInfo(guid, "Config-File does not exist")
          If pdfCreator.WriteConfigFile() Then
            Log.TraceInfo(guid, "Config-File created, before RunZENTENOR")
            pdfCreator.RunZENTENOR(debug)
            Log.TraceInfo(guid, "after RunZENTENOR; sleep for 5 seconds")
            ' One 5-second wait followed by a single retry; the calling message thread is blocked
            ' for that time.
            Threading.Thread.Sleep(5000)

            bSucceeded = TryToReadExistingPdf(pdfCreator, xResult.ToString(), sBelegNr, sEncodedResult)
            Log.TraceInfo(guid, String.Format("TryToReadExistingPdf after waitingTime: {0}", bSucceeded.ToString))
          End If

        End If

        If Not strText Is Nothing AndAlso strText <> "" Then
          Log.TraceInfo(guid, strText)
        End If
      End If

      If Not bSucceeded Then
        'neu: 19.2.2011 Bei Timeout oder Fehler nicht mehr auf Abgangsbeleg verweisen                                  
        'Konsequenz: Bei Fehler wird Aktualisierung durch Anstossen des Workflows "Abgangsposition" angefordert.                                  
        sEncodedResult = String.Format(xResult.ToString(), "CREATING", sBelegNr, "")
      End If

      ' Cleanup is queued to the thread pool so that deleting files does not delay the response;
      ' it is queued after every call that does not throw.
      System.Threading.ThreadPool.QueueUserWorkItem(Sub() DeleteOldPdfFiles())
    Catch ex As Exception
      Log.Error(ex, LogHelpers.CurrentMethodInfo)
    End Try

    Return sEncodedResult
  End Function

  ''' <summary>
  ''' Liest vorhandene PDF-Report-Datei in Buffer, falls diese vorhanden ist
  ''' </summary>
  ''' <param name="pdfCreator"></param>
  ''' <param name="xResult"></param>
  ''' <param name="sBelegNr"></param>
  ''' <param name="sEncodedResult"></param>
  ''' <returns>Return TRUE, wenn lesen von PDF-Report erfolgreich war</returns>
  ''' <remarks>Historie
  ''' 14.09.2010 Eine bestehende Datei sofort an die Gegenstelle weiterleiten
  '''            Dafür innerhalb von Worker, aber nicht in DC
  ''' </remarks>
  Private Function TryToReadExistingPdf(ByVal pdfCreator As ZentenorPdfCreator, ByVal xResult As String, _
                                        ByVal sBelegNr As String, ByRef sEncodedResult As String) As Boolean

    Dim bReturn As Boolean
    ' Succeeds only when the PDF exists and no config file is left, and then fills the template
    ' with status OK, the document number and the encoded PDF. A remaining config file means
    ' generation is still pending, so the PDF is not sent.
    If pdfCreator.ExistsPdfFile() Then

      ' 18.08.10 Beleg z.B. PVC-Liefermeldung wurde aus Productiv-Cache als leere Seite ausgeliefert!!!!!!!
      ' deshalb sicherstellen, das kein cfg-Datei mehr vorhanden ist.
      Dim message As String = Nothing
      If pdfCreator.ExistsConfigFile(message, False) = False Then
        sEncodedResult = String.Format(xResult.ToString(), "OK", sBelegNr, pdfCreator.EncodePdfFile())
        bReturn = True

      Else
        bReturn = False
      End If

    Else
      bReturn = False

    End If
    Return bReturn
  End Function

  ''' <summary>
  ''' ZENTENOR Verschlankung
  ''' </summary>
  ''' <remarks>Historie
  ''' 13.04.2012
  '''        wenn die Startadresse des Archivs falsch ist, vergrössert sich die Anzahl der PDF-Dateien
  '''        bis eine allgemeine Fehlermeldung entsteht. 
  '''        deshalb in Funktion befreit und zur Verhinderung von Parallelzugriffen auf die PDF-Files geschützt
  ''' </remarks>
  Private Sub DeleteOldPdfFiles()
    ' SyncLock on this instance keeps overlapping thread-pool cleanups from deleting in the same
    ' directory at the same time; config and PDF files get different numeric arguments.
    SyncLock Me

      Tools.DeleteOldFiles(m_zentenor3PdfDir, 1, "*.cfg")
      Tools.DeleteOldFiles(m_zentenor3PdfDir, 3, "*.pdf")

    End SyncLock
  End Sub

  Private Function GetMitarbeiter(ByVal xml As XmlDocument) As String
    Dim kPartner As String = XmlHelper.GetIDValue(xml, "Kommunikationspartner")
    ' Passes the partner ID from the document and the raw request text to the wrapper.
    Return BRIRIRA.GetMitarbeiter(kPartner, xml.InnerXml)
  End Function

  Private Function GetWareneingang(ByVal xml As XmlDocument) As String
    Dim paketnummer As String = XmlHelper.GetIDValue(xml, "Paketnummer")
    Dim kPartner As String = XmlHelper.GetIDValue(xml, "Kommunikationspartner")
    ' Passes partner ID, package number and the full document including its declaration to the
    ' wrapper.
    Return BRIRIRA.GetWareneingang(kPartner, paketnummer, xml.OuterXml)
  End Function

  Private Function ExecuteMUSE(xmlIn As XmlDocument, ByRef xmlOut As String) As Integer
    Dim kPartner As String = XmlHelper.GetIDValue(xmlIn, "Kommunikationspartner")
    ' The answer comes back through xmlOut; the return value is the wrapper's result code.
    Return BRIRIRA.ExecuteMuse(kPartner, xmlIn.InnerXml, xmlOut)
  End Function

  Function GetOrbisArtikelsortiment(ByVal xml As XmlDocument, ByVal partner As CommunicationDataItem) As String
    DcLog.LogData("ArtikelSortiment_ORBIS", xml.InnerXml, "Request")
    ' Request and response are logged under the request type, and the partner's login and
    ' encrypted password are passed to the wrapper; the two functions below follow the same
    ' pattern.
    Dim retval As String = BRIRIRA.GetOrbisArtikelsortiment(xml.InnerXml, partner.userlogin, partner.userpwdcrypt)
    DcLog.LogData("ArtikelSortiment_ORBIS", retval, "Response")
    Return retval
  End Function
  Function GetOrbisArtikel(ByVal xml As XmlDocument, ByVal partner As CommunicationDataItem) As String
    DcLog.LogData("Artikel_ORBIS", xml.InnerXml, "Request")
    Dim retval As String = BRIRIRA.GetOrbisArtikel(xml.InnerXml, partner.userlogin, partner.userpwdcrypt)
    DcLog.LogData("Artikel_ORBIS", retval, "Response")
    Return retval
  End Function
  Function GetOrbisLieferant(ByVal xml As XmlDocument, ByVal partner As CommunicationDataItem) As String
    DcLog.LogData("Lieferant_ORBIS", xml.InnerXml, "Request")
    Dim retval As String = BRIRIRA.GetOrbisLieferant(xml.InnerXml, partner.userlogin, partner.userpwdcrypt)
    DcLog.LogData("Lieferant_ORBIS", retval, "Response")
    Return retval
  End Function
  Public Function GetArtikelExtern(ByVal xml As XmlDocument, ByVal type As CommunicationDataType) As String
    Dim retval As String = ""
    DcLog.LogData("Artikel_external", xml.InnerXml, "Request")
    ' Picks the wrapper call by partner type; any other type returns an empty string, which is
    ' still logged as the response.
    Select Case type
      Case CommunicationDataType.Eul
        retval = BRIRIRA.GetEuLArtikel(xml.InnerXml)
      Case CommunicationDataType.Torvorix
        retval = BRIRIRA.GetTorvorixArtikel(xml.InnerXml)
      Case CommunicationDataType.Idpharma
        retval = BRIRIRA.GetIDArtikel(xml.InnerXml)
      Case CommunicationDataType.Mediconnect
        retval = BRIRIRA.GetMediconnectArtikel(xml.InnerXml)
    End Select
    DcLog.LogData("Artikel_external", retval, "Response")
    Return retval
  End Function
  Public Function GetArtikelSortimentExtern(ByVal xml As XmlDocument, ByVal type As CommunicationDataType) As String
    Dim retval As String = ""
    DcLog.LogData("ArtikelSortiment_external", xml.InnerXml, "Request")
    ' Same selection by partner type as GetArtikelExtern; an unmatched type returns an empty
    ' string.
    Select Case type
      Case CommunicationDataType.Eul
        retval = BRIRIRA.GetEuLArtikelSortiment(xml.InnerXml)
      Case CommunicationDataType.Torvorix
        retval = BRIRIRA.GetTorvorixArtikelSortiment(xml.InnerXml)
      Case CommunicationDataType.Idpharma
        retval = BRIRIRA.GetIDArtikelsortiment(xml.InnerXml)
      Case CommunicationDataType.Mediconnect
        retval = BRIRIRA.GetMediconnectArtikelSortiment(xml.InnerXml)
    End Select
    DcLog.LogData("ArtikelSortiment_external", retval, "Response")
    Return retval
  End Function
  Public Function GetBarcode(ByVal xml As XmlDocument) As String
    DcLog.LogData("Barcode", xml.InnerXml, "Request")
    Dim retval As String = BRIRIRA.GetEuLBarcode(xml.InnerXml)
    DcLog.LogData("Barcode", retval, "Response")
    Return retval
  End Function

  Private Function ExecuteRowa(xmlIn As XmlDocument, ByRef xmlOut As String) As Integer
    Dim kPartner As String = XmlHelper.GetIDValue(xmlIn, "Kommunikationspartner")
    ' Like ExecuteMUSE: the answer comes back through xmlOut, and the return value is the
    ' wrapper's result code.
    Return BRIRIRA.ExecuteRowa(kPartner, xmlIn.InnerXml, xmlOut)
  End Function
  Private Function GetHersteller(ByVal xmldoc As XmlDocument) As String
    Dim retval As String = Nothing
    Dim Hersteller As Integer = -1

    Dim nodeList As XmlNodeList
    nodeList = xmldoc.SelectNodes("/Request/ID")

    For Each Node As XmlNode In nodeList
      'get the node details
      Select Case Node("Key").FirstChild.Value
        Case "Hersteller"
          Hersteller = CLng(Node("Value").FirstChild.Value)
      End Select
    Next

    ' -1 marks a missing Hersteller key; a miss becomes a not-found error naming the ID.
    If Not Hersteller = -1 Then
      retval = BRIRIRA.GetHersteller(Hersteller)
    Else
      retval = XmlHelper.GetNotAllParamsFilledResponse
    End If

    If retval = Nothing Then
      retval = XmlHelper.GetFehlerResponse(String.Format("Hersteller '{0}' nicht gefunden.", Hersteller))
    End If
    Return retval
  End Function



#Region "Partner Message"
  ''' <summary>
  ''' 
  ''' </summary>
  ''' <param name="sXml"></param>
  ''' <returns></returns>
  ''' <remarks>Aufruf aus clsTestMngr.cls</remarks>
  Friend Function GetPartnerResponse(ByVal sXml As String) As String

    ' Parses the text and delegates to the document overload; a parse or forwarding error is
    ' logged and gives an empty string.
    Try
      Dim document As New XmlDocument
      document.LoadXml(sXml)

      Return GetPartnerResponse(document)

    Catch ex As Exception

      JALRERA.Common.Log.Error(ex, LogHelpers.CurrentMethodInfo)

    End Try

    Return ""

  End Function
  Friend Function GetPartnerResponse(ByVal document As XmlDocument) As String

    Dim sPartnerNachricht As String = Nothing
    Dim strAdress As String
    Dim Partnerlogin As String
    Dim Partnerpassword As String = Nothing
    Dim xmlstring As String
    Dim Status As Integer = 0
    Dim bAllowed As Boolean = True
    Dim sKpartner = XmlHelper.GetKommunikationsPartner(document)
    ' Without a Kommunikationspartner in the document, the message goes to each registered partner
    ' of type Muse, MuseHannes or Ws that IsMessageAllowed accepts, and the last answer is
    ' returned. With one, only the matching configured partner receives it.
    If String.IsNullOrEmpty(sKpartner) Then
      For Each cdi As CommunicationDataItem In m_Partner 'liefert alle Partner!

        ' 27.06.2013: Parndler muss auch MUSE beinhalten, sonst ist empfangsbestätgung, die an Muse gehen muss nicht freigeschaltet!

        If (cdi.type = CommunicationDataType.Muse Or cdi.type = CommunicationDataType.MuseHannes Or cdi.type = CommunicationDataType.Ws) Then

          If IsMessageAllowed(cdi.type, document) Then
            strAdress = cdi.GetFullMessageAddress
            If strAdress <> "" Then
              Partnerlogin = cdi.login
              Partnerpassword = cdi.password
              ' Den Benutzer in der Nachricht ändern
              XmlHelper.ChangeUserValue(document, Partnerlogin, Partnerpassword)
              ' The user values in the document are replaced with this partner's login before
              ' serializing, so each partner in the loop receives its own credentials in the same
              ' document object.
              xmlstring = XmlHelper.ToXMLString(document)

              ' A failed liveness check returns the connect-error response at once, even if more
              ' partners remain in the loop.
              If Not HttpTools.IsPartnerAlive(strAdress) Then
                Return XmlHelper.GetConnectErrorResponse
              End If

              sPartnerNachricht = HttpTools.DoHttpRequest(strAdress, xmlstring, 400, Status)

              ' A non-zero Status from the request triggers an alive test on the address and
              ' returns the connect-error response.
              If Status <> 0 Then
                HttpTools.DoAliveTest(strAdress)
                Return XmlHelper.GetConnectErrorResponse
              End If
              If bAllowed Then
                Dim document2 As XmlDocument

                'Antwort der Gegenstelle auswerten(Muss das Format der Aufrufstelle[=Partner] gemäß AUFRUF entsprechen !!)
                'Erfolgsmeldung oder Fehler bei z.B ZENTENOR-Connect, SPM
                document2 = XmlHelper.ToXmlDocument(sPartnerNachricht, bAllowed)

                'Fehlermeldung, z.B. Zentenor-Conniect-Bad-Request, Spm-Bad-Request
                If bAllowed Then
                  ' The partner's answer must parse as XML and carry return value 1; otherwise it
                  ' is replaced by the generic error response.
                  bAllowed = (XmlHelper.GetResponseReturnValue(document2) = 1)
                  If Not bAllowed Then
                    sPartnerNachricht = XmlHelper.GetFehlerResponse
                  End If
                End If
                document2 = Nothing
              End If
            End If
          Else
            ' The text "7" is returned literally when IsMessageAllowed rejects the message for
            ' this partner type.
            sPartnerNachricht = "7"
          End If
        End If
      Next
    Else
      Dim cdi As CommunicationDataItem
      cdi = GetPartnerForKommunikationsPartner(sKpartner)
      If Not IsNothing(cdi) Then
        If IsMessageAllowed(cdi.type, document) Then
          strAdress = GetPartnerAdress(sKpartner)

          ' GetPartnerLogin fills Partnerpassword through its ByRef parameter.
          Partnerlogin = GetPartnerLogin(sKpartner, Partnerpassword)
          XmlHelper.ChangeUserValue(document, Partnerlogin, Partnerpassword)
          xmlstring = XmlHelper.ToXMLString(document)

          If Not strAdress = "" Then
            If Not HttpTools.IsPartnerAlive(strAdress) Then
              Return XmlHelper.GetConnectErrorResponse
            End If

            sPartnerNachricht = HttpTools.DoHttpRequest(strAdress, xmlstring, 400, Status)

            If Status <> 0 Then
              HttpTools.DoAliveTest(strAdress)
              Return XmlHelper.GetConnectErrorResponse
            End If

          Else
            ' A partner without a target address gets an error response that is also logged; no
            ' HTTP call is made.
            Dim errText As String = String.Format("Der Kommunikationspartner '{0}' enthält keine Zieladresse.", sKpartner)
            Log.Warn(errText)
            sPartnerNachricht = XmlHelper.GetFehlerResponse(errText)
          End If
        Else
          sPartnerNachricht = "7"
        End If
      Else
        ' No configured partner supports the given ID, so an error response naming it is returned
        ' and logged.
        Dim errText As String = String.Format("Für den Kommunikationspartner der Nachricht ({0}) kann kein Partner in der Konfiguration ermittelt werden! ", sKpartner)
        Log.Warn(errText)
        sPartnerNachricht = XmlHelper.GetFehlerResponse(errText)
      End If
    End If

    Return sPartnerNachricht

  End Function

  ''' <summary>
  ''' Verschickt eine Nachricht and eine Adresse.
  ''' </summary>
  ''' <param name="partnerAdress">message receiver address.</param>
  ''' <param name="message">the message object to send.</param>
  ''' <param name="sError">Out parameter, to set an error if failed.</param>
  ''' <returns>an odd response message from ???, or and an empty response.</returns>
  ''' <remarks>Used in sending Mellera messages to MUSE besides other classic ways to send a message.</remarks>
  Public Function SendMessage(ByVal partnerAdress As String,
                              ByVal message As String, Optional ByRef sError As String = "NoError") As String

    Dim result As String = Nothing

    Try

      Dim objReq As System.Net.HttpWebRequest = DirectCast(System.Net.WebRequest.Create(partnerAdress), System.Net.HttpWebRequest)
      ' Posts the message as UTF-8 text/xml and returns the response body read as UTF-8. On
      ' failure the result is the generic error response, and sError receives the exception text
      ' unless the caller passed Nothing; WebExceptions are not logged here, other exceptions are.
      objReq.Method = "POST"
      objReq.ContentType = "text/xml"

      Dim bytesToSend As Byte() = Encoding.UTF8.GetBytes(message)
      objReq.ContentLength = bytesToSend.Length
      Using requestStream As Stream = objReq.GetRequestStream()
        requestStream.Write(bytesToSend, 0, bytesToSend.Length)
      End Using

      Dim response As HttpWebResponse = DirectCast(objReq.GetResponse(), HttpWebResponse)
      Using responseStream As Stream = response.GetResponseStream()
        Using sr As New StreamReader(responseStream, Encoding.UTF8)
          result = sr.ReadToEnd()

          ' Close Reader
          sr.Close()
        End Using

        ' Close response stream 
        responseStream.Close()
      End Using

      ' Close response
      response.Close()

      bytesToSend = Nothing

    Catch ex As WebException
      ' Closing the error response releases the connection it holds.
      If ex.Response IsNot Nothing Then ex.Response.Close()
      result = XmlHelper.GetFehlerResponse()
      If Not sError Is Nothing Then sError = ex.Message
    Catch ex As Exception
      Log.Error(ex, LogHelpers.CurrentMethodInfo)
      result = XmlHelper.GetFehlerResponse()
      If Not sError Is Nothing Then sError = ex.Message
    End Try

    Return result
  End Function

  ''' <summary>
  ''' gibt die URL des Kom-Partners zurück.
  ''' </summary>
  ''' <param name="kommunikationspartner"></param>
  ''' <returns></returns>
  ''' <remarks>
  ''' To download URL-details see CommunicationDataItem.getfulladress</remarks>
  Private Function GetPartnerAdress(ByVal kommunikationspartner As String) As String
    Dim retval As String = Nothing
    Dim cdi As CommunicationDataItem = Nothing

    ' Returns Nothing when no partner supports the ID.
    cdi = GetPartnerForKommunikationsPartner(kommunikationspartner)
    If Not cdi Is Nothing Then
      retval = cdi.GetFullMessageAddress()
    End If

    Return retval
  End Function

  Function GetPartnerForKommunikationsPartner(ByVal kommunikationspartner As String) As CommunicationDataItem
    Dim result As CommunicationDataItem = Nothing
    ' Scans all partners and keeps the last one whose IsPartnerSupported accepts the ID, so when
    ' two partners match, the one registered later wins; Nothing if none matches.
    For Each cdi As CommunicationDataItem In m_Partner
      If cdi.IsPartnerSupported(kommunikationspartner) Then
        result = cdi
      End If
    Next
    Return result
  End Function

  Private Function GetPartnerLogin(ByVal kommunikationspartner As String, ByRef password As String) As String
    Dim result As String = Nothing
    Dim cdi As CommunicationDataItem = Nothing

    ' When no partner matches, both the login result and the password output become Nothing.
    cdi = GetPartnerForKommunikationsPartner(kommunikationspartner)
    If Not cdi Is Nothing Then
      result = cdi.login
      password = cdi.password
    Else
      password = Nothing
    End If

    Return result
  End Function



#End Region

  Private Sub LogErrors()
  End Sub

  Private Function GetVersion() As String
    Dim retval As String
    ' Fills the service version into a Version element inside the model response template.
    retval = String.Format(XmlHelper.GetModelResponse("<Version>{0}</Version>"), VersionInfo.ZENTENOR3Service)
    Return retval
  End Function

  Public Function GetActiveMessages() As List(Of MessageRecord) Implements ISQDataChannelAddOn.GetActiveMessages

    Dim list As New List(Of MessageRecord)

    Dim Id As Long = Nothing
    Dim Msg As String = Nothing
    Dim Stime As DateTime
    Dim UTime As DateTime
    Dim LogId As String = ""
    Dim User As String = ""
    Dim Type As String = ""
    Dim Status As Long
    Dim StatusDesc As String = ""
    Dim ProcessCount As Long
    Dim ProcessStart As DateTime

    ' With status columns, each queue row becomes a full record. Without them, only id and message
    ' are read; type, status and count are set to empty or zero, and the date fields keep their
    ' initial DateTime values.
    If SupportsMqStatusFields Then

      BRIRIRA.LoadAmq()
      While BRIRIRA.GetAmqRow(Id, Msg, Stime, LogId, UTime, User, Type, Status, StatusDesc, ProcessStart, ProcessCount).ToString


        list.Add(New MessageRecord With {
                 .Id = Id,
                 .Type = Type,
                 .Status = Status,
                 .StatusDescription = StatusDesc,
                 .Message = Msg,
                 .ProcessingCount = ProcessCount,
                 .ProcessingStart = ProcessStart,
                 .Edate = Stime,
                 .Udate = UTime
          })
      End While
    Else
      BRIRIRA.LoadAmq()
      While BRIRIRA.GetAmqRow(Id, Msg)
        list.Add(New MessageRecord With {
                 .Id = Id,
                 .Type = "",
                 .Status = 0,
                 .StatusDescription = "",
                 .Message = Msg,
                 .ProcessingCount = 0,
                 .ProcessingStart = ProcessStart,
                 .Edate = Stime,
                 .Udate = UTime
          })
      End While
    End If
    Return list
  End Function

  Public Function GetArchiveMessages() As List(Of MessageRecord) Implements ISQDataChannelAddOn.GetArchiveMessages

    Dim list As New List(Of MessageRecord)

    Dim Id As Long = Nothing
    Dim Msg As String = Nothing
    Dim Stime As DateTime
    Dim UTime As DateTime
    Dim LogId As String = ""
    Dim User As String = ""
    Dim Type As String = ""
    Dim Status As Long
    Dim StatusDesc As String = ""
    Dim ProcessCount As Long
    Dim ProcessStart As DateTime

    ' The archive table is read only when status columns exist; otherwise the list is returned
    ' empty.
    If SupportsMqStatusFields Then

      BRIRIRA.LoadArc()
      While BRIRIRA.GetArcRow(Id, Msg, Stime, LogId, UTime, User, Type, Status, StatusDesc, ProcessStart, ProcessCount).ToString


        list.Add(New MessageRecord With {
                  .Id = Id,
                  .Type = Type,
                  .Status = Status,
                  .StatusDescription = StatusDesc,
                  .Message = Msg,
                  .ProcessingCount = ProcessCount,
                  .ProcessingStart = ProcessStart,
                  .Edate = Stime,
                  .Udate = UTime
          })
      End While
    End If
    Return list
  End Function

  Public Sub Reactivate(mr As MessageRecord) Implements ISQDataChannelAddOn.Reactivate
    ' Resets a row for another attempt: status 0, processing count 1 and a description with the
    ' current time, all written into the passed record and then to the database. Database errors
    ' are logged and rethrown; without status columns an ApplicationException is thrown.
    If SupportsMqStatusFields Then
      Try

        mr.Status = 0
        mr.StatusDescription = "Reactivated " & Now.ToLongTimeString
        mr.ProcessingCount = 1

        BRIRIRA.UpdateStatus(mr.Id, mr.Status, mr.StatusDescription)
        BRIRIRA.UpdateProcCount(mr.Id, mr.ProcessingCount)

      Catch ex As Exception
        Log.Error(ex, LogHelpers.CurrentMethodInfo)
        Throw
      End Try
    Else
      Throw New ApplicationException("Funktion wird in dieser ZENTENOR Datenbank nicht unterstützt!")
    End If
  End Sub

  Public Sub Dispose() Implements ISQDataChannelAddOn.Dispose
    Try
      ' Disposes the wrapper and ignores its errors, then unloads the guest domain and clears both
      ' fields so the next BRIRIRA access builds a new domain. A RemotingException only clears the
      ' fields; any other error is logged and leaves them set.
      If (Not m_ZENTENOR3AppDom Is Nothing) Then
        Try
          m_ZENTENOR3AppDom.Dispose()
        Catch ex As Exception
          ' Ignore
        End Try

        System.AppDomain.Unload(m_AppDomain)
        m_AppDomain = Nothing
        m_ZENTENOR3AppDom = Nothing

      End If

    Catch ex As Runtime.Remoting.RemotingException
      m_AppDomain = Nothing
      m_ZENTENOR3AppDom = Nothing
    Catch ex As Exception
      Log.Error(ex, LogHelpers.CurrentMethodInfo)
    End Try

  End Sub

  Public Function DoExtendedMessageHandling(ByVal doc As XmlDocument) As Boolean Implements ISQDataChannelAddOn.DoExtendedMessageHandling

    Try

      ' Passes the document to each extension in order; the first exception stops the remaining
      ' extensions and makes the result False.
      For Each extension In m_extensions
        extension.HandleMessage(doc)
      Next

      Return True

    Catch e As Exception

      Return False
    End Try

  End Function


  ''' <summary>
  ''' Holt die BRIRIRA-Service Version von der ZENTENOR Datenbank ab, nicht vom BRIRIRA-Service.
  ''' 
  ''' </summary>
  ''' <returns>Versionsdetails als String</returns>
  ''' <remarks></remarks>

  Private Function GetA3SrvVersion() As String
    Dim sVersion As String = Nothing
    ' The version is read from the database through the wrapper; an empty result becomes a fixed
    ' explanatory text rather than an error response.
    sVersion = BRIRIRA.GetA3ServiceVersion
    If String.IsNullOrEmpty(sVersion) Then
      sVersion = String.Format("Version ZENTENOR Service kann nicht festgestellt werden.") ' Sprache: Get lokalisierter Text.
    End If
    Return sVersion
  End Function


  Private Function GetWarengruppentyp(ByVal xmldoc As XmlDocument, ByVal type As CommunicationDataType) As String
    Dim retval As String = Nothing
    Dim WarengruppenTyp As Integer = -1

    Dim nodeList As XmlNodeList
    nodeList = xmldoc.SelectNodes("/Request/ID")

    For Each Node As XmlNode In nodeList
      'get the node details
      Select Case Node("Key").FirstChild.Value
        Case "Warengruppentyp"
          WarengruppenTyp = CLng(Node("Value").FirstChild.Value)
      End Select
    Next

    ' -1 marks a missing Warengruppentyp key. If the lookup returns nothing for a Muse partner,
    ' the error says the query is not permitted for that partner type; otherwise it names the type
    ' that was not found.
    If Not WarengruppenTyp = -1 Then
      retval = BRIRIRA.GetWarengruppentyp(WarengruppenTyp, type)
    Else
      retval = XmlHelper.GetNotAllParamsFilledResponse
    End If

    If retval = Nothing Then
      Dim fehlermeldung As String
      If (type = CommunicationDataType.Muse) Then
        fehlermeldung = String.Format("Die Abfrage des Warengruppentyps ist für MUSE nicht erlaubt.", WarengruppenTyp)
      Else
        fehlermeldung = String.Format("Warengruppentyp '{0}' nicht gefunden.", WarengruppenTyp)
      End If
      retval = XmlHelper.GetFehlerResponse(fehlermeldung)
    End If
    Return retval
  End Function

  Private Function GetArtikelstatus(ByVal xmldoc As XmlDocument) As String
    Dim retval As String = Nothing
    Dim Artikelstatus As Integer = -1

    Dim nodeList As XmlNodeList
    nodeList = xmldoc.SelectNodes("/Request/ID")

    For Each Node As XmlNode In nodeList
      'get the node details
      Select Case Node("Key").FirstChild.Value
        Case "Artikelstatus"
          Artikelstatus = CLng(Node("Value").FirstChild.Value)
      End Select
    Next

    ' -1 marks a missing Artikelstatus key; a miss becomes a not-found error naming the status.
    If Not Artikelstatus = -1 Then
      retval = BRIRIRA.GetArtikelStatus(Artikelstatus)
    Else
      retval = XmlHelper.GetNotAllParamsFilledResponse
    End If

    If retval = Nothing Then
      retval = XmlHelper.GetFehlerResponse(String.Format("Artikelstatus '{0}' nicht gefunden.", Artikelstatus))
    End If
    Return retval
  End Function

  Public Shared Function IsMessageAllowed(ByVal type As CommunicationDataType, ByVal doc As XmlDocument) As Boolean
    Dim bAllowed As Boolean = True
    Dim notAllowedTypes() As String = {"Abgangsposition", "ArtikelClrBereitstellen", "BestellungCreated", "Budgetdaten", "DruckeAbgangsbeleg", "GetChargendaten", "KommissionierungBereitstellen", "LieferantenRetoure", "OffeneBestellungen", "Mellera_Anforderungsstellen", "sqExtension", "Wareneingang", "WareneingangChecked", "WareneingangCreated", "undefinded"}
    Dim request As String = XmlHelper.GetRequestType(doc)

    ' Only MuseHannes partners are restricted: for them the listed request types are blocked,
    ' while every other partner type, and every unlisted type, is allowed. Abgangsposition still
    ' passes on certain status changes: from 4 to 1, 2 or 3, from 1 to 2 or 3, from 2 to 3, or any
    ' change when Status_Old is FORCED. For example, 1 to 3 is allowed and 3 to 4 is blocked.
    If type = CommunicationDataType.MuseHannes AndAlso Array.IndexOf(notAllowedTypes, request) >= 0 Then
      bAllowed = False
      If request = "Abgangsposition" Then
        Dim statusOld As String = XmlHelper.GetIDValue(doc, "Status_Old")
        Dim statusNew As String = XmlHelper.GetIDValue(doc, "Status_New")
        Select Case statusOld
          Case "4"
            If statusNew = "1" Or statusNew = "2" Or statusNew = "3" Then
              bAllowed = True
            End If
          Case "1"
            If statusNew = "2" Or statusNew = "3" Then
              bAllowed = True
            End If
          Case "2"
            If statusNew = "3" Then
              bAllowed = True
            End If
          Case "FORCED"
            bAllowed = True
        End Select
      End If
    End If

    Return bAllowed
  End Function

End Class
