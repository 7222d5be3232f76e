' Exposes a backend data-service object to callers in another application domain, with every
' operation routed through the ZENTENOR3NET property, which creates that object on first use.
' Connection settings are written through properties that forward each value to the backend, and
' seven of them are also cached so that Reconnect can dispose the backend, build a new one, replay
' those values and run of_init again. Most operations hold the shared syncobj lock, so only one
' request reaches the backend at a time. Exceptions are logged through PBErrorHandling and turned
' into a fallback result such as Nothing, "", -1, 0 or False. Anforderung,
' PutKostenstellenInventur and Dokudaten parse XML messages and pass each element to backend
' parameter objects before saving. The Begin, Put and End methods share one pending
' Warenabgangslieferscheine batch, and the queue methods all go through of_getamq.
Imports JALRERA.DataChannel.BRIRIRA.NET
Imports JALRERA.Common
Imports JALRERA.Common.Interfaces
Imports System.Xml
Imports System.Xml.Linq
Imports System.IO
Imports JALRERA.DataChannel.Common
Imports System.Security
Imports Sybase.PowerBuilder
Imports JALRERA.DataChannel.BRIRIRA

''' <summary>
''' Because the class inherits MarshalByRefObject, a caller in another application domain works on
''' this one instance through a proxy. Together with InitializeLifetimeService, that proxy stays
''' valid for as long as the hosting domain lives.
''' </summary>
Public Class ZENTENOR3AppDomainWrapper
    Inherits MarshalByRefObject
    Implements IDisposable

    Private disposedValue As Boolean = False        ' So einfach lässt sich ein Dispose implementieren :-)
    ''' <summary>
    ''' The backend instance. Read it through ZENTENOR3NET, not directly, so that a Nothing value is
    ''' replaced by a new object. Reconnect swaps it out and Dispose releases it.
    ''' </summary>
    Private m_bririra As n_net_sqdataserviceamor3
    ''' <summary>
    ''' Read by GetLastError and emptied, then set to Nothing, by Dispose.
    ''' </summary>
    Private m_errors As List(Of String) = New List(Of String)
    ''' <summary>
    ''' The monitor lock taken by most public methods. SyncLock can be re-entered by the thread that
    ''' already holds it, so ExecuteMuse, LoadAmq and others can call locked members from inside
    ''' their own lock without deadlocking. Dispose sets this field to Nothing, and SyncLock on
    ''' Nothing throws, so no locking method can be used after disposal.
    ''' </summary>
    Private syncobj As Object = New Object

    ''' <summary>
    ''' These seven cached connection settings are the only values Reconnect can replay onto a new
    ''' backend object. Each one stays Nothing until its property is set.
    ''' </summary>
    Private m_sDBTransfer As String
    Private m_sServername As String
    Private m_sDatabase As String
    Private m_sLogid As String
    Private m_sLogpass As String
    Private m_sDBparm As String
    Private m_sDBMS As String

    ''' <summary>
    ''' Returning Nothing gives the remoting object no lease expiry, so the proxy held by the other
    ''' domain does not time out while it is idle.
    ''' </summary>
    Public Overrides Function InitializeLifetimeService() As Object
        'Infinite Lease!!!!
        Return Nothing
    End Function

    ''' <summary>
    ''' Hands logImpl to the shared Log class, which every Log call in this class writes through.
    ''' Call this first if output from the other methods is wanted.
    ''' </summary>
    Public Sub InitLog(ByVal logImpl As ILog)
        Log.SetLogImpl(logImpl)
    End Sub

    ''' <summary>
    ''' Each setter stores the value first and then forwards it, so the cached copy changes even
    ''' when forwarding throws. Exceptions are only logged and never reach the caller, and the same
    ''' pattern holds for the setters below.
    ''' </summary>
    Public Property DBTransfer As String
        Get
            Return Me.m_sDBTransfer
        End Get
        Set(ByVal value As String)
            Try
                m_sDBTransfer = value
                ZENTENOR3NET.of_setdbtransfer(value)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Cached for Reconnect and also readable, unlike Logid, Logpass, DBparm and DBMS, which can
    ''' only be written.
    ''' </summary>
    Public Property Servername As String
        Get
            Return Me.m_sServername
        End Get
        Set(ByVal value As String)
            Try
                m_sServername = value
                ZENTENOR3NET.of_setservername(value)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try

        End Set
    End Property

    ''' <summary>
    ''' Cached in m_sLogid even though it cannot be read back, so Reconnect can still replay it.
    ''' </summary>
    Public WriteOnly Property Logid As String
        Set(ByVal value As String)
            Try
                m_sLogid = value
                ZENTENOR3NET.of_setlogid(value)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Cached in m_sLogpass only so that Reconnect can hand it to the new backend object.
    ''' </summary>
    Public WriteOnly Property Logpass As String
        Set(ByVal value As String)
            Try
                m_sLogpass = value
                ZENTENOR3NET.of_setlogpass(value)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Cached in m_sDBparm for the replay in Reconnect, and forwarded as given.
    ''' </summary>
    Public WriteOnly Property DBparm As String
        Set(ByVal value As String)
            Try
                m_sDBparm = value
                ZENTENOR3NET.of_setdbparm(value)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Database is the one cached setting that InitDB does not read from the ini file, so it keeps
    ''' whatever value was set on it last.
    ''' </summary>
    Public Property Database As String
        Get
            Return Me.m_sDatabase
        End Get
        Set(ByVal value As String)
            Try
                m_sDatabase = value
                ZENTENOR3NET.of_setdatabase(value)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' The last of the seven cached settings. The setters after it forward to the backend only.
    ''' </summary>
    Public WriteOnly Property DBMS As String
        Set(ByVal value As String)
            Try
                m_sDBMS = value
                ZENTENOR3NET.of_setdbms(value)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End Set
    End Property

    Public WriteOnly Property Dbpass As String
        Set(ByVal value As String)
            Try
                ZENTENOR3NET.of_setdbpass(value)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End Set
    End Property

    Public WriteOnly Property LogSql As Integer
        Set(ByVal value As Integer)
            Try
                ZENTENOR3NET.of_setlogsql(value)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End Set
    End Property

    Public WriteOnly Property MaxDop As Integer
        Set(ByVal value As Integer)
            Try
                ZENTENOR3NET.of_setmaxdop(value)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End Set
    End Property

    Public WriteOnly Property FormatVersion As String
        Set(ByVal value As String)
            Try
                ZENTENOR3NET.of_setformatversion(value)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End Set
    End Property

    Public WriteOnly Property Lock As String
        Set(ByVal value As String)
            Try
                ZENTENOR3NET.of_setlock(value)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End Set
    End Property

    Public WriteOnly Property Userid As String
        Set(ByVal value As String)
            Try
                ZENTENOR3NET.of_setuserid(value)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Returns True only when the final of_init yields 1. An exception from disposing, constructing
    ''' or of_init ends the attempt with rc -1, which gives False. A failing property setter does
    ''' not stop the replay, because each setter catches its own exception.
    ''' </summary>
    Public Function Reconnect() As Boolean
        Dim rc As Integer
        SyncLock syncobj
            Try
                ' Needs an existing backend object. If m_bririra is still Nothing this call
                ' throws, the catch logs it and returns False, and nothing is recreated at this
                ' point.
                m_bririra.Dispose()

                ' Clearing first means that if the constructor below throws, m_bririra stays
                ' Nothing. ZENTENOR3NET then tries again to create the object on its next use.
                m_bririra = Nothing
                m_bririra = New n_net_sqdataserviceamor3()

                ' These setters go through ZENTENOR3NET, which now returns the new object. Only
                ' these seven values are cached, so Dbpass, LogSql, MaxDop, FormatVersion,
                ' Lock and Userid are not replayed here. A setting never set is passed on as
                ' Nothing.
                Me.DBTransfer = m_sDBTransfer
                Me.Servername = m_sServername
                Me.Database = m_sDatabase
                Me.Logid = m_sLogid
                Me.Logpass = m_sLogpass
                Me.DBparm = m_sDBparm
                Me.DBMS = m_sDBMS

                ' of_init now runs on the new object with the replayed settings. For example, a
                ' result of 0 makes Reconnect return False.
                rc = ZENTENOR3NET.of_init()
            Catch ex As Exception
                PBErrorHandling(ex)
                rc = -1
            End Try
        End SyncLock

        Return rc = 1
    End Function

    ''' <summary>
    ''' Returns the backend's own code unchanged. An exception is not logged here; it simply becomes
    ''' -1.
    ''' </summary>
    Public Function Init() As Integer
        SyncLock syncobj
            Try
                Return ZENTENOR3NET.of_init()
            Catch ex As Exception
                Return -1
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Missing keys in the sqlca section come back as "" and are forwarded as "". If the file does
    ''' not exist, the earlier settings stay in place and Init still runs. An exception lands in the
    ''' empty catch, and the function then returns the default Long value 0.
    ''' </summary>
    Public Function InitDB(ByVal PathToIniFile As String) As Long
        Try
            If File.Exists(PathToIniFile) Then
                Dim ini As IniFile = New IniFile(PathToIniFile)
                Me.DBTransfer = ini.GetString("sqlca", "DBTransfer", "")
                Me.Servername = ini.GetString("sqlca", "Servername", "")
                Me.Logid = ini.GetString("sqlca", "LogId", "")
                Me.Logpass = ini.GetString("sqlca", "LogPass", "")
                Me.DBparm = ini.GetString("sqlca", "DBParm", "")
                Me.DBMS = ini.GetString("sqlca", "dbms", "")
            End If
            ' Init takes syncobj itself, so the settings above are written without the lock and
            ' the initialisation runs under it.
            Return Me.Init()

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' The result is either the backend's answer or Nothing after a logged exception. Returning
    ''' from inside the SyncLock releases the lock.
    ''' </summary>
    Public Function GetAbgangsposition(sAbgangsBelegNr As String, position As Integer) As String
        Dim ret As String = ""
        SyncLock syncobj
            Try
                ret = Me.ZENTENOR3NET.of_getabgangsbelegposition(sAbgangsBelegNr, position)

            Catch ex As Exception
                PBErrorHandling(ex)
                Return Nothing
            End Try
        End SyncLock
        Return ret
    End Function

    ''' <summary>
    ''' The enum is passed to the backend as its integer value through CInt.
    ''' </summary>
    Public Function GetAuftragsStatus(mandant As String, anforderstelle As String, anf As Integer, anfpos As Integer, faktoraege As Integer, type As CommunicationDataType) As String
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getauftragstatus(mandant, anforderstelle, anf, anfpos, faktoraege, CInt(type))

            Catch ex As Exception
                PBErrorHandling(ex)
                Return Nothing
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Calls the same backend method as GetAuftragsStatus, with sAnfDatum added as the last
    ''' argument. Note that the date is the fourth parameter here but is sent last.
    ''' </summary>
    Public Function GetAuftragsStatusEx(mandant As String, anforderstelle As String, anf As Integer, sAnfDatum As String, anfpos As Integer, faktoraege As Integer, type As CommunicationDataType) As String
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getauftragstatus(mandant, anforderstelle, anf, anfpos, faktoraege, CInt(type), sAnfDatum)

            Catch ex As Exception
                PBErrorHandling(ex)
                Return Nothing
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Turns a response message into requests. Each Anforderung element becomes a header on the
    ''' shared anfObj, its Positionen elements become positions, and the element is then saved.
    ''' Processing stops at the first result of -1 or lower. The value returned is the last step's
    ''' rc: -1 when parsing fails or the response return value is not 1, and 1 when there are no
    ''' Anforderung elements.
    ''' </summary>
    Public Function Anforderung(Lieferstelle As String, anforderID As Long, message As String, kmp As String) As Long
        SyncLock syncobj
            Try
                Dim anfObj As New n_net_anforderung()
                Dim rc As Long
                Dim success As Boolean

                ' ToXmlDocument reports through its ByRef success argument whether the message
                ' parsed.
                Dim doc As XmlDocument = XmlHelper.ToXmlDocument(message, success)
                ' A response that parsed but whose return value is not 1 is handled like a parse
                ' failure, and the method returns -1.
                If success AndAlso XmlHelper.GetResponseReturnValue(doc) <> 1 Then
                    success = False
                End If

                If success Then
                    Dim navAnforderung As XmlNodeList = doc.SelectNodes("/Response/Data/Anforderung")
                    ' With no Anforderung elements the loop below does nothing, so the method
                    ' returns 1 without saving anything.
                    If navAnforderung.Count = 0 Then
                        rc = 1
                    End If

                    For Each nAnf As XmlNode In navAnforderung
                        Dim anfparm As New n_net_anforderungparm()

                        ' An exception while building the header or positions sets rc to -1. That
                        ' skips the save and ends the outer loop as well.
                        Try
                            anfparm.of_setlieferstelle(Lieferstelle)
                            anfparm.of_setanforderid(anforderID)

                            anfparm.of_sethausnummer(XmlHelper.GetValue(nAnf.Item("HausNummer"), ""))
                            anfparm.of_setanfmaw(XmlHelper.GetValue(nAnf.Item("Nummer_Lieferadresse"), ""))
                            anfparm.of_setmitarbeiternr(XmlHelper.GetValue(nAnf.Item("Nummer_Mitarbeiter"), ""))
                            anfparm.of_setmitarbeitername(XmlHelper.GetValue(nAnf.Item("Name_Mitarbeiter"), ""))
                            anfparm.of_setbelegnummer(XmlHelper.GetValue(nAnf.Item("Belegnummer"), ""))

                            anfparm.of_setunterzeichner(XmlHelper.GetValue(nAnf.Item("Unterzeichner"), ""))
                            anfparm.of_setunterzeichnungsdatum(XmlHelper.GetValueDate(nAnf.Item("Unterzeichnungsdatum")))
                            anfparm.of_setanforderungsart(XmlHelper.GetValue(nAnf.Item("Anforderungsart"), ""))
                            ' Lieferstelle, anforderID and kmp come from the arguments and are
                            ' written onto every header. The other fields come from the element's
                            ' child nodes, with "" used when a node is missing.
                            anfparm.of_setkmp(kmp)

                            rc = anfObj.of_setkopf(anfparm)
                            Me.LogRc("AnfObject.of_setkopf", rc)

                            ' Positions are added only when of_setkopf returns 1. For example, a
                            ' result of 0 adds no positions, but since 0 is not -1 the save
                            ' further down still runs for that header.
                            If rc = 1 Then
                                ' Each child element named Positionen is one position, and its
                                ' fields are read from its own children.
                                Dim navAnforderPos As XmlNodeList = nAnf.SelectNodes("Positionen")

                                For Each nPos As XmlNode In navAnforderPos
                                    ' Counts the Artikel entries of this position only. Three
                                    ' Artikel elements are passed with indexes 1, 2 and 3.
                                    Dim camt As Integer = 0

                                    Dim anfposparm As New n_net_anforderungparm()
                                    anfposparm.of_setnummer(XmlHelper.GetValueInt(nPos.Item("Nummer"), 0))
                                    anfposparm.of_setintartnr(XmlHelper.GetValueInt(nPos.Item("interne_Artikelnummer"), 0))
                                    anfposparm.of_setfreitext(XmlHelper.GetValue(nPos.Item("Freitext"), ""))
                                    anfposparm.of_setepisode(XmlHelper.GetValue(nPos.Item("Episodennummer"), ""))
                                    anfposparm.of_setmenge(Convert.ToDouble(XmlHelper.GetValueDecimal(nPos.Item("Menge"))))
                                    anfposparm.of_seterfasserkurz(XmlHelper.GetValue(nPos.Item("Erfasserkuerzel"), ""))
                                    anfposparm.of_setinfotext(XmlHelper.GetValue(nPos.Item("Informationstext"), ""))
                                    anfposparm.of_setaustausch(XmlHelper.GetValueBoolean(nPos.Item("Austausch_verweigern")))
                                    anfposparm.of_setpzn(XmlHelper.GetValueInt(nPos.Item("PZN"), 0))
                                    anfposparm.of_setabdawarengruppe(XmlHelper.GetValue(nPos.Item("ABDA_Warengruppe"), ""))
                                    anfposparm.of_setpreisoeffapo(Convert.ToDouble(XmlHelper.GetValueDecimal(nPos.Item("Preis_oeff_Apotheke"))))
                                    anfposparm.of_setabdamwst(XmlHelper.GetValueInt(nPos.Item("ABDA_MWST"), 0))
                                    anfposparm.of_setschrankinfo(XmlHelper.GetValue(nPos.Item("Schrankinformation"), ""))

                                    Dim navArtikel As XmlNodeList = nPos.SelectNodes("Artikel")
                                    For Each nArt As XmlNode In navArtikel

                                        camt += 1
                                        anfposparm.of_setartikel(XmlHelper.GetValueInt(nArt.Item("interne_Artikelnummer"), 0), camt) 'unsicher, zusätzliche Einträge mit gleicher interner Artikelnummer werden nicht übernommen
                                    Next nArt

                                    Dim navAnhang As XmlNodeList = nPos.SelectNodes("Anhang")
                                    For Each nAnh As XmlNode In navAnhang
                                        ' Every Anhang child is added to the position. Numeric
                                        ' fields fall back to 0 and text fields fall back to "".
                                        anfposparm.of_setanhang(XmlHelper.GetValueInt(nAnh.Item("ID_Dateianhang"), 0), XmlHelper.GetValueInt(nAnh.Item("Dateityp"), 0), XmlHelper.GetValue(nAnh.Item("Dateiname"), ""), XmlHelper.GetValue(nAnh.Item("Kommentar"), ""))
                                    Next nAnh

                                    rc = anfObj.of_addposition(anfposparm)
                                    ' LogRc writes only results other than 1. The message carries
                                    ' anforderID and the position Nummer so the failing position
                                    ' can be found.
                                    Me.LogRc(String.Format("AnfObject.of_addposition:{0}, {1}", anforderID, XmlHelper.GetValueInt(nPos.Item("Nummer"), 0)), rc)

                                    ' The position parameter is disposed right after
                                    ' of_addposition, whatever rc came back.
                                    anfposparm.Dispose()
                                    anfposparm = Nothing
                                    ' A result of -1 or lower stops adding positions. Only exactly
                                    ' -1 skips the save checked next, so a -2 here ends the
                                    ' positions but the save still runs.
                                    If rc <= -1 Then ' Abbruch des Anlegens
                                        Exit For
                                    End If
                                Next nPos
                            End If
                        Catch ex As Exception
                            PBErrorHandling(ex)
                            rc = -1
                            Me.LogRc("Zentenor3Addon:Anforderung Exception 1", rc)
                        End Try

                        ' Saves each Anforderung element on its own, right after its header and
                        ' positions. The save's rc then replaces the earlier value.
                        If rc <> -1 Then
                            Try
                                rc = anfObj.of_saveanforderung()
                                Me.LogRc("AnfObject.of_saveanforderung()", rc)
                            Catch ex As Exception
                                PBErrorHandling(ex)
                                rc = -1
                                Me.LogRc("Zentenor3Addon:Anforderung Exception 2", rc)
                            End Try

                        End If

                        anfparm.Dispose()
                        anfparm = Nothing

                        ' A failed element stops the remaining Anforderung elements. Elements
                        ' saved before it stay saved.
                        If rc <= -1 Then ' Abbruch des Anlegens
                            Exit For
                        End If

                    Next nAnf

                Else
                    rc = -1
                End If

                ' anfObj is shared by all elements and is disposed only once, after the loop.
                anfObj.Dispose()
                anfObj = Nothing

                Return rc
            Catch ex As Exception
                PBErrorHandling(ex)
                ' A local rc that shadows the outer one. The method returns -1 and logs this
                ' exception under its own tag.
                Dim rc As Integer = -1
                Me.LogRc("Zentenor3Addon:Anforderung Exception 3", rc)
                Return rc
            End Try

        End SyncLock
    End Function

    ''' <summary>
    ''' In this class 1 means success, so only other codes are logged, and only at debug level.
    ''' </summary>
    Public Sub LogRc(sText As String, rc As Integer)
        If rc <> 1 Then
            Log.DebugFormat("Returnwert bei {0}: {1}", sText, rc)
        End If
    End Sub

    ''' <summary>
    ''' Returns the backend's answer, or Nothing after a logged exception.
    ''' </summary>
    Public Function GetBestand(mandant As String, art As Long, faktoraege As String) As String
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getbestand(mandant, art, faktoraege)
            Catch ex As Exception
                PBErrorHandling(ex)
                Return Nothing
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Unlike most lookups, this one returns "" rather than Nothing when the call throws.
    ''' </summary>
    Public Function GetBudgetdaten(paketNr As Long) As String 'n_net_budget
        Dim ret As String = ""
        SyncLock syncobj
            Try
                ret = Me.ZENTENOR3NET.of_getbudgetdaten(paketNr)

            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End SyncLock
        Return ret
    End Function

    ''' <summary>
    ''' Returns the backend's Boolean, or False after a logged exception.
    ''' </summary>
    Public Function MarkBudgetdatenGesendet(sKommPartner As String, sLieferstelleas As String, paketNr As Long) As Boolean
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_setbudgetgesendet(paketNr)

            Catch ex As Exception
                PBErrorHandling(ex)
                Return False
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' paketNr is narrowed with CInt. A value outside the Integer range throws an
    ''' OverflowException, which is caught and gives Nothing.
    ''' </summary>
    Public Function GetKostenstellenInventur(mandant As String, paketNr As Long) As String
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getkostenstelleninventur(CInt(paketNr))

            Catch ex As Exception
                PBErrorHandling(ex)
                Return Nothing
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Each Kostenstelleninventur element becomes a new inventory object bound to kommPartner. Its
    ''' header fields are copied onto every position, and it is then validated and saved. The value
    ''' returned is the rc of the last element handled. With no elements, rc keeps its default of 0.
    ''' </summary>
    Public Function PutKostenstellenInventur(kommPartner As String, lieferstelle As String, message As String) As Long
        Dim kost As New n_net_kostenstelleninventur()
        Dim nav As XmlNodeList
        Dim rc As Long
        Dim success As Boolean

        Dim doc As XmlDocument = XmlHelper.ToXmlDocument(message, success)
        If success AndAlso XmlHelper.GetResponseReturnValue(doc) <> 1 Then
            success = False
        End If

        Dim navKost As XmlNodeList = doc.SelectNodes("/Response/Data/Kostenstelleninventur")
        For Each nkost As XmlNode In navKost
            Try
                kost = New n_net_kostenstelleninventur()
                rc = kost.of_setkommunikationspartner(kommPartner)

                Dim belegnummer As String = XmlHelper.GetValue(nkost.Item("Belegnummer"), "")
                Dim externebelegnummer As String = XmlHelper.GetValue(nkost.Item("Belegnummer_extern"), "")
                Dim hausnummer As String = XmlHelper.GetValue(nkost.Item("HausNummer"), "")
                Dim anfmaw As String = XmlHelper.GetValue(nkost.Item("Nummer_Lieferadresse"), "")
                Dim unterzeichner As String = XmlHelper.GetValue(nkost.Item("Unterzeichner"), "")
                Dim unterzeichnungsdatum As String = XmlHelper.GetValue(nkost.Item("Unterzeichnungsdatum"), "")
                Dim unterzeichnungszeit As String = XmlHelper.GetValue(nkost.Item("Unterzeichnungszeit"), "")
                Dim datBel As DateTime = XmlHelper.GetValueDate(nkost.Item("Belegdatum"))

                ' Only the first Positionen element is used, and its child nodes are the
                ' positions. Any further Positionen elements are ignored.
                nav = nkost.SelectNodes("Positionen")

                For Each posNode As XmlNode In nav(0).ChildNodes
                    Dim kostpos As New n_net_kostenstelleninventur_parm()
                    Dim interneArtikelnummer As String = XmlHelper.GetValue(posNode.Item("interne_Artikelnummer"), "")
                    Dim menge As Double = Convert.ToDouble(XmlHelper.GetValueDecimal(posNode.Item("Menge")))
                    Dim bemerkungstext As String = XmlHelper.GetValue(posNode.Item("Bemerkungstext"), "")
                    Dim zaehler As String = XmlHelper.GetValue(posNode.Item("Zaehler"), "")
                    Dim freitext As String = XmlHelper.GetValue(posNode.Item("Freitext"), "")
                    Dim nummer As String = XmlHelper.GetValue(posNode.Item("Nummer"), "")
                    ' Convert.ToInt32 rounds a decimal to the nearest even integer, so a factor of
                    ' 2.5 becomes 2 and 3.5 becomes 4.
                    Dim lagfak As Integer = Convert.ToInt32(XmlHelper.GetValueDecimal(posNode.Item("Faktor_Grundeinheit")))
                    Dim uni As String = XmlHelper.GetValue(posNode.Item("Schluessel_Einheit"), "")
                    ' An empty Nummer gives position 0. A non-numeric Nummer makes Integer.Parse
                    ' throw, and the general catch below logs it and drops this element without
                    ' changing rc.
                    Dim posnummer As Integer = 0
                    If nummer <> "" Then
                        posnummer = Integer.Parse(nummer)
                    End If
                    'positionsnummer
                    'freitext -> Freitext

                    kostpos.of_setlieferstelle(lieferstelle)
                    ' Lieferstelle, Hausnummer, Lieferadresse, Belegnummern, Unterzeichner and
                    ' Belegdatum are header values repeated on every position.
                    kostpos.of_sethausnummer(hausnummer)
                    kostpos.of_setnummerlieferadresse(anfmaw)

                    kostpos.of_setbelegnummer(belegnummer)
                    kostpos.of_setbelnrext(externebelegnummer)
                    kostpos.of_setposnummer(posnummer)

                    kostpos.of_setinterneartikelnummer(interneArtikelnummer)
                    kostpos.of_setfreitext(freitext)

                    kostpos.of_setmenge(menge)
                    kostpos.of_setbemerkungstext(bemerkungstext)
                    kostpos.of_setlagfak(lagfak)
                    kostpos.of_setuni(uni)
                    kostpos.of_setzaehler(zaehler)

                    kostpos.of_setunterzeichner(unterzeichner)
                    kostpos.of_setdatbel(datBel)
                    ' Each position's rc is overwritten, so only of_validate and of_save decide
                    ' this element's result.
                    rc = kost.of_addposition(kostpos)
                Next
                rc = kost.of_validate()
                ' The element is saved only when of_validate returns exactly 1. Otherwise its
                ' validate code becomes rc. For example, a first element saved with 1 followed by
                ' a second that validates to 0 returns 0.
                If rc = 1 Then
                    rc = kost.of_save()
                End If
                kost.Dispose()
                kost = Nothing
            Catch ex As PBThrowableE
                PBErrorHandling(ex)
                rc = -1
                If kost IsNot Nothing Then
                    Log.Error(kost.of_geterrmsg(), LogHelpers.CurrentMethodInfo(1), "")
                End If

            Catch ex As Exception
                ' Any other exception is logged, and rc keeps whatever value it had before.
                Log.Error(ex, LogHelpers.CurrentMethodInfo(1), "")
            End Try
        Next nkost
        Return rc
    End Function

    ''' <summary>
    ''' Returns the backend's Boolean, or False after a logged exception.
    ''' </summary>
    Public Function SetNotifcationTimeout(timeout As Long) As Boolean
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_spnotificationtimeout(timeout)
            Catch ex As Exception
                PBErrorHandling(ex)
                Return False
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' The function returns String, so the -1 in the catch reaches the caller as the text "-1".
    ''' </summary>
    Public Function GetSecurPharmStatusForId(ByVal id As String) As String
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_spgetstatusforid(id)
            Catch ex As Exception
                PBErrorHandling(ex)
                Return -1
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Under the lock, this resolves the communication partner, parses the message, turns every
    ''' Dokumentation element into a position and then saves them all with of_savedokus. The backend
    ''' fills text, the ByRef argument, and a failed partner lookup also writes its own message into
    ''' it. The result is 1 on success, or when there is nothing to save, and -1 otherwise.
    ''' </summary>
    Public Function Dokudaten(ByVal sMessage As String, ByVal sKommPartner As String, ByRef text As String, ByVal kmp As JALRERA.DataChannel.Common.CommunicationDataItem) As Long
        Dim rc As Long
        Dim success As Boolean

        Dim dok As New n_net_dokudaten
        Dim useAsDate As Date?
        SyncLock syncobj
            rc = dok.of_setkommunikationspartner(sKommPartner)
            If rc = 1 Then
                Dim doc As XmlDocument = XmlHelper.ToXmlDocument(sMessage, success)
                ' Registers the prefix x for the namespaced lookups below. The same message can
                ' arrive with or without that namespace.
                Dim xmlns As New XmlNamespaceManager(doc.NameTable)
                xmlns.AddNamespace("x", "http://www.aescudata.de")

                ' If the response return value is not 1, the document is still accepted when it
                ' has a Request element, either without a namespace or in the namespace. Request
                ' messages therefore pass this check, while other documents fail with -1.
                If success AndAlso XmlHelper.GetResponseReturnValue(doc) <> 1 Then
                    Dim navRequest As XmlNodeList = Nothing
                    navRequest = doc.SelectNodes("/Request")
                    If navRequest.Count = 0 Then
                        navRequest = doc.SelectNodes("//x:Request", xmlns)
                    End If
                    If navRequest.Count = 0 Then
                        success = False
                    End If
                End If

                If success Then
                    Dim navDokumentation As XmlNodeList = Nothing
                    Try
                        ' Four paths are tried in order: Response without namespace, Response with
                        ' namespace, Request with namespace, and any Request without namespace.
                        ' The first one that finds elements is used.
                        navDokumentation = doc.SelectNodes("/Response/Data/Dokumentation")
                        If navDokumentation.Count = 0 Then
                            navDokumentation = doc.SelectNodes("//x:Response/x:Data/x:Dokumentation", xmlns)
                        End If
                        'MuseClient
                        If navDokumentation.Count = 0 Then
                            navDokumentation = doc.SelectNodes("//x:Request/x:Data/x:Dokumentation", xmlns)
                        End If

                        If navDokumentation.Count = 0 Then
                            navDokumentation = doc.SelectNodes("//Request/Data/Dokumentation")
                        End If

                        ' The result of of_addposition is not checked, so every element is added.
                        ' Only an exception sets rc to -1, and that prevents the save.
                        For Each dokNode As XmlNode In navDokumentation
                            Dim dokParm As New n_net_dokudatenparm

                            dokParm.of_setintartnr(XmlHelper.GetValue(dokNode.Item("interne_Artikelnummer"), ""))
                            dokParm.of_setextartnr(XmlHelper.GetValue(dokNode.Item("externe_Artikelnummer"), ""))
                            dokParm.of_setbezeichnung(XmlHelper.GetValue(dokNode.Item("Bezeichnung"), ""))
                            dokParm.of_setchargennr(XmlHelper.GetValue(dokNode.Item("Chargennummer"), ""))
                            dokParm.of_setseriennummer(XmlHelper.GetValue(dokNode.Item("Seriennummer"), ""))
                            dokParm.of_setmenge(Convert.ToDouble(XmlHelper.GetValueDecimal(dokNode.Item("Menge"))))
                            dokParm.of_sethausnummer(XmlHelper.GetValue(dokNode.Item("HausNummer"), ""))
                            dokParm.of_setanfmaw(XmlHelper.GetValue(dokNode.Item("Nummer_Lieferadresse"), ""))
                            dokParm.of_setkostenstelle(XmlHelper.GetValue(dokNode.Item("Kostenstelle"), ""))

                            ' Date fields are set only when the node yields a value. Otherwise the
                            ' parameter keeps its own default.
                            useAsDate = XmlHelper.GetValueDate(dokNode.Item("Applikationsdatum"))
                            If (useAsDate.HasValue) Then dokParm.of_setapplikationsdatum(useAsDate.Value)

                            dokParm.of_setbehandlungsid(XmlHelper.GetValue(dokNode.Item("BehandlungsID"), ""))
                            dokParm.of_setbehandlungsbezeichnung(XmlHelper.GetValue(dokNode.Item("Behandlungsbezeichnung"), ""))
                            dokParm.of_setopvne(XmlHelper.GetValueBoolean(dokNode.Item("OPVME")))
                            dokParm.of_setepisode(XmlHelper.GetValue(dokNode.Item("Episode_Fallnummer"), ""))
                            dokParm.of_setpatientennummer(XmlHelper.GetValue(dokNode.Item("Patientennummer"), ""))
                            dokParm.of_setpatientenname(XmlHelper.GetValue(dokNode.Item("PatientenName"), ""))
                            dokParm.of_setpatientenvorname(XmlHelper.GetValue(dokNode.Item("PatientenVorname"), ""))

                            useAsDate = XmlHelper.GetValueDate(dokNode.Item("PatientenGeburtsdatum"))
                            If (useAsDate.HasValue) Then dokParm.of_setpatientengeburtstag(useAsDate.Value)

                            dokParm.of_setarztid(XmlHelper.GetValue(dokNode.Item("ArztID"), ""))
                            dokParm.of_setarztname(XmlHelper.GetValue(dokNode.Item("Arztname"), ""))
                            dokParm.of_setarztvorname(XmlHelper.GetValue(dokNode.Item("Arztvorname"), ""))
                            dokParm.of_setrezeptnummer(XmlHelper.GetValue(dokNode.Item("Rezeptnummer"), ""))
                            dokParm.of_setdokumentationsid(XmlHelper.GetValue(dokNode.Item("DokumentationsID"), ""))
                            dokParm.of_setdokutyp(XmlHelper.GetValueInt(dokNode.Item("Dokutyp"), 0))
                            dokParm.of_setmengepatientenverbleib(Convert.ToDouble(XmlHelper.GetValueDecimal(dokNode.Item("MengePatientenverbleib"))))
                            dokParm.of_setbemerkung(XmlHelper.GetValue(dokNode.Item("Bemerkung"), ""))
                            dokParm.of_setpreisge(Convert.ToDouble(XmlHelper.GetValueDecimal(dokNode.Item("PreisGE"))))
                            dokParm.of_setfachbereich(XmlHelper.GetValue(dokNode.Item("Fachbereich"), ""))
                            dokParm.of_setlieferstelle(XmlHelper.GetValue(dokNode.Item("Lieferstelle"), ""))
                            dokParm.of_setunterzeichner(XmlHelper.GetValue(dokNode.Item("Unterzeichner"), ""))

                            useAsDate = XmlHelper.GetValueDate(dokNode.Item("Unterzeichnungsdatum"))
                            If (useAsDate.HasValue) Then dokParm.of_setunterzeichnungsdatum(useAsDate.Value)

                            dokParm.of_seterfasserkurz(XmlHelper.GetValue(dokNode.Item("DokuErfasser"), ""))
                            dokParm.of_setbefund(XmlHelper.GetValue(dokNode.Item("Befund"), ""))
                            dokParm.of_setinfotext(XmlHelper.GetValue(dokNode.Item("Infotext"), ""))
                            ' Every position carries the partner id that the item holds for
                            ' messages.
                            dokParm.of_setkmp(kmp.GetParnterID(CommunicationDataWhat.Message))

                            dok.of_addposition(dokParm)
                            dokParm.Dispose()
                            dokParm = Nothing
                        Next dokNode
                    Catch ex As Exception
                        PBErrorHandling(ex)
                        rc = -1
                    End Try

                    ' navDokumentation stays Nothing only when the first SelectNodes call threw.
                    ' In that case rc is already -1.
                    If rc <> -1 And Not navDokumentation Is Nothing Then
                        If navDokumentation.Count > 0 Then
                            Try
                                ' The backend writes its message into text. A result of -1 is
                                ' logged with that text, and any other value is normalised to 1.
                                rc = dok.of_savedokus(text, kmp.type)
                                If rc = -1 Then
                                    Log.Error(text, LogHelpers.CurrentMethodInfo(1), "")
                                Else
                                    rc = 1
                                End If

                            Catch ex As Exception
                                PBErrorHandling(ex)
                                Log.Error(Me.GetLastError(), LogHelpers.CurrentMethodInfo(1), "")
                                rc = -1
                            End Try
                        Else
                            ' A document without Dokumentation elements counts as success, and
                            ' nothing is saved.
                            rc = 1
                        End If
                    Else
                        rc = -1
                    End If
                Else
                    rc = -1
                End If
            Else
                ' The partner could not be set, so text carries this message back to the caller
                ' and the XML is never parsed.
                text = "Kommunikationspartner'" & sKommPartner & "' konnte nicht ermittelt werden!"
                Log.Error(text, LogHelpers.CurrentMethodInfo(1), "")
                rc = -1
            End If

            ' dok is disposed on every path that reaches this point before the result is returned.
            dok.Dispose()
            dok = Nothing
            Return rc
        End SyncLock
    End Function


    ''' <summary>
    ''' type is narrowed from Long to Integer before it reaches the backend.
    ''' </summary>
    Public Function GetArtikel(mandant As String, art As Long, type As Long, kmp As String) As String
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getartikel(mandant, art, CInt(type), kmp)
            Catch ex As Exception
                PBErrorHandling(ex)
                Return Nothing
            End Try
        End SyncLock
    End Function


    ''' <summary>
    ''' Takes the type and the partner id (the item's message partner id) from the item instead of
    ''' from separate arguments.
    ''' </summary>
    Public Function GetArtikel(mandant As String, art As Long, partner As JALRERA.DataChannel.Common.CommunicationDataItem) As String
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getartikel(
                        mandant, art, CInt(partner.type), partner.GetParnterID(CommunicationDataWhat.Message))

            Catch ex As Exception
                PBErrorHandling(ex)
                Return Nothing
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Returns the backend's answer, or Nothing after a logged exception.
    ''' </summary>
    Public Function GetVerpackungsform(uni As String) As String
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getverpackungsform(uni)
            Catch ex As Exception
                PBErrorHandling(ex)
                Return Nothing
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Returns the backend's answer, or Nothing after a logged exception.
    ''' </summary>
    Public Function GetLieferant(lie As String) As String
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getlieferant(lie)
            Catch ex As Exception
                PBErrorHandling(ex)
                Return Nothing
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Returns the backend's answer, or Nothing after a logged exception.
    ''' </summary>
    Public Function GetDarreichungsform(apl As String) As String
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getdarreichungsform(apl)
            Catch ex As Exception
                PBErrorHandling(ex)
                Return Nothing
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Convert.ToInt32 rounds half to even, so 12.5 is looked up as 12 and 13.5 as 14. Values
    ''' outside the Integer range throw, and the method returns Nothing.
    ''' </summary>
    Public Function GetKostenart(koa As Decimal) As String
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getkostenart(Convert.ToInt32(koa))
            Catch ex As Exception
                PBErrorHandling(ex)
                Return Nothing
            End Try
        End SyncLock
    End Function

    Public Function GetWarengruppe(wgrp As String) As String
        ' Uses -1 as the group type. The overload below takes the lock.
        Return GetWarengruppe(wgrp, -1)

    End Function

    ''' <summary>
    ''' Returns the backend's answer, or Nothing after a logged exception.
    ''' </summary>
    Public Function GetWarengruppe(wgrp As String, wGrpTyp As Integer) As String
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getwarengruppe(wgrp, wGrpTyp)
            Catch ex As Exception
                PBErrorHandling(ex)
                Return Nothing
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Returns the backend's answer, or Nothing after a logged exception.
    ''' </summary>
    Public Function GetIndikationsgruppe(wgrp As String) As String
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getindikationsgruppe(wgrp)
            Catch ex As Exception
                PBErrorHandling(ex)
                Return Nothing
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' The enum value goes to the backend unchanged.
    ''' </summary>
    Public Function GetGenerika(key As String, partnertype As CommunicationDataType) As String
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getgenerika(key, partnertype)
            Catch ex As Exception
                PBErrorHandling(ex)
                Return Nothing
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Returns the backend's answer, or Nothing after a logged exception.
    ''' </summary>
    Public Function GetLagerbedingung(key As String) As String
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getlagerbedingung(key)
            Catch ex As Exception
                PBErrorHandling(ex)
                Return Nothing
            End Try
        End SyncLock
    End Function

    Public Function GetWirkstoff(key As String, gen As Integer, partnertype As CommunicationDataType) As String
        SyncLock syncobj
            Try
                ' The backend takes gen before key, the reverse of this method's parameter order.
                Return Me.ZENTENOR3NET.of_getwirkstoff(gen, key, partnertype)
            Catch ex As Exception
                PBErrorHandling(ex)
                Return Nothing
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' The backend's answer, or Nothing after a logged exception. ret holds the answer until the
    ''' lock is released.
    ''' </summary>
    Public Function GetHaus(mandant As String, haus As String) As String
        Dim ret As String = ""
        SyncLock syncobj
            Try
                ret = Me.ZENTENOR3NET.of_gethaus(mandant, haus)

            Catch ex As Exception
                PBErrorHandling(ex)
                Return Nothing
            End Try
        End SyncLock
        Return ret
    End Function

    Public Function GetLieferadresse(mandant As String, anfmaw As String) As String
        SyncLock syncobj
            Try
                ' The lieferadresse key anfmaw is looked up through the backend's
                ' anforderungsstelle call.
                Return Me.ZENTENOR3NET.of_getanforderungsstelle(mandant, anfmaw)
            Catch ex As Exception
                PBErrorHandling(ex)
                Return Nothing
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Runs without syncobj. An exception is logged and gives 0.
    ''' </summary>
    Public Function GetMZEFromMat(value As String) As Integer
        Try
            Return Me.ZENTENOR3NET.of_getclientid(value)
        Catch ex As Exception
            PBErrorHandling(ex)
            Return 0
        End Try
    End Function

    Public Function GetPatientenfaelle(hau As String, fall As String, lastname As String, firstname As String, birthdate As String, active As String, entlassungsDatum As String, abrechnungstyp() As Integer) As String
        SyncLock syncobj
            Try
                ' All filter values are passed through as strings, unchecked, together with the
                ' abrechnungstyp array.
                Return Me.ZENTENOR3NET.of_getpatientendaten(hau, fall, lastname, firstname, birthdate, active, entlassungsDatum, abrechnungstyp)
            Catch ex As Exception
                PBErrorHandling(ex)
                Return Nothing
            End Try
        End SyncLock
    End Function

    '*** MCV BAM Anfragen********************************************************************************

    Public Function GetArtikelsortiment(Kommpartner As String, mandant As String, asmdes As String, sArtSortId As String) As String
        ' sArtSortId becomes 0 when it is empty or not numeric, so "12" gives 12 and "abc" gives
        ' 0. The value is narrowed to Integer at the call, and an id beyond that range throws and
        ' gives Nothing.
        SyncLock syncobj
            Try
                Dim nArtSortId As Long = 0
                If sArtSortId <> "" Then
                    If IsNumeric(sArtSortId) Then
                        nArtSortId = CLng(sArtSortId)
                    End If
                End If
                Return Me.ZENTENOR3NET.of_getartikelsortiment(Kommpartner, mandant, asmdes, CInt(nArtSortId))
            Catch ex As Exception
                PBErrorHandling(ex)
                Return Nothing
            End Try
        End SyncLock
    End Function

    Public Function SaveExternalSecurPharmRequest(clientTransaktionscode_String As String, produktcode As String, seriennummer As String, actionCodeId As Integer, chargeninformation As String, verfallsdatum As Date, belNr As String, belPosNr As Integer, clientId As Integer,
status As Integer, bla As Integer, pzn As String, expDateString As String) As Integer
        ' The catch has no Return, so an exception makes the function return the default Integer
        ' value 0.
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_spgetsspandsaverequest(clientTransaktionscode_String, produktcode, seriennummer, actionCodeId, chargeninformation, verfallsdatum, belNr, belPosNr, clientId, status, bla, pzn, expDateString)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End SyncLock

    End Function

    Public Function GetLiefermeldung(mandant As String, paket As Integer) As String
        SyncLock syncobj
            Try
                ' Returns the backend's answer, or Nothing after a logged exception.
                Return Me.ZENTENOR3NET.of_getliefermeldung(mandant, paket)
            Catch ex As Exception
                PBErrorHandling(ex)
                Return Nothing
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' The backend's result is not read: any call that does not throw returns True.
    ''' </summary>
    Public Function MarkLiefermeldungAsSent(mandant As String, paket As Integer) As Boolean
        SyncLock syncobj
            Try
                Me.ZENTENOR3NET.of_markliefermeldungassent(mandant, paket)
                Return True
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End SyncLock
        Return False
    End Function


    ''' <summary>
    ''' Runs without syncobj. The debug entry is written before the backend is called.
    ''' </summary>
    Public Function GetSchrankdaten(kompartner As String, mandant As String, barcode As String) As String
        Dim ret As String = ""
        Try
            Log.Debug("in GetSchrankdaten", "", "")
            ret = Me.ZENTENOR3NET.of_getschrankdaten(kompartner, mandant, barcode)
        Catch ex As Exception
            PBErrorHandling(ex)
            Return Nothing
        End Try

        Return ret
    End Function


    ''' <summary>
    ''' This and the following pass-through lookups return "" when the backend throws, and the
    ''' exception is logged.
    ''' </summary>
    Public Function GetOrbisArtikelsortiment(sXmlReqeust As String, login As String, pwd As String) As String
        Dim ret As String = ""
        SyncLock syncobj
            Try
                ret = Me.ZENTENOR3NET.of_orbisartikelsort(sXmlReqeust, login, pwd)

            Catch ex As Exception
                PBErrorHandling(ex)

            End Try
        End SyncLock
        Return ret
    End Function

    ''' <summary>
    ''' The request XML and credentials are forwarded unchanged. The result is "" on an exception.
    ''' </summary>
    Public Function GetOrbisArtikel(sXmlReqeust As String, login As String, pwd As String) As String
        Dim ret As String = ""

        SyncLock syncobj
            Try
                ret = Me.ZENTENOR3NET.of_orbisartikel(sXmlReqeust, login, pwd)

            Catch ex As Exception
                PBErrorHandling(ex)

            End Try
        End SyncLock
        Return ret
    End Function

    ''' <summary>
    ''' The request XML and credentials are forwarded unchanged. The result is "" on an exception.
    ''' </summary>
    Public Function GetOrbisLieferant(sXmlReqeust As String, login As String, pwd As String) As String
        Dim ret As String = ""
        SyncLock syncobj
            Try
                ret = Me.ZENTENOR3NET.of_orbislieferant(sXmlReqeust, login, pwd)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End SyncLock
        Return ret
    End Function

    ''' <summary>
    ''' Forwards the request unchanged. The result is "" on an exception.
    ''' </summary>
    Public Function GetEuLArtikel(sRequest As String) As String
        Dim ret As String = ""
        SyncLock syncobj
            Try
                ret = Me.ZENTENOR3NET.of_eundlartikel(sRequest)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End SyncLock
        Return ret
    End Function


    ''' <summary>
    ''' Forwards the request unchanged. The result is "" on an exception.
    ''' </summary>
    Public Function GetEuLArtikelSortiment(sRequest As String) As String
        Dim ret As String = ""

        SyncLock syncobj
            Try
                ret = Me.ZENTENOR3NET.of_eundlartikelsort(sRequest)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End SyncLock
        Return ret
    End Function

    ''' <summary>
    ''' Forwards the request unchanged. The result is "" on an exception.
    ''' </summary>
    Public Function GetEuLBarcode(sRequest As String) As String
        Dim ret As String = ""
        SyncLock syncobj
            Try
                ret = Me.ZENTENOR3NET.of_eundlbarcode(sRequest)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End SyncLock
        Return ret
    End Function

    ''' <summary>
    ''' Forwards the request unchanged. The result is "" on an exception.
    ''' </summary>
    Public Function GetTorvorixArtikel(sRequest As String) As String
        Dim ret As String = ""
        SyncLock syncobj
            Try
                ret = Me.ZENTENOR3NET.of_asanusartikel(sRequest)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End SyncLock
        Return ret
    End Function

    ''' <summary>
    ''' Forwards the request unchanged. The result is "" on an exception.
    ''' </summary>
    Public Function GetTorvorixArtikelSortiment(sRequest As String) As String
        Dim ret As String = ""
        SyncLock syncobj
            Try
                ret = Me.ZENTENOR3NET.of_asanusartikelsort(sRequest)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End SyncLock
        Return ret
    End Function

    ''' <summary>
    ''' Forwards the request unchanged. The result is "" on an exception.
    ''' </summary>
    Public Function GetMediconnectArtikel(sRequest As String) As String
        Dim ret As String = ""
        SyncLock syncobj
            Try
                ret = Me.ZENTENOR3NET.of_mediconnectartikel(sRequest)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End SyncLock
        Return ret
    End Function

    ''' <summary>
    ''' Forwards the request unchanged. The result is "" on an exception.
    ''' </summary>
    Public Function GetMediconnectArtikelSortiment(sRequest As String) As String
        Dim ret As String = ""
        SyncLock syncobj
            Try
                ret = Me.ZENTENOR3NET.of_mediconnectartikelsort(sRequest)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End SyncLock
        Return ret
    End Function

    ''' <summary>
    ''' Forwards the request unchanged. The result is "" on an exception.
    ''' </summary>
    Public Function IDWarenabgang(xmldoc As String) As String
        Dim ret As String = ""
        SyncLock syncobj
            Try
                ret = Me.ZENTENOR3NET.of_idwarenabgang(xmldoc)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End SyncLock
        Return ret
    End Function

    ''' <summary>
    ''' Forwards the request unchanged. The result is "" on an exception.
    ''' </summary>
    Public Function GetIDArtikel(sRequest As String) As String
        Dim ret As String = ""

        SyncLock syncobj
            Try
                ret = Me.ZENTENOR3NET.of_idartikel(sRequest)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End SyncLock
        Return ret
    End Function

    ''' <summary>
    ''' Forwards the request unchanged. The result is "" on an exception.
    ''' </summary>
    Public Function GetIDArtikelsortiment(sRequest As String) As String
        Dim ret As String = ""

        SyncLock syncobj
            Try
                ret = Me.ZENTENOR3NET.of_idartikelsort(sRequest)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End SyncLock
        Return ret
    End Function

    ''' <summary>
    ''' Runs one backend request for the numeric partner and logs the input and every output.
    ''' partnerID is narrowed to Integer. rc is assigned before the logging, so an exception while
    ''' logging still returns the backend's code, while an exception inside of_execute returns 0.
    ''' </summary>
    Public Function Execute(partnerID As Long, kommpartner As String, xmlIn As String, ByRef xmlResultArr() As String, ByRef nResultCount As Integer, ByRef sError As String, ByRef sProtokolXml As String) As Integer
        Dim rc As Integer
        SyncLock syncobj
            Try
                Log.ExecuteInfo(String.Format("BeforeExecute:sXml={0}", xmlIn), "", "")
                rc = Me.ZENTENOR3NET.of_execute(CInt(partnerID), kommpartner, xmlIn, xmlResultArr, nResultCount, sError, sProtokolXml)
                ' A single result is logged on the same line as rc. Otherwise each element is
                ' logged on its own line with its index.
                If xmlResultArr.Count = 1 Then
                    Log.ExecuteInfo(String.Format("AfterExecute:rc={0}, xmlResult={1}, sError={2}, sProtokolXml={3}",
                                            rc, xmlResultArr(0), sError, sProtokolXml), "", "")
                Else
                    Log.ExecuteInfo(String.Format("AfterExecute:rc={0}, sError={1}, sProtokolXml={2}",
                                            rc, sError, sProtokolXml), "", "")
                    Dim count = 0
                    For Each resStr As String In xmlResultArr
                        Log.ExecuteInfo(String.Format("xmlResultArt({0})={1}", count, resStr), "", "")
                        count += 1
                    Next

                End If
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try


        End SyncLock
        Return rc
    End Function

    ''' <summary>
    ''' Uses the backend overload that returns one output string plus an error string. That error
    ''' string is logged as xmlError.
    ''' </summary>
    Public Function Execute(partnerID As Long, ByVal kommpartner As String, ByVal xmlIn As String, ByRef xmlOut As String) As Integer
        Dim rc As Integer
        Dim sRes As String
        SyncLock syncobj
            Try
                Log.ExecuteInfo(String.Format("BeforeExecute:XmlIn={0}", xmlIn), "", "")
                rc = Me.ZENTENOR3NET.of_execute(CInt(partnerID), kommpartner, xmlIn, xmlOut, sRes)
                Log.ExecuteInfo(String.Format("AfterExecute:rc={0}, xmlOut={1}, xmlError={2}",
                                                rc, xmlOut, sRes), "", "")
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End SyncLock
        Return rc
    End Function

    ''' <summary>
    ''' Sends the request as partner 2. xmlOut is filled only when rc is 1 and there is exactly one
    ''' result, and otherwise stays "". Exceptions are swallowed without logging.
    ''' </summary>
    Public Function ExecuteMuse(ByVal kommpartner As String, ByVal xmlIn As String, ByRef xmlOut As String) As Integer
        Dim rc As Integer
        Dim sRes As String = ""
        Dim sProtokolXml As String = ""
        Dim xmlResultArr As String() = Nothing
        Dim nResultCount As Integer
        SyncLock syncobj

            xmlOut = ""
            Try
                ' Execute takes syncobj again on this same thread, which the re-entrant lock
                ' allows.
                rc = Execute(2, kommpartner, xmlIn, xmlResultArr, nResultCount, sRes, sProtokolXml)
                If rc = 1 AndAlso xmlResultArr.Count = 1 Then
                    xmlOut = xmlResultArr(0)
                End If
            Catch ex As Exception
            End Try
        End SyncLock
        Return rc
    End Function

    '********* Verrechnunspreise *********************
    Public Function GetVerrechnunspreise(sXmlInput As String, type As CommunicationDataType) As String
        ' The enum goes to the backend as its integer value. The result is "" on an exception.
        Dim ret As String = ""
        SyncLock syncobj
            Try
                ret = Me.ZENTENOR3NET.of_getverrechnungspreis(sXmlInput, CInt(type))

            Catch ex As Exception
                PBErrorHandling(ex)

            End Try
        End SyncLock
        Return ret
    End Function

    Public Function GetChargendaten(kommpartner As String, xml As String) As String
        Dim ret As String = ""
        SyncLock syncobj
            Try

                Dim arr() As String = Nothing
                Dim nResultCount As Integer
                Dim sError As String = ""
                Dim sProtokolXml As String = ""
                ' The return code is not read. The method returns the single result when exactly
                ' one comes back, and "" otherwise or on any exception.
                Execute(2, kommpartner, xml, arr, nResultCount, sError, sProtokolXml)
                If arr.Count = 1 Then
                    ret = arr(0)
                End If
            Catch ex As Exception
            End Try

        End SyncLock
        Return ret
    End Function

    '********* Wareneingaenge
    Public Function BeginWarenAbgangsLieferscheine(sKompartner As String) As Boolean
        ' Starts a new batch bound to the partner. A batch still pending from an earlier Begin is
        ' replaced without being saved.
        SyncLock syncobj
            Try
                Me.m_warenabgangslieferscheine = New n_net_warenabgangslieferscheine()
                Me.m_warenabgangslieferscheine.of_setkommunikationspartner(sKompartner)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' The batch that Begin, Put and End share. It is Nothing outside a Begin…End bracket.
    ''' </summary>
    Private m_warenabgangslieferscheine As n_net_warenabgangslieferscheine

    ''' <summary>
    ''' Without a preceding Begin nothing is added and the result is False. nVerbrauchID
    ''' receives the partner's VerbrauchID that the position carries.
    ''' </summary>
    Public Function PutWarenabgangslieferschein(sLieferstelle As String, sXmlPosition As String, ByRef nVerbrauchID As Integer) As Boolean
        SyncLock syncobj
            Try
                If Not Me.m_warenabgangslieferscheine Is Nothing Then
                    ' Wraps the fragment in an XML declaration and a Response/Data envelope. For
                    ' example, <Position/> is sent as the declaration, a line break, and
                    ' <Response><Data><Position/></Data></Response>.
                    sXmlPosition = "<?xml version=""1.0"" encoding=""utf-8""?>" & vbCrLf & "<Response><Data>" & sXmlPosition & "</Data></Response>"
                    Me.m_warenabgangslieferscheine.of_addposition(sXmlPosition, sLieferstelle, nVerbrauchID)
                    Return True
                End If
            Catch ex As Exception
                Return False
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Saves only when of_validate does not return -1, and the result of of_save is not checked.
    ''' After a -1 the batch stays open and the method returns the default Boolean, False. If no
    ''' batch is open, the result is also False.
    ''' </summary>
    Public Function EndWarenabgangslieferschein() As Boolean
        SyncLock syncobj
            Try
                If Not Me.m_warenabgangslieferscheine Is Nothing Then
                    If Me.m_warenabgangslieferscheine.of_validate() <> -1 Then
                        Me.m_warenabgangslieferscheine.of_save()
                        Me.m_warenabgangslieferscheine.Dispose()
                        Me.m_warenabgangslieferscheine = Nothing
                        Return True
                    End If
                End If
            Catch ex As Exception
                Return False
            End Try
        End SyncLock
    End Function

    '*** MCV WE Quittierung
    Public Function GetWareneingang(kompartner As String, sPaketNr As String, sXml As String) As String
        Dim ret As String = ""
        SyncLock syncobj
            Try
                Dim arr() As String = Nothing
                Dim nResultCount As Integer
                Dim sError As String = ""
                Dim sProtokolXml As String = ""
                ' Sends the request directly as partner 2. A result of -1 becomes an error
                ' response naming the package number.
                If Me.ZENTENOR3NET.of_execute(2, kompartner, sXml, arr, nResultCount, sError, sProtokolXml) = -1 Then
                    ret = XmlHelper.GetFehlerResponse("Wareneingang nicht gefunden:" & sPaketNr, -1)
                Else
                    ' An empty result array is reported as a separate error response. Only the
                    ' first element is returned.
                    If arr.Length > 0 Then
                        ret = arr(0)
                    Else
                        ret = XmlHelper.GetFehlerResponse("Wareneingang nicht vorhanden:" & sPaketNr, -1)
                    End If
                End If
            Catch ex As Exception
                PBErrorHandling(ex)
                XmlHelper.GetFehlerResponse("Wareneingang nicht vorhanden:" & sPaketNr & "; Exception!", -1)
            End Try
        End SyncLock
        Return ret
    End Function

    Public Function MarkWareneingangChecked(kompartner As String, sXml As String) As Boolean
        Dim xdoc As New XDocument(New XDeclaration("1.0", "utf-8", Nothing))
        Dim xAnfRoot = New XElement("Request",
                               New XElement("User",
                                       New XElement("login", "MSU1"),
                                       New XElement("password", "pwd")
                                       ),
                               New XElement("Type", "WareneingangChecked"),
                               New XElement("Notify", "TRUE"),
                               New XElement("ID", New XElement("Key", "Lieferstelle"), New XElement("Value", "APOT")),
                               New XElement("ID", New XElement("Key", "Paketnummer"), New XElement("Value", "4711")),
                               New XElement("ID", New XElement("Key", "WareneingangBelegnummer"), New XElement("Value", "1234567890")),
                               New XElement("ID", New XElement("Key", "verbuchen"), New XElement("Value", "TRUE")))
        xdoc.Add(xAnfRoot)

        SyncLock syncobj
            Try
                Dim arr() As String = Nothing
                Dim nResultCount As Integer
                Dim sError As String = ""
                Dim sProtokolXml As String = ""
                ' True unless the backend answers exactly -1 or throws. For example, a result of 0
                ' still returns True. Only sXml is sent.
                If Me.ZENTENOR3NET.of_execute(2, kompartner, sXml, arr, nResultCount, sError, sProtokolXml) = -1 Then
                    Return False
                End If
                Return True
            Catch ex As Exception
                PBErrorHandling(ex)
                Return False
            End Try
        End SyncLock

    End Function


    '*** MCV Orderanfrage   
    Public Function PutOciOrder(sOrderXml As String) As String
        ' The backend's answer is logged at info level and returned, or "" after a logged
        ' exception.
        Dim ret As String = ""

        SyncLock syncobj
            Try
                ret = Me.ZENTENOR3NET.of_ocibestellung(sOrderXml)
                Log.InfoFormat("PutOciorder: {0}", ret)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End SyncLock
        Return ret
    End Function

    '*** Kommpartner hat ostatservice
    Public Function KommPartnerHasType(kommpartner As String, type As Integer) As Boolean
        Dim ret = False
        SyncLock syncobj
            Try
                ' The 3 is a fixed second argument to the backend and is sent with every type
                ' check.
                ret = Me.ZENTENOR3NET.of_checkkompartnertyp(kommpartner, 3, type)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End SyncLock
        Return ret
    End Function

    '*** MCV Umbuchung   
    Public Function PutUmbuchung(mandant As String, sUmbuchungXml As String, sEmpangenNotifyXml As String) As String
        ' Returns the backend's answer, or "" after a logged exception.
        Dim ret As String = ""

        SyncLock syncobj
            Try
                ret = Me.ZENTENOR3NET.of_statumbuchung(mandant, sUmbuchungXml, sEmpangenNotifyXml)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End SyncLock
        Return ret
    End Function

    Public Sub Protocol(partnerID As Long, ByVal kommpartner As String, ByVal sXml As String)
        SyncLock syncobj
            Try
                ' partnerID is narrowed to Integer. Exceptions are logged and not passed on.
                Me.ZENTENOR3NET.of_protocol(CInt(partnerID), kommpartner, sXml)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End SyncLock
    End Sub

    Public Function Test() As String
        ' Runs without the lock and creates the backend if needed. The result is the runtime type
        ' name of the backend object.
        Return Me.ZENTENOR3NET.GetType().ToString()
    End Function

    ''' <summary>
    ''' An exception counts as not alive and is not logged.
    ''' </summary>
    Public Function IsAlive() As Boolean
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_isalive()
            Catch ex As Exception
                Return False
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' An exception is logged and reported as True, the same as a successful delete.
    ''' </summary>
    Public Function DeleteAmqRow(row As Integer) As Boolean
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getamq().of_deleteamqrow(row)

            Catch ex As Exception
                PBErrorHandling(ex)
                Return True
            End Try
        End SyncLock
    End Function


    ''' <summary>
    ''' row and message are filled by the backend's queue object.
    ''' </summary>
    Public Function GetAmqRow(ByRef row As Integer, ByRef message As String) As Boolean
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getamq.of_getamqrow(row, message)

            Catch ex As Exception
                PBErrorHandling(ex)
                Return False
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' On -1, this checks liveness, reconnects, and then loads once more. The second result is
    ''' returned whatever it is. The results of IsAlive and Reconnect are not used, and both
    ''' re-enter the lock already held here.
    ''' </summary>
    Public Function LoadAmq() As Integer
        SyncLock syncobj
            Try
                Dim rc As Integer = Me.ZENTENOR3NET.of_getamq.of_load()
                If rc = -1 Then
                    Me.IsAlive()
                    Me.Reconnect()
                    rc = Me.ZENTENOR3NET.of_getamq.of_load()
                End If
                Return rc

            Catch ex As Exception
                PBErrorHandling(ex)
                Return -1
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Returns the backend's code, or -1 after a logged exception.
    ''' </summary>
    Public Function WriteToMessageQueue(message As String) As Integer
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getamq.of_writetomessagequeue(message)
            Catch ex As Exception
                PBErrorHandling(ex)
                Return -1
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Logs the exception and its stack. For a PBThrowableE it also logs the message of the wrapped
    ''' object; otherwise it logs the inner exception's message and stack, if there is one. Its own
    ''' exceptions are swallowed, so calling it from a catch block never throws.
    ''' </summary>
    Private Sub PBErrorHandling(ByVal exception As Exception)
        Try

            Dim pbEx As PBThrowableE = TryCast(exception, PBThrowableE)
            Log.Error(exception, LogHelpers.CurrentMethodInfo(1), "")
            Log.Error(exception.StackTrace)

            If Not pbEx Is Nothing Then
                Log.Error(CStr(pbEx.E.GetMessage()), LogHelpers.CurrentMethodInfo(1), "")
            ElseIf Not exception.InnerException Is Nothing Then
                Log.Error(exception.InnerException.Message, LogHelpers.CurrentMethodInfo(1), "")
                Log.Error(exception.InnerException.StackTrace, LogHelpers.CurrentMethodInfo(1), "")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Function GetLastError() As String
        Dim last As String = Nothing
        If Me.m_errors.Count > 0 Then
            last = m_errors(m_errors.Count)
        End If
        Return last
    End Function

    'IDisposable
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Releases the backend through the disposing path. SuppressFinalize follows the usual
        ' dispose pattern.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' disposedValue is set even when disposing is False, so a second call does nothing. Afterwards
    ''' syncobj is Nothing, which blocks every locking method.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        Try
            If Not disposedValue Then
                If disposing Then
                    If Not Me.m_bririra Is Nothing Then
                        Me.m_bririra.Dispose()
                    End If
                    Me.m_errors.Clear()
                    Me.m_errors = Nothing
                    Me.syncobj = Nothing
                End If
            End If
            Me.disposedValue = True
        Catch ex As Exception
            Log.Error(ex, LogHelpers.CurrentMethodInfo(1), "")
        End Try
    End Sub

    ''' <summary>
    ''' Sends the request as partner 2 and returns the single result when exactly one comes back.
    ''' Otherwise, or on any exception, it returns "".
    ''' </summary>
    Public Function GetMitarbeiter(ByVal kommpartner As String, xml As String) As String
        Dim ret As String = ""
        SyncLock syncobj
            Try

                Dim arr() As String = Nothing
                Dim nResultCount As Integer
                Dim sError As String = ""
                Dim sProtokolXml As String = ""
                Execute(2, kommpartner, xml, arr, nResultCount, sError, sProtokolXml)
                If arr.Count = 1 Then
                    ret = arr(0)
                End If
            Catch ex As Exception
            End Try


        End SyncLock
        Return ret
    End Function

    ''' <summary>
    ''' Creates the backend on first use. If the constructor throws, the error is logged and Nothing
    ''' is returned, so the caller's own catch then sees the failed member access. The property
    ''' takes no lock itself, and most callers read it inside syncobj.
    ''' </summary>
    Public ReadOnly Property ZENTENOR3NET As n_net_sqdataserviceamor3
        Get
            If Me.m_bririra Is Nothing Then
                Try
                    m_bririra = New n_net_sqdataserviceamor3()
                Catch ex As Exception
                    Log.Error(ex, LogHelpers.CurrentMethodInfo(1), "")
                End Try
            End If
            Return m_bririra
        End Get

    End Property

    ''' <summary>
    ''' After an exception, Nothing is returned, which the Boolean result turns into False.
    ''' </summary>
    Public Function IsDbAliveTest() As Boolean
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_isalive()
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End SyncLock

        Return Nothing
    End Function

    Public Function WriteToMessageQueue(sTyp As String, sMessage As String) As Integer
        SyncLock syncobj
            Try
                ' The backend takes the message first and the type second, the reverse of this
                ' method's parameters.
                Return Me.ZENTENOR3NET.of_getamq.of_writetomessagequeue(sMessage, sTyp)
            Catch ex As Exception
                PBErrorHandling(ex)
                Return -1
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' An exception is logged and reported as True.
    ''' </summary>
    Public Function UpdateStatus(amq As Long, nStatus As Integer, sdesc As String) As Boolean
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getamq.of_updatemqstatus(amq, nStatus, sdesc)
            Catch ex As Exception
                PBErrorHandling(ex)
                Return True
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' All eleven arguments are filled by the backend queue object, amq included.
    ''' </summary>
    Public Function GetAmqRow(ByRef amq As Long, ByRef s As String,
                              ByRef crd As DateTime, ByRef cruser As String,
                              ByRef chd As DateTime, ByRef chuser As String,
                              ByRef type As String, ByRef status As Long,
                              ByRef statusdesc As String,
                              ByRef procstart As DateTime, ByRef proccount As Long) As Boolean

        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getamq.of_getamqrow(amq, s, crd,
                                  cruser, chd, chuser, type, status,
                                  statusdesc, procstart, proccount)

            Catch ex As Exception
                PBErrorHandling(ex)
                Return False
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Returns the backend's Boolean, or False after a logged exception.
    ''' </summary>
    Public Function ArchiveMqRow(amq As Long) As Boolean
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getamq.of_archivemqrow(amq)
            Catch ex As Exception
                PBErrorHandling(ex)
                Return False
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Returns the backend's Boolean, or False after a logged exception.
    ''' </summary>
    Public Function DeleteARCRows(ByVal [date] As Date) As Boolean
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getamq.of_deletearcrows([date])
            Catch ex As Exception
                PBErrorHandling(ex)
                Return False
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Unlike GetAmqRow, amq is passed by value here and selects the row. Only the other ten
    ''' arguments are filled.
    ''' </summary>
    Public Function GetAmqRowById(amq As Long, ByRef s As String,
                              ByRef crd As DateTime, ByRef cruser As String,
                              ByRef chd As DateTime, ByRef chuser As String,
                              ByRef type As String, ByRef status As Long,
                              ByRef statusdesc As String,
                              ByRef procstart As DateTime, ByRef proccount As Long) As Boolean
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getamq.of_getamqrowbyid(amq, s, crd,
                                  cruser, chd, chuser, type, status,
                                  statusdesc, procstart, proccount)
            Catch ex As Exception
                PBErrorHandling(ex)
                Return False
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Returns the backend's Boolean, or False after a logged exception.
    ''' </summary>
    Public Function HasMqStatusColumns() As Boolean
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getamq.of_newmqlogcolsexist()
            Catch ex As Exception
                PBErrorHandling(ex)
                Return False
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' As with other String lookups here, an exception reaches the caller as "-1".
    ''' </summary>
    Public Function LoadArc() As String
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getamq.of_loadarc()
            Catch ex As Exception
                PBErrorHandling(ex)
                Return -1
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' All eleven ByRef values are filled from the row the backend reads.
    ''' </summary>
    Public Function GetArcRow(ByRef amq As Long, ByRef s As String,
                              ByRef crd As DateTime, ByRef cruser As String,
                              ByRef chd As DateTime, ByRef chuser As String,
                              ByRef type As String, ByRef status As Long,
                              ByRef statusdesc As String,
                              ByRef procstart As DateTime, ByRef proccount As Long) As Boolean
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getamq.of_getarcrow(amq, s, crd,
                                  cruser, chd, chuser, type, status,
                                  statusdesc, procstart, proccount)
            Catch ex As Exception
                PBErrorHandling(ex)
                Return False
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Returns the backend's Boolean, or False after a logged exception.
    ''' </summary>
    Public Function UpdateProcCount(amq As Long, procCount As Long) As Boolean
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getamq.of_updateprocessingcount(amq, procCount)
            Catch ex As Exception
                PBErrorHandling(ex)
                Return False
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Returns the backend's count or code, or -1 after a logged exception.
    ''' </summary>
    Public Function LoadAmqWhere(where As String, dateto As Date) As Integer
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getamq.of_loadamqwhere(where, dateto)

            Catch ex As Exception
                PBErrorHandling(ex)
                Return -1
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Same as the two-argument overload, but without the date limit.
    ''' </summary>
    Public Function LoadAmqWhere(where As String) As Integer
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getamq.of_loadamqwhere(where)

            Catch ex As Exception
                PBErrorHandling(ex)
                Return -1
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Sends the message to the same backend call as PutOciOrder, without its logging. "-1" is
    ''' returned on an exception.
    ''' </summary>
    Public Function TestXML(getTestMsg As String) As String
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_ocibestellung(getTestMsg)
            Catch ex As Exception
                PBErrorHandling(ex)
                Return -1
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' The backend is asked twice and only the second answer is returned. asm is sent as a Long
    ''' without being narrowed.
    ''' </summary>
    Public Function GetArtikelsortimentTest(kompart As String, man As String, asmDes As String, asm As Long) As String
        SyncLock syncobj
            Try
                Me.ZENTENOR3NET.of_getartikelsortiment(kompart, man, asmDes, asm)

                Return Me.ZENTENOR3NET.of_getartikelsortiment(kompart, man, asmDes, asm)
            Catch ex As Exception
                PBErrorHandling(ex)
                Return -1
            End Try
        End SyncLock
    End Function


    ''' <summary>
    ''' Returns the backend's text, or "-1" after a logged exception.
    ''' </summary>
    Public Function GetA3ServiceVersion() As String
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getserviceversion()
            Catch ex As Exception
                PBErrorHandling(ex)
                Return -1
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Returns the backend's text, or "-1" after a logged exception.
    ''' </summary>
    Public Function GetHersteller(her As Long) As String
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_gethersteller(her)
            Catch ex As Exception
                PBErrorHandling(ex)
                Return -1
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Returns the backend's text, or "-1" after a logged exception.
    ''' </summary>
    Public Function GetWarengruppentyp(warenGrpTypID As Integer, type As CommunicationDataType) As String
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getwarengruppentyp(warenGrpTypID, type)
            Catch ex As Exception
                PBErrorHandling(ex)
                Return -1
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Returns the backend's text, or "-1" after a logged exception.
    ''' </summary>
    Public Function GetArtikelStatus(artstat As Integer) As String
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getartikelstatus(artstat)
            Catch ex As Exception
                PBErrorHandling(ex)
                Return -1
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Returns the backend's text, or "-1" after a logged exception.
    ''' </summary>
    Public Function GetPeriodStart() As String
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getperiodstartval()
            Catch ex As Exception
                PBErrorHandling(ex)
                Return -1
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Exceptions are logged and not passed on.
    ''' </summary>
    Public Sub SetPeriodStart(speriodStart As String)
        SyncLock syncobj
            Try
                Me.ZENTENOR3NET.of_setperiodstartval(speriodStart)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' The value it returns is one of the two AES inputs that GetKMPDataForPartnerId uses.
    ''' </summary>
    Public Function GetKundeS6800GSP() As String
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getkunde()
            Catch ex As Exception
                PBErrorHandling(ex)
                Return -1
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' The value it returns is the other AES input that GetKMPDataForPartnerId uses.
    ''' </summary>
    Public Function GetIVS6800GSP() As String
        SyncLock syncobj
            Try
                Return Me.ZENTENOR3NET.of_getiv()
            Catch ex As Exception
                PBErrorHandling(ex)
                Return -1
            End Try
        End SyncLock
    End Function

    Public Function GetKMPDataForPartnerId(ByRef srvid As Long, ByRef des As String, ByRef urlsrv As String, ByRef urlmuse As String,
        ByRef portmuse As Long, ByRef logid As String, ByRef logpasscrypt As String, ByRef logidmuse As String, ByRef musepwdcrypt As String,
        ByRef userfile As String, ByRef pwdfilecrypt As String, ByRef fileping As String, ByRef filelogin As String, ByRef filedoc As String,
        ByRef filelogout As String) As Long

        ' The backend fills all fifteen ByRef values. Its result is turned into a string and then
        ' back into a Long, and it is -1 after a logged exception.
        SyncLock syncobj
            Try
                Return CStr(Me.ZENTENOR3NET.of_getkmpdata(srvid, des, urlsrv, urlmuse, portmuse, logid, logpasscrypt, logidmuse, musepwdcrypt,
                       userfile, pwdfilecrypt, fileping, filelogin, filedoc, filelogout))
            Catch ex As Exception
                PBErrorHandling(ex)
                Return -1
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Loads the partner record by its description, the item's message partner id, and writes
    ''' it into item. Encrypted passwords are AES-decrypted with the values from
    ''' GetKundeS6800GSP and GetIVS6800GSP. The result is the backend's, converted through a
    ''' string, or -1 on an exception.
    ''' </summary>
    Public Function GetKMPDataForPartnerId(ByRef item As JALRERA.DataChannel.Common.CommunicationDataItem) As Long
        Dim ret As String
        Dim nv As New n_net_kmp()

        ' The description is set before the lock is taken, so only the backend lookup and the
        ' copying below run under it.
        nv.of_setdes(item.GetParnterID(CommunicationDataWhat.Message))
        Dim pwd As String
        Dim ivKundePw As String
        SyncLock syncobj
            Try
                ' Mind the pairing: pwd receives the GetIVS6800GSP value and ivKundePw receives
                ' the GetKundeS6800GSP value. Both are passed to AESDecrypt in that swapped order.
                pwd = Me.GetIVS6800GSP
                ivKundePw = Me.GetKundeS6800GSP
                ret = CStr(Me.ZENTENOR3NET.of_getkmpdata(nv))
            Catch ex As Exception
                PBErrorHandling(ex)
                ret = -1
            End Try

            ' Decryption runs outside the try block, so an exception from AESDecrypt reaches the
            ' caller. An empty ciphertext leaves that item field unchanged.
            If Not String.IsNullOrEmpty(nv.of_getlogpasscrypt()) Then
                item.userpwd = CryptorUtil.AESDecrypt(nv.of_getlogpasscrypt(), ivKundePw, pwd)
            End If

            If Not String.IsNullOrEmpty(nv.of_getmusepwdcrypt()) Then
                item.password = CryptorUtil.AESDecrypt(nv.of_getmusepwdcrypt(), ivKundePw, pwd)
            End If

            If Not String.IsNullOrEmpty(nv.of_getpwdfilecrypt()) Then
                item.pwdForFile = CryptorUtil.AESDecrypt(nv.of_getpwdfilecrypt(), ivKundePw, pwd)
            End If

            ' These fields are copied unconditionally, even after a failed lookup, and then hold
            ' whatever nv contains.
            item.login = nv.of_getlogidmuse()
            item.address = nv.of_geturlmuse()
            item.port = nv.of_getportmuse()
            item.userlogin = nv.of_getlogid()
            item.userpwdcrypt = nv.of_getlogpasscrypt()
            item.userForFile = nv.of_getuserfile()
            item.urlfilePing = nv.of_getfileping()
            item.urlfileLogin = nv.of_getfilelogin()
            item.urlfiledoc = nv.of_getfiledoc()
            item.urlfilelogout = nv.of_getfilelogout()

        End SyncLock
        Return ret

    End Function

    Public Function RowaOutputFinished(ByVal innerXml As String) As String
        SyncLock syncobj
            Try
                ' innerXml is not read. XDocument.ToString leaves out the declaration, so callers
                ' get only the Response element, with Type set to RowaOutputRequestMessage and
                ' Return set to 2.
                Dim xDoc = New XDocument(New XDeclaration("1.0", "UTF-8", "no"))
                xDoc.Add(New XElement("Response", New XElement("Type", "RowaOutputRequestMessage"), New XElement("Return", "2")))
                Return xDoc.ToString()

            Catch ex As Exception
                PBErrorHandling(ex)
                Return -1
            End Try
        End SyncLock
    End Function

    Public Function ExecuteRowa(ByVal kommpartner As String, ByVal xmlIn As String, ByRef xmlOut As String) As Integer
        Dim rc As Integer
        Dim sRes As String = ""
        Dim sProtokolXml As String = ""
        Dim xmlResultArr As String() = Nothing
        Dim nResultCount As Integer
        SyncLock syncobj
            xmlOut = ""
            Try
                ' Sends the request as partner 4. xmlOut is filled only when rc is 1 and there is
                ' exactly one result. Exceptions are swallowed without logging.
                rc = Execute(4, kommpartner, xmlIn, xmlResultArr, nResultCount, sRes, sProtokolXml)
                If rc = 1 AndAlso xmlResultArr.Count = 1 Then
                    xmlOut = xmlResultArr(0)
                End If
            Catch ex As Exception
            End Try
        End SyncLock
        Return rc
    End Function

    Public Function ExecuteSecurPharm(kommpartner As String, xmlIn As String, ByRef xmlOut As String) As Integer
        Dim rc As Integer
        SyncLock syncobj
            xmlOut = ""
            Try
                ' Sends the request as partner 5 through the single-output overload, which writes
                ' xmlOut directly.
                rc = Execute(5, kommpartner, xmlIn, xmlOut)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try

        End SyncLock
        Return rc
    End Function

    Public Function GetHandlingMessageMaxDate(mandant As Integer) As DateTime
        SyncLock syncobj
            Try
                ' With no Return in the catch, an exception yields the default DateTime value,
                ' DateTime.MinValue.
                Return Me.ZENTENOR3NET.of_spgethandlingmsgmaxdate(mandant)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End SyncLock
    End Function

    Public Function GetHandlingMessageRetievalDate() As DateTime
        SyncLock syncobj
            Try
                ' An exception yields DateTime.MinValue, because the catch block does not return a
                ' value.
                Return Me.ZENTENOR3NET.of_spgetlasthandlingmessageretrievaldate()
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End SyncLock
    End Function

    Public Function GetCachedNotifcations(offset As Long, mze As Long) As String
        SyncLock syncobj
            Try
                ' An exception gives Nothing, because the catch block does not return a value.
                Return Me.ZENTENOR3NET.of_spgetcachednotifications(offset, mze)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End SyncLock
    End Function

    Public Function IsVerificationRequired(ppn As String, gtin As String, chades As String, expiryDate As DateTime, serialNo As String, clientID As Integer) As Integer
        ' Stays -1 unless the backend answers without throwing.
        Dim ret As Integer = -1
        SyncLock syncobj
            Try
                ret = Me.ZENTENOR3NET.of_spisverificationrequired(ppn, gtin, chades, expiryDate, serialNo, clientID)
            Catch ex As Exception
                PBErrorHandling(ex)
            End Try
        End SyncLock
        Return ret
    End Function

End Class
