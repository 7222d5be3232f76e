Imports System.Net

''' <summary>
''' Response of one verification or decommission call. Dates and Guids each have a String twin
''' that converts from the wire format on set; the PZN's twin keeps the text.
''' </summary>
Public Class SecurPharmDataResponse

#Region "Definitions"
    ''' <summary>
    ''' Holds only constants. Each value is the exact code string, grouped as SP-0xx success, SP-1xx
    ''' system errors, SP-2xx input errors, SP-8xx access errors and SP-9xx server errors.
    ''' </summary>
    Structure ReturnCodes
        'ZENTENOR Return Codes
        Public Const ZENTENOR_MaxProcess As String = "ZENTENOR-002"
        Public Const ZENTENOR_RequestDataNotValid As String = "ZENTENOR-003"

        'NMBS Return Codes - Meldungen
        Public Const Verify_successful As String = "SP-001"
        Public Const DecommissionAction_successful As String = "SP-002"
        Public Const ProductMasterdata_requestSuccessful As String = "SP-003"
        Public Const TransactionStatus_requestSuccessful As String = "SP-004"
        Public Const Bulk_requestSuccessful As String = "SP-010"
        Public Const BulkStatus_requestSuccessful As String = "SP-011"
        Public Const BulkResult_requestSuccessful As String = "SP-012"
        Public Const Handling_requestSuccessfull As String = "SP-020"
        Public Const Handling_ActualDate_requestSuccessfull As String = "SP-021"
        Public Const UIparsing_requestSuccessfull As String = "SP-030"

        'NMBS Return Codes - Fehlermeldungen Systemfehler
        Public Const Service_NotAvailable As String = "SP-100" ' Dienst nicht verfügbar
        Public Const Productcode_NotAvailable As String = "SP-101" ' Produktcode nicht verfügbar
        Public Const Serialnumber_NotFound_NMVS As String = "SP-102" ' Seriennummer nicht gefunden - NMVS
        Public Const BulkTransaction_NotFound_System As String = "SP-103" ' BulkTransaktion nicht gefunden - System
        Public Const HandlingEvent_NotFound_System As String = "SP-104" ' HandlingEreignis nicht gefunden - System

        'NMBS Return Codes - Fehlermeldungen Input-Verify
        Public Const ClientTransactionID_NotValid_UUID As String = "SP-200" ' ClientTransaktionsID nicht valide - keine UUID
        Public Const PackIsAlreadyMarkedAsInactive_NMVS As String = "SP-201" ' Packung bereits als inaktiv markiert - NMVS

        Public Const Productcode_TooLong As String = "SP-202" ' Produktcode zu lang
        Public Const ProductcodeScheme_Missing As String = "SP-203" ' Produktcodeschema fehlt
        Public Const ProductcodeScheme_Invalid As String = "SP-204" ' Produktcodeschema ungültig
        Public Const ProductcodeScheme_PPN_InvalidChecksum As String = "SP-205" ' Produktcodeschema PPN, ungültige Checksumme
        Public Const ProductcodeScheme_GTIN_InvalidProductnumber As String = "SP-206" ' GTIN enthält eine ungültige PPN

        Public Const Batchnumber_TooLong As String = "SP-210" ' Chargennummer zu lang
        Public Const Batchnumber_NotValid_Base64Code As String = "SP-211" ' Chargennummer nicht valide, Base64Code
        Public Const WrongBatchnumber_differentNMVS As String = "SP-212" ' Chargennummer fehlerhaft, unterschiedliche Chargennummern NMVS
        Public Const Batchnumber_Missing As String = "SP-213" ' Chargennummer fehlt
        Public Const Invalid_ExpirationDate As String = "SP-215" ' Ungültiges Verfallsdatum
        Public Const WrongExpirationDate_differentNMVS As String = "SP-216" ' Fehlerhaftes Verfallsdatum, abweichendes Verfallsdatum NMVS
        Public Const ExpirationDate_Missing As String = "SP-217" ' Verfallsdatum fehlt

        Public Const Serialnumber_TooLong As String = "SP-220" ' Seriennummer zu lang
        Public Const Serialnumber_NotValid_Base64Code As String = "SP-221" ' Seriennummer nicht valide, Base64Code
        Public Const StateOfPack_DispensedExportedDestroyed As String = "SP-223" ' Packungszustand: ausgegeben, exportiert, vernichtet

        Public Const Invalid_CodingSchema As String = "SP-230" ' Ungültiges Kodierungsschema

        Public Const Product_AlreadyExpired As String = "SP-250" ' Produkt abgelaufen
        Public Const InvalidDecommissionAction As String = "SP-251" ' DecommissionAction nicht zulässig
        Public Const InvalidPackState_DecommissionAction As String = "SP-252" ' Paketzustand nicht erlaubend für Decommission
        Public Const DecommissionUndoActionFailed_PeriodIsExpired As String = "SP-253" ' UndoAction beim DecommissionAction abgelaufen (Zeitspanne überschritten)
        Public Const DecommissionUndoActionFailed_InitialAction_DifferentUser As String = "SP-254" ' Unzulässige UndoAction; DecommissionAction durchgeführt von abweichenden Benutzer
        Public Const DecommissionUndoActionFailed_ReferenceTransactionID_MissingOrInvalid As String = "SP-255" ' DecommissionAction undo fehlgeschlagen; Referenz-Transaktions-ID fehlt oder ungültig
        Public Const SerialnumberMissing As String = "SP-256" ' Seriennummer fehlt
        ''' <summary>
        ''' Requests listing more than 10000 serial numbers get this code.
        ''' </summary>
        Public Const MaximumSerialnumber_10000Exeeds As String = "SP-257" ' Maximale Anzahl Seriennummer mehr 10000 nicht zulässig
        Public Const FailedDecode_Datamatrix As String = "SP-258" ' Das Datamatrix konnte nicht decodiert werden!

        'NMBS Return Codes - Fehlermeldungen Zugriffsverletzung
        Public Const UnauthorizedAccess_NoToken As String = "SP-801" ' Unberechtigter Zugriff: kein Token vorhanden
        Public Const UnauthorizedAccess_InvalidTokenSignature As String = "SP-802" ' Unberechtigter Zugriff: ungültige Tokensignatur
        Public Const UnauthorizedAccess_UsernameNotValid As String = "SP-803" ' Unberechtigter Zugriff: Username ungültig
        Public Const UnauthorizedAccess_ClientSoftwareKey_MissingOrInvalid As String = "SP-804" ' Unberechtigter Zugriff: Client-Software-Key fehlt oder ungültig
        Public Const UnauthorizedAccess_FunctionNotAllowed As String = "SP-805" ' Unberechtigter Zugriff: Funktion nicht erlaubt
        Public Const UnauthorizedAccess_InvalidTokenScope As String = "SP-806" ' Unberechtigter Zugriff: Ungültiger Tokenumfang
        Public Const UnauthorizedAccess_InvalidToken As String = "SP-807" ' Unberechtigter Zugriff: Ungültiges Token

        'NMBS Return Codes - Fehlermeldungen Internal Server Error
        Public Const Unexpected_InternalServerError As String = "SP-900" ' Unerwarteter interner Serverfehler
        Public Const NMVS_NotAvailable_TryLater As String = "SP-901" ' NMVS vorrübergehend nicht verfügbar, später erneut versuchen!

    End Structure

#End Region

#Region "Properties"

    ' XML
    ' ----------------------------------------------
    Private m_xmlId As Integer
    Public Property XmlId() As Integer
        Get
            Return m_xmlId
        End Get
        Set(value As Integer)
            m_xmlId = value
        End Set
    End Property

    Private m_XmlMsg As String
    Public Property XmlMsg() As String
        Get
            Return m_XmlMsg
        End Get
        Set(value As String)
            m_XmlMsg = value
        End Set
    End Property

    ''' <summary>
    ''' Sets the XML id and message together so they describe the same result.
    ''' </summary>
    Public Sub XmlStatus(id As Integer, msg As String)
        XmlId = id
        XmlMsg = msg
    End Sub
    ' ----------------------------------------------

    Private m_Time As Integer
    Public Property Time() As Integer
        Get
            Return m_Time
        End Get
        Set(value As Integer)
            m_Time = value
        End Set
    End Property

    Private m_HttpStatusCode As HttpStatusCode
    ''' <summary>
    ''' Defaults to 0, which is not a defined HttpStatusCode member, until a value is assigned.
    ''' </summary>
    Public Property HttpStatusCode() As HttpStatusCode
        Get
            Return m_HttpStatusCode
        End Get
        Set(value As HttpStatusCode)
            m_HttpStatusCode = value
        End Set
    End Property

    Private m_CodeRueckmeldung As String
    Public Property CodeRueckmeldung() As String
        Get
            Return m_CodeRueckmeldung
        End Get
        Set(value As String)
            m_CodeRueckmeldung = value
        End Set
    End Property

    Private m_BeschreibungRueckmeldung As String
    Public Property BeschreibungRueckmeldung() As String
        Get
            Return m_BeschreibungRueckmeldung
        End Get
        Set(value As String)
            m_BeschreibungRueckmeldung = value
        End Set
    End Property

    Private m_IdHandlungsanweisung As String
    Public Property IdHandlungsanweisung() As String
        Get
            Return m_IdHandlungsanweisung
        End Get
        Set(value As String)
            m_IdHandlungsanweisung = value
        End Set
    End Property

    Private m_ClientTransaktionscode As Guid
    Public Property ClientTransaktionscode() As Guid
        Get
            Return m_ClientTransaktionscode
        End Get
        Set(value As Guid)
            m_ClientTransaktionscode = value
        End Set
    End Property

    Public Property ClientTransaktionscode_String() As String
        Get
            ' An unset Guid reads as an empty string rather than as all zeros.
            If m_ClientTransaktionscode = Guid.Empty Then
                ClientTransaktionscode_String = String.Empty
            Else
                ClientTransaktionscode_String = m_ClientTransaktionscode.ToString()
            End If
        End Get
        Set(value As String)
            ' Nothing or empty text, as returned by the getter, leaves the id unset. Guid.Parse
            ' throws on malformed text.
            If String.IsNullOrEmpty(value) Then
                m_ClientTransaktionscode = Guid.Empty
                Return
            End If
            m_ClientTransaktionscode = Guid.Parse(value)
        End Set
    End Property

    Private m_ServerTransaktionscode As Guid
    Public Property ServerTransaktionscode() As Guid
        Get
            Return m_ServerTransaktionscode
        End Get
        Set(value As Guid)
            m_ServerTransaktionscode = value
        End Set
    End Property

    Public Property ServerTransaktionscode_String() As String
        Get
            If m_ServerTransaktionscode = Guid.Empty Then
                ServerTransaktionscode_String = String.Empty
            Else
                ServerTransaktionscode_String = m_ServerTransaktionscode.ToString()
            End If
        End Get
        Set(value As String)
            ' Nothing or empty text, as returned by the getter, leaves the id unset. Guid.Parse
            ' throws on malformed text.
            If String.IsNullOrEmpty(value) Then
                m_ServerTransaktionscode = Guid.Empty
                Return
            End If
            m_ServerTransaktionscode = Guid.Parse(value)
        End Set
    End Property

    Private m_Produktcode As String
    Public Property Produktcode() As String
        Get
            Return m_Produktcode
        End Get
        Set(value As String)
            m_Produktcode = value
        End Set
    End Property

    Private m_Chargennummer As String
    Public Property Chargennummer() As String
        Get
            Return m_Chargennummer
        End Get
        Set(value As String)
            m_Chargennummer = value
        End Set
    End Property

    Private m_VerfallsdatumHersteller As DateTime
    Public Property VerfallsdatumHersteller() As DateTime
        Get
            Return m_VerfallsdatumHersteller
        End Get
        Set(value As DateTime)
            m_VerfallsdatumHersteller = value
        End Set
    End Property

    Public Property VerfallsdatumHersteller_String() As String
        Get
            ' Returns the full date and time in the current culture's format, not the YYMMDD
            ' input, so this output cannot be fed back into the setter.
            Return m_VerfallsdatumHersteller.ToString()
        End Get
        Set(value As String)
            If String.IsNullOrEmpty(value) Then
                ' Date.MinValue marks a missing date, which is the same value as a field that was
                ' never set.
                m_VerfallsdatumHersteller = Date.MinValue
                Return
            End If

            ' The manufacturer date arrives as YYMMDD and the year is taken as 2000 plus the first
            ' two digits, so only 2000 to 2099 can be expressed. A value shorter than two digits
            ' or with non-digits makes Convert.ToInt32 throw.
            Dim year As Integer = 2000 + Convert.ToInt32(Left(value, 2))
            Dim month As Integer = Convert.ToInt32(Mid(value, 3, 2))
            Dim day As Integer = Convert.ToInt32(Mid(value, 5))
            ' A day of 00 stands for the last day of the month. For example, "240200" becomes
            ' 2024-02-29 and "251100" becomes 2025-11-30.
            If day = 0 Then
                ' DaysInMonth throws ArgumentOutOfRangeException for a month outside 1 to 12,
                ' before any parsing is tried.
                day = DateTime.DaysInMonth(year, month)
            End If
            ' The date is rebuilt as yyyy-MM-dd and parsed with the invariant culture, so a day
            ' that does not exist in that month, such as 31 in April, throws FormatException
            ' instead of rolling over.
            m_VerfallsdatumHersteller = DateTime.ParseExact( _
                year.ToString("D4") & "-" & month.ToString("D2") & "-" & day.ToString("D2"), _
                "yyyy-MM-dd", System.Globalization.DateTimeFormatInfo.InvariantInfo)

        End Set
    End Property

    Private m_VerfallsdatumNMVS As DateTime
    Public Property VerfallsdatumNMVS() As DateTime
        Get
            Return m_VerfallsdatumNMVS
        End Get
        Set(value As DateTime)
            m_VerfallsdatumNMVS = value
        End Set
    End Property

    Public Property VerfallsdatumNMVS_String() As String
        Get
            Return m_VerfallsdatumNMVS.ToString()
        End Get
        Set(value As String)
            If String.IsNullOrEmpty(value) Then
                m_VerfallsdatumNMVS = Date.MinValue
                Return
            End If

            ' The NMVS date must already be in yyyy-MM-dd form with a real day. Day 00 is not
            ' accepted here, unlike the manufacturer format.
            m_VerfallsdatumNMVS = DateTime.ParseExact( _
                 value, "yyyy-MM-dd", System.Globalization.DateTimeFormatInfo.InvariantInfo)
        End Set
    End Property

    Private m_Pzn As String
    Public Property Pzn() As String
        Get
            Return m_Pzn
        End Get
        Set(value As String)
            m_Pzn =value
        End Set
    End Property

    Public Property Pzn_String() As String
        Get
            Return m_Pzn
        End Get
        Set(value As String)
            If String.IsNullOrEmpty(value) Then
                ' Empty input is stored as 0, which the getter then returns as "0".
                m_Pzn = "0"
                Return
            End If

            ' Stored as text, so the leading zero of "01234567" stays.
            m_Pzn = value
        End Set
    End Property

    Private m_Seriennummer As String
    Public Property Seriennummer() As String
        Get
            Return m_Seriennummer
        End Get
        Set(value As String)
            m_Seriennummer = value
        End Set
    End Property

    Private m_Status As String
    Public Property Status() As String
        Get
            Return m_Status
        End Get
        Set(value As String)
            m_Status = value
        End Set
    End Property

    ''' <summary>
    ''' Stays Nothing until a list is assigned, so callers must check before iterating.
    ''' </summary>
    Private m_AufzaehlungGrund As List(Of String)
    Public Property AufzaehlungGrund() As List(Of String)
        Get
            Return m_AufzaehlungGrund
        End Get
        Set(value As List(Of String))
            m_AufzaehlungGrund = value
        End Set
    End Property

    Private _Reason As String
    Public Property Reason() As String
        Get
            Return _Reason
        End Get
        Set(value As String)
            _Reason = value
        End Set
    End Property

#End Region

End Class
