' Connects to an Active Directory domain through ADSI and loads users, groups and organizational
' units into dictionaries keyed by object GUID. Init parses the connection string and stores
' server, NT domain, credentials and an optional group. It then binds once to check that the
' domain can be reached, and only after that success do the Fill methods do any work. Each Fill
' method passes its dictionary to FillCollection. That method either lists a container filtered by
' object class or, when a group is configured, walks that group's members and nested groups. The
' dictionaries stay filled until a later Fill clears them or Dispose empties them.
Imports System
Imports Microsoft.VisualBasic


''' <summary>
''' Holds the connection settings shared by every search; m_bInit gates all Fill calls and is set
''' only by a successful Init.
''' </summary>
Public Class LDAP
    Implements IDisposable


    ''' <summary>
    ''' Values are the ADSI objects themselves, keyed by their GUID string, so finding the same
    ''' object twice just overwrites one entry.
    ''' </summary>
    Private m_Users As New Dictionary(Of String, Object)
    Private m_Groups As New Dictionary(Of String, Object)
    Private m_OUs As New Dictionary(Of String, Object)
    Private m_sDomain As String
    Private m_sServer As String
    Private m_sNTDomain As String
    Private m_sUser As String
    Private m_sPW As String
    ''' <summary>
    ''' When set, user and group searches read the members of this group instead of listing a
    ''' container.
    ''' </summary>
    Private m_sFromGroup As String

    Private m_bInit As Boolean

    ''' <summary>
    ''' Returns True only when the bind in CheckDomain succeeds. A failed call leaves m_bInit and
    ''' earlier settings as they were, so a previous success still counts. Without a slash in
    ''' sDomain, the whole text is taken as the DN, and server, NT domain and group keep their
    ''' former values.
    ''' </summary>
    Public Function Init(Optional ByVal sDomain As String = "DC=obbetor,DC=de", _
             Optional ByVal sUser As String = Nothing, Optional ByVal sPW As String = Nothing) As Boolean

        Dim bRet As Boolean = False

        If Not String.IsNullOrEmpty(sDomain) Then

            ' InStr gives the slash position, and any non-zero position converts to True.
            If InStr(sDomain, "/") Then
                ' A /GRP= part takes priority over the fourth slash piece and is removed from the
                ' text before the remaining pieces are read, so it cannot shift their positions.
                m_sFromGroup = MPiece(sDomain, "/GRP=", 2)                      ' optional /GRP=<Gruppe>
                If m_sFromGroup <> "" Then sDomain = Replace(sDomain, "/GRP=" & m_sFromGroup, "")
                If m_sFromGroup = "" Then
                    m_sFromGroup = MPiece(sDomain, "/", 4)                      ' optional
                End If
                m_sServer = MPiece(sDomain, "/", 1)                             ' optional, Server
                m_sNTDomain = MPiece(sDomain, "/", 3)                           ' optional, NT-Domain
                sDomain = MPiece(sDomain, "/", 2)
                ' The short name from the DN is tried first, and the full DN is used only when
                ' no short name can be read from it.
                If String.IsNullOrEmpty(m_sNTDomain) Then m_sNTDomain = MP(MP(sDomain, "=", 2), ",", 1)
                If String.IsNullOrEmpty(m_sNTDomain) Then m_sNTDomain = sDomain ' optional, NT-Domain
            End If

            ' Empty arguments do not clear stored credentials, so a repeated Init without them
            ' keeps binding with the earlier user and password.
            If Not String.IsNullOrEmpty(sUser) Then m_sUser = sUser
            If Not String.IsNullOrEmpty(sPW) Then m_sPW = sPW
            If CheckDomain(sDomain) Then
                m_sDomain = sDomain
                bRet = True
                m_bInit = bRet
            End If

        End If

        Return bRet

    End Function

#Region " Public-Properties "
    ' ============================
    '        propertys
    ' ============================
    Public ReadOnly Property Users As Dictionary(Of String, Object)
        Get
            Return m_Users
        End Get
    End Property

    Public ReadOnly Property Groups As Dictionary(Of String, Object)
        Get
            Return m_Groups
        End Get
    End Property

    Public ReadOnly Property OUs As Dictionary(Of String, Object)
        Get
            Return m_OUs
        End Get
    End Property

    ''' <summary>
    ''' Builds one display name per loaded OU: nested OUs get their full OU path, and top-level OUs
    ''' get their Name.
    ''' </summary>
    Public ReadOnly Property OrganizationUnitList() As List(Of String)
        Get
            Dim lRet As New List(Of String)

            Dim sSection As String
            For Each o As ActiveDs.IADs In m_OUs.Values
                If Len(o.ADsPath) - Len(Replace(o.ADsPath, "OU=", Nothing)) > 3 Then
                    sSection = o.ADsPath
                    sSection = Mid(sSection, InStr(1, sSection, "://") + 3)
                    sSection = Left(sSection, InStr(1, sSection, ",DC=") - 1)
                Else
                    sSection = o.Name
                End If
                lRet.Add(sSection)
            Next

            Return lRet

        End Get
    End Property

    ''' <summary>
    ''' Loads users from CN=Users under the domain, or from sOU when given, or from the configured
    ''' group's members. The result reports whether the dictionary holds anything afterwards, so
    ''' before Init it reflects an earlier fill.
    ''' </summary>
    Public Function FillUser(Optional ByVal sOU As String = Nothing) As Boolean
        ' Anzahl der User in die Collection laden
        ' -------------------------------------
        Try
            If m_bInit Then
                FillCollection(m_Users, LDAPDataType.User, sOU)
            End If
            Return m_Users.Count > 0

        Catch
        End Try
        Return False
    End Function

    ''' <summary>
    ''' With bOnlyGroupOfOU False, a second pass adds the groups under CN=Users without clearing, so
    ''' the result merges both places. Entries found by both passes collapse onto their GUID. Pass
    ''' bClear False to add to groups loaded earlier.
    ''' </summary>
    Public Function FillGroup(Optional ByVal sOU As String = Nothing, Optional ByVal bOnlyGroupOfOU As Boolean = False, Optional ByVal bClear As Boolean = True) As Boolean
        ' Anzahl der Groups in die Collection laden
        ' -------------------------------------
        Try
            If m_bInit Then
                FillCollection(m_Groups, LDAPDataType.Group, sOU, bClear)
                If Not bOnlyGroupOfOU Then
                    sOU = "CN=Users"
                    FillCollection(m_Groups, LDAPDataType.Group, sOU, False)
                End If
            End If


            Return m_Groups.Count > 0

        Catch
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Starts at the domain DN itself; FillCollection recurses into each OU it finds, so the whole
    ''' OU tree is loaded.
    ''' </summary>
    Public Function FillOrganisationUnit() As Boolean
        ' Anzahl der OUs in die Collection laden
        ' -------------------------------------
        Try
            If m_bInit Then
                FillCollection(m_OUs, LDAPDataType.OU)
            End If


            Return m_OUs.Count > 0

        Catch
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Reads defaultNamingContext from the serverless rootDSE; if the lookup throws, the preset
    ''' literal is returned instead.
    ''' </summary>
    Public Function NamingContext() As String
        Dim s As String = Nothing
        Try
            s = "DC=xxxxx,DC=xx"        ' aus angefallen, ob es nicht mehr geht !?
            s = CType(GetObject("LDAP://rootDSE"), ActiveDs.IADs).Get("defaultNamingContext")
        Catch
        End Try
        Return s
    End Function

#End Region

    Protected Function CheckDomain(sDomain As String, Optional ByRef sError As String = Nothing) As Boolean

        CheckDomain = False
        Dim iObj As ActiveDs.IADsContainer = Nothing
        Try
            Dim dso As ActiveDs.IADsOpenDSObject = CType(GetObject("LDAP:"), ActiveDs.IADsOpenDSObject)
            If Not String.IsNullOrEmpty(m_sServer) Then sDomain = m_sServer & "/" & sDomain
            iObj = CType(dso.OpenDSObject("LDAP://" & sDomain, m_sUser, m_sPW, ActiveDs.ADS_AUTHENTICATION_ENUM.ADS_SECURE_AUTHENTICATION), ActiveDs.IADsContainer)

            If Not iObj Is Nothing Then CheckDomain = True

        Catch
            sError = CStr(Err.Number) & "   " & Err.Description
        Finally

        End Try

    End Function

#Region " User and Group Protected-Functions "
    ' ==========================================
    '      Users und Gruops nach Collection
    ' ==========================================
    ' NOTE: 29.9.08 GUID erwiesen als sicher


    ' ------------------------- FillCollection -----------------------
    Private Enum LDAPDataType
        User
        Group
        OU
    End Enum


    ''' <summary>
    ''' Shared search behind all Fill methods. sSubType is a relative DN put in front of the domain
    ''' DN, and sGroup falls back to the group from Init. Errors, including a missing group or
    ''' container, are logged and end the fill, keeping whatever was already added.
    ''' </summary>
    Private Sub FillCollection(ByRef oCol As Dictionary(Of String, Object), _
            ByVal nType As LDAPDataType, Optional ByVal sSubType As String = Nothing, Optional ByVal bClear As Boolean = True, Optional ByVal sGroup As String = "")

        Try

            Dim iObj As ActiveDs.IADsContainer
            Dim GObj As ActiveDs.IADsGroup
            Dim i As ActiveDs.IADs
            Dim sBaseUsers As String = Nothing
            Dim bGroup As Boolean
            Dim sObjectClass As String

            If bClear Then oCol.Clear()

            sObjectClass = Nothing
            If sGroup = "" Then sGroup = m_sFromGroup
            ' User and Group searches switch to walking members whenever a group name is known; OU
            ' searches always list containers.
            bGroup = nType <> LDAPDataType.OU And sGroup <> ""

            Select Case nType
                Case LDAPDataType.OU
                    sObjectClass = "organizationalUnit"        ' "organizationalUnit" oder "top"
                Case LDAPDataType.User
                    sObjectClass = "user"
                    sBaseUsers = "CN=Users"             ' OU selected in domain relation
                Case LDAPDataType.Group
                    sObjectClass = "group"
            End Select

            If m_bInit Then
                Dim sDomain As String = m_sDomain
                ' sSubType wins over CN=Users. For example, FillUser("OU=Staff") searches
                ' OU=Staff,<domain DN>, while FillUser() searches CN=Users,<domain DN>; group
                ' searches without sSubType start at the DN itself.
                If Not String.IsNullOrEmpty(sSubType) Then
                    sDomain = sSubType & "," & sDomain
                Else
                    If Not String.IsNullOrEmpty(sBaseUsers) Then
                        sDomain = sBaseUsers & "," & sDomain
                    End If
                End If
                ' check server only once
                If Not String.IsNullOrEmpty(m_sServer) AndAlso InStr(1, sDomain, m_sServer, CompareMethod.Text) = 0 Then sDomain = m_sServer & "/" & sDomain
                ' get ObjektContainer
                If bGroup Then
                    If InStr(sDomain, "/") > 0 Then
                        sDomain = MP(sDomain, "/", 1) & "/cn=" & sGroup & "," & Mid(sDomain, Len(MP(sDomain, "/", 1)) + 2)
                    Else
                        sDomain = "cn=" & sGroup & "," & sDomain
                    End If
                End If

                If bGroup Then
                    ' get Group and all Group-Members!
                    If Not String.IsNullOrEmpty(m_sUser) Then
                        GObj = CType(CType(GetObject("LDAP:"), ActiveDs.IADsOpenDSObject).OpenDSObject("LDAP://" & sDomain, m_sUser, m_sPW, ActiveDs.ADS_AUTHENTICATION_ENUM.ADS_SECURE_AUTHENTICATION), ActiveDs.IADsGroup)
                    Else
                        GObj = CType(GetObject("LDAP://" & sDomain), ActiveDs.IADsGroup)
                    End If

                    If Not GObj Is Nothing Then

                        ' Group searches include the configured group itself, so the result holds
                        ' at least that group when it exists.
                        If nType = LDAPDataType.Group Then
                            ' GRUPPE selbst aufnehmen!
                            i = GObj
                            oCol(i.GUID) = i
                            i = Nothing
                        End If

                        ' Direct members of the wanted class are added, and member groups are
                        ' followed recursively. For users this gathers members of nested groups;
                        ' for groups, every nested group is added too because its class matches.
                        For Each i In GObj.Members
                            If i.Class = sObjectClass Then oCol(i.GUID) = i
                            If i.Class = "group" Then FillCollectionGroup(CType(i, ActiveDs.IADsGroup), oCol, sObjectClass)
                        Next i

                    End If
                    i = Nothing
                    GObj = Nothing
                    iObj = Nothing

                Else

                    ' get Path-Object
                    If Not String.IsNullOrEmpty(m_sUser) Then
                        iObj = CType(CType(GetObject("LDAP:"), ActiveDs.IADsOpenDSObject).OpenDSObject("LDAP://" & sDomain, m_sUser, m_sPW, ActiveDs.ADS_AUTHENTICATION_ENUM.ADS_SECURE_AUTHENTICATION), ActiveDs.IADsContainer)
                    Else
                        iObj = CType(GetObject("LDAP://" & sDomain), ActiveDs.IADsContainer)
                    End If

                    If Not iObj Is Nothing Then
                        ' The filter limits enumeration to the wanted class; the class check below
                        ' still guards each entry that is added.
                        If Not String.IsNullOrEmpty(sObjectClass) Then iObj.Filter = New Object() {sObjectClass} ' Only specific Class User

                        For Each i In iObj
                            ' Add Element into Dictionary
                            If i.Class = sObjectClass Then oCol(i.GUID) = i
                            ' Each OU found is searched in turn, with its name put in front of the
                            ' current sub-path and bClear False. For example, OU=East inside
                            ' OU=Sales is searched as "OU=East, OU=Sales,<domain DN>".
                            Select Case nType
                                Case LDAPDataType.OU
                                    If Not String.IsNullOrEmpty(sSubType) Then
                                        FillCollection(oCol, LDAPDataType.OU, i.Name & ", " & sSubType, False)
                                    Else
                                        FillCollection(oCol, LDAPDataType.OU, i.Name, False)
                                    End If

                            End Select
                        Next i
                        i = Nothing
                    End If
                    iObj = Nothing
                End If

            End If

        Catch ex As Exception
            ' Logging replaces rethrowing, so callers learn of failures only through the
            ' dictionary contents.
            Log.[Error](ex)
        End Try

    End Sub

    ''' <summary>
    ''' Does not clear oCol. It adds members whose class equals sFilter and recurses into every
    ''' member group, each group once.
    ''' </summary>
    Public Sub FillCollectionGroup(ByRef oIADsGroup As ActiveDs.IADsGroup, oCol As Dictionary(Of String, Object), sFilter As String)
        ' Each call here starts a fresh visited set. Calls from FillCollection for different
        ' member groups therefore do not share it, and a group reachable from two of them is
        ' walked twice, overwriting the same entries.
        FillCollectionGroup(oIADsGroup, oCol, sFilter, New HashSet(Of String)(StringComparer.OrdinalIgnoreCase))
    End Sub

    Private Sub FillCollectionGroup(ByVal oIADsGroup As ActiveDs.IADsGroup, oCol As Dictionary(Of String, Object), sFilter As String, oSeen As HashSet(Of String))
        ' GROUP by FILLOCOL
        If Not oSeen.Add(oIADsGroup.GUID) Then Return
        For Each i As ActiveDs.IADs In oIADsGroup.Members
            If i.Class = sFilter Then oCol(i.GUID) = i
            If i.Class = "group" Then FillCollectionGroup(CType(i, ActiveDs.IADsGroup), oCol, sFilter, oSeen)
        Next i
    End Sub

    ''' <summary>
    ''' Set only by Init when the connection string has a slash; otherwise it stays Nothing or keeps
    ''' an earlier value.
    ''' </summary>
    Public ReadOnly Property NTDomain As String
        Get
            Return m_sNTDomain
        End Get
    End Property


#End Region


    ' IDisposable
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' Only the first call clears the three dictionaries, whatever the value of disposing;
        ' later calls do nothing.
        If Not Me.disposedValue Then
            m_Users.Clear()
            m_Groups.Clear()
            m_OUs.Clear()
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster korrekt zu implementieren.
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Ändern Sie diesen Code nicht. Fügen Sie Bereinigungscode in Dispose(ByVal disposing As Boolean) ein, der weiter oben
        ' folgt.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#Region " IDisposable Support "
    ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster korrekt zu implementieren.
    Private disposedValue As Boolean = False        ' Ermitteln redundanter Aufrufe
#End Region

End Class
