''' <summary>
''' Holds one SecurPharm pack request: the pack's identifying data (coding scheme, product code,
''' PZN, batch, expiry date, serial number), the client and server transaction GUIDs, and the action
''' to run. String properties format and parse the date and GUID fields for text and XML use. The
''' constructor fills a private table that links each numeric action code to an action name and an
''' API name. GetAPI and GetAktion look up that table by ActionCodeId, and GetAktionId looks it up
''' by Aktion, so the matching property must be set before either lookup. The expiry date can be
''' read as yyMMdd, as yyyy-MM-dd, or through an override string.
''' </summary>
Public Class SecurPharmDataRequest

#Region "Variables"
    Private m_Id As Integer
    Private m_Sno As Integer
    Private m_ProcessingCount As Integer
    Private m_ClientId As Integer
    Private m_PartnerType As String
    Private m_ActionCodeId As Integer
    Private m_Kodierschema As String
    Private m_Produktcode As String
    Private m_pzn As String
    Private m_Chargeninformation As String
    Private m_Verfallsdatum As DateTime
    ''' <summary>
    ''' Override text for ExpiryDateString; while it is null or empty, ExpiryDateString falls back
    ''' to the yyMMdd form of Verfallsdatum.
    ''' </summary>
    Private expiryDateCH As String
    Private m_Seriennummer As String
    ''' <summary>
    ''' Fixed value exposed through Softwarekennung and Softwarekennung_String; no setter changes
    ''' it.
    ''' </summary>
    Private m_Softwarekennung As Guid = Guid.Parse("e73a1297-22b2-4c65-92e4-17f47ac13e8d")
    Private m_ClientTransaktionscode As Guid
    Private m_Ruecknahme_TransaktionsnummerServer As Guid
    Private m_origin As String
    Private m_aktion As String
    ''' <summary>
    ''' The action-code table, filled once by the constructor with ids 2 to 5 and read by GetAPI,
    ''' GetAktion and GetAktionId.
    ''' </summary>
    Private m_actionCodeList As New List(Of SecurPharmActionCode)

#End Region
    Public Property Origin() As String
        Get
            Return m_origin
        End Get
        Set(ByVal value As String)
            m_origin = value
        End Set
    End Property

    Public Property Id() As Integer
        Get
            Return m_Id
        End Get
        Set(ByVal value As Integer)
            m_Id = value
        End Set
    End Property
    Public Property Sno() As Integer
        Get
            Return m_Sno
        End Get
        Set(ByVal value As Integer)
            m_Sno = value
        End Set
    End Property

    Public Property ProcessingCount() As Integer
        Get
            Return m_ProcessingCount
        End Get
        Set(ByVal value As Integer)
            m_ProcessingCount = value
        End Set
    End Property

    Public Property ClientId() As Integer
        Get
            Return m_ClientId
        End Get
        Set(ByVal value As Integer)
            m_ClientId = value
        End Set
    End Property

    Public Property PartnerType() As String
        Get
            Return m_PartnerType
        End Get
        Set(ByVal value As String)
            m_PartnerType = value
        End Set
    End Property

    Public Property ActionCodeId() As Integer
        Get
            Return m_ActionCodeId
        End Get
        Set(ByVal value As Integer)
            m_ActionCodeId = value
        End Set
    End Property

    Public Property Kodierschema() As String
        Get
            Return m_Kodierschema
        End Get
        Set(ByVal value As String)
            m_Kodierschema = value
        End Set
    End Property
    Public Property Produktcode() As String
        Get
            Return m_Produktcode
        End Get
        Set(ByVal value As String)
            m_Produktcode = value
        End Set
    End Property

    Public Property PZN() As String
        Get
            Return m_pzn
        End Get
        Set(ByVal value As String)
            m_pzn = value
        End Set
    End Property

    Public Property Chargeninformation() As String
        Get
            Return m_Chargeninformation
        End Get
        Set(ByVal value As String)
            m_Chargeninformation = value
        End Set
    End Property
    Public Property Verfallsdatum() As DateTime
        Get
            Return m_Verfallsdatum
        End Get
        Set(ByVal value As DateTime)
            m_Verfallsdatum = value
        End Set
    End Property
    Public ReadOnly Property Verfallsdatum_String() As String
        Get
            ' Comparing with Nothing tests against DateTime.MinValue, so an unset date gives ""
            ' rather than a formatted minimum date. A set date gives a two-digit year, then month,
            ' then day, for example "250331".
            If Date.Compare(Nothing, m_Verfallsdatum) <> 0 Then
                Return m_Verfallsdatum.ToString("yyMMdd")
            End If
            Return ""
        End Get
    End Property

    Public Property Verfallsdatum_XmlString() As String
        Get
            ' This form has no unset check, so an unset date returns "0001-01-01".
            Return m_Verfallsdatum.ToString("yyyy-MM-dd")
        End Get
        Set(value As String)
            ' A null or empty value leaves the stored date as it was. Any other value must match
            ' yyyy-MM-dd exactly, or ParseExact throws a FormatException.
            If Not String.IsNullOrEmpty(value) Then
                m_Verfallsdatum = DateTime.ParseExact(value, "yyyy-MM-dd", System.Globalization.DateTimeFormatInfo.InvariantInfo)
            End If
        End Set
    End Property
    Public Property ExpiryDateString() As String
        Get
            ' Only a null or empty override falls through to the formatted Verfallsdatum, which is
            ' itself "" when the date is unset.
            If String.IsNullOrEmpty(expiryDateCH) Then
                Return Verfallsdatum_String
            End If
            Return expiryDateCH
        End Get
        Set(value As String)
            expiryDateCH = value
        End Set
    End Property

    Public Property Seriennummer() As String
        Get
            Return m_Seriennummer
        End Get
        Set(ByVal value As String)
            m_Seriennummer = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only, so every request reports the same identifier from the field initializer.
    ''' </summary>
    ReadOnly Property Softwarekennung() As Guid
        Get
            Return m_Softwarekennung
        End Get
    End Property

    ReadOnly Property Softwarekennung_String() As String
        Get
            Return m_Softwarekennung.ToString()
        End Get
    End Property

    Public Property ClientTransaktionscode() As Guid
        Get
            Return m_ClientTransaktionscode
        End Get
        Set(ByVal value As Guid)
            m_ClientTransaktionscode = value
        End Set
    End Property
    ''' <summary>
    ''' The getter uses the default hyphenated GUID format. In the setter, a null or empty string
    ''' resets to Guid.Empty, and malformed text makes Guid.Parse throw a FormatException.
    ''' </summary>
    Public Property ClientTransaktionscode_String() As String
        Get
            Return m_ClientTransaktionscode.ToString()
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then
                m_ClientTransaktionscode = Nothing
            Else
                m_ClientTransaktionscode = Guid.Parse(value)
            End If
        End Set
    End Property

    Public Property Ruecknahme_TransaktionsnummerServer() As Guid
        Get
            Return m_Ruecknahme_TransaktionsnummerServer
        End Get
        Set(ByVal value As Guid)
            m_Ruecknahme_TransaktionsnummerServer = value
        End Set
    End Property
    ''' <summary>
    ''' Same string handling as ClientTransaktionscode_String: empty input resets to Guid.Empty, and
    ''' malformed input throws.
    ''' </summary>
    Public Property Ruecknahme_TransaktionsnummerServer_String() As String
        Get
            Return m_Ruecknahme_TransaktionsnummerServer.ToString()
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then
                m_Ruecknahme_TransaktionsnummerServer = Nothing
            Else
                m_Ruecknahme_TransaktionsnummerServer = Guid.Parse(value)
            End If
        End Set
    End Property


    Public Property Aktion() As String
        Get
            Return m_aktion
        End Get
        Set(ByVal value As String)
            m_aktion = value
        End Set
    End Property
    ''' <summary>
    ''' Maps action code ids to action and API names: 2 Verify, 3 Dispense, 4 UndoDispense, 5
    ''' Destroy. Dispense and Destroy both use the Decommission API. GetStatus and the ids 0 and 1
    ''' have no entry.
    ''' </summary>
    Public Sub New()
        m_actionCodeList.Add(New SecurPharmActionCode() With {.Id = 2, .Aktion = SecurPharmAction.Verify, .API = SecurPharmAPI.Verify})
        m_actionCodeList.Add(New SecurPharmActionCode() With {.Id = 3, .Aktion = SecurPharmAction.Dispense, .API = SecurPharmAPI.Decommission})
        m_actionCodeList.Add(New SecurPharmActionCode() With {.Id = 4, .Aktion = SecurPharmAction.UndoDispense, .API = SecurPharmAPI.UndoDecommission})
        m_actionCodeList.Add(New SecurPharmActionCode() With {.Id = 5, .Aktion = SecurPharmAction.Destroy, .API = SecurPharmAPI.Decommission})
    End Sub

    ''' <summary>
    ''' Find returns Nothing when no entry has the current ActionCodeId (for example the default 0),
    ''' and reading .API on it then throws a NullReferenceException. For ActionCodeId 5 the result
    ''' is "Decommission".
    ''' </summary>
    Public Function GetAPI() As String
        Return m_actionCodeList.Find(Function(x) x.Id = Me.ActionCodeId).API
    End Function
    ''' <summary>
    ''' Same lookup as GetAPI, returning the action name; for example ActionCodeId 4 gives
    ''' "UNDO_DISPENSE". An id with no entry throws in the same way.
    ''' </summary>
    Public Function GetAktion() As String
        Return m_actionCodeList.Find(Function(x) x.Id = Me.ActionCodeId).Aktion
    End Function
    ''' <summary>
    ''' Reverse lookup by action name: Aktion "DESTROY" gives 5. "GETSTATUS", or any name not in the
    ''' table, leaves Find with Nothing, and reading .Id then throws.
    ''' </summary>
    Public Function GetAktionId() As Integer
        Return m_actionCodeList.Find(Function(x) x.Aktion = Me.Aktion).Id
    End Function

    ''' <summary>
    ''' One row of the action-code table: id, action name and API name.
    ''' </summary>
    Private Class SecurPharmActionCode

#Region "Variables"
        Private m_id As Integer
        Private m_api As String
        Private m_aktion As String
#End Region
        Public Property Id() As Integer
            Get
                Return m_id
            End Get
            Set(ByVal value As Integer)
                m_id = value
            End Set
        End Property

        Public Property API() As String
            Get
                Return m_api
            End Get
            Set(ByVal value As String)
                m_api = value
            End Set
        End Property

        Public Property Aktion() As String
            Get
                Return m_aktion
            End Get
            Set(ByVal value As String)
                m_aktion = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' API names stored in the table's API column and returned by GetAPI.
    ''' </summary>
    Public Structure SecurPharmAPI
        Public Const Verify As String = "Verify"
        Public Const Decommission As String = "Decommission"
        Public Const UndoDecommission As String = "UndoDecommission"
    End Structure

    ''' <summary>
    ''' Action names compared against Aktion in GetAktionId. GetStatus is declared here but has no
    ''' table row.
    ''' </summary>
    Public Structure SecurPharmAction
        Public Const Verify As String = "VERIFY"
        Public Const Dispense As String = "DISPENSE"
        Public Const UndoDispense As String = "UNDO_DISPENSE"
        Public Const Destroy As String = "DESTROY"
        Public Const GetStatus As String = "GETSTATUS"
    End Structure

    ''' <summary>
    ''' Names of the two coding schemes.
    ''' </summary>
    Public Structure SecurPharmKodierschema
        Public Const PPN As String = "PPN"
        Public Const GTIN As String = "GTIN"
    End Structure

    ''' <summary>
    ''' Processing states. As the enum sets no explicit values, NewDb is 0 and each later member
    ''' counts up by one.
    ''' </summary>
    Public Enum Status
        NewDb
        Erledigt
        StartAPI
        FehlerSECURPHARM
        FehlerZENTENOR
    End Enum

End Class
