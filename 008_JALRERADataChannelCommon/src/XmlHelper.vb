' Reads, writes and builds the request and response XML messages of the data channel, all as
' shared helpers on one class. A request has a Request root holding a Type, an optional Notify
' flag, ID entries made of Key and Value pairs, a GUID, a MsgId and a User block. Most lookups try
' the unqualified path first and then fall back to a namespace bound to prefix x. Typed getters
' turn element text into integers, decimals, dates and booleans, and return defaults instead of
' throwing. Replies are Response documents with a Return code and a ReturnMessage, built by
' filling placeholders in a template string that the shared constructor prepares before any member
' is used.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Schema
Imports System.Xml.Xsl
Imports JALRERA.Common

''' <summary>
''' Holds only shared members: two nested classes of string constants, plus helpers that work
''' directly on XmlDocument, XDocument or plain strings.
''' </summary>
Public Class XmlHelper

    ''' <summary>
    ''' String constants for the message kinds carried in a request's Type element.
    ''' GetXmlTypeDefList collects every public constant here by reflection, so a new constant added
    ''' here also appears in that list.
    ''' </summary>
    Public Class XmlTypeDef
        Public Const Abgangsposition As String = "Abgangsposition"
        Public Const AbgangspositionDeleted As String = "AbgangspositionDeleted"
        Public Const Anforderung As String = "Anforderung"
        Public Const AnforderungEmpfangen As String = "AnforderungEmpfangen"
        Public Const Artikel As String = "Artikel"
        Public Const ChangeArtikel As String = "ChangeArtikel"
        Public Const Artikelsortiment As String = "ArtikelSortiment"
        Public Const Auftragsstatus As String = "Auftragsstatus"
        Public Const ChangeArtikelSortiment As String = "ChangeArtikelSortiment"
        Public Const ArtikelSortimentDelete As String = "ArtikelSortimentDelete"
        Public Const Bestandsdaten As String = "Bestandsdaten"
        Public Const Budgetdaten As String = "Budgetdaten"
        Public Const BudgetdatenEmpfangen As String = "BudgetdatenEmpfangen"
        Public Const DataImport As String = "DataImport"
        Public Const DataExport As String = "DataExport"
        Public Const Darreichungsform As String = "Darreichungsform"
        Public Const ChangeDarreichungsform As String = "ChangeDarreichungsform"
        Public Const Dokudaten As String = "Dokudaten"
        Public Const DokumentAbgangsbeleg As String = "DokumentAbgangsbeleg"
        Public Const EDIWareneingang As String = "EDIWareneingang"
        Public Const EDIWareneingangVerarbeitet As String = "EDIWareneingangVerarbeitet"
        Public Const Generika As String = "Generika"
        Public Const GetChargendaten As String = "GetChargendaten"
        Public Const GetVerrechnungspreise As String = "GetVerrechnungspreise"
        Public Const ChangeGenerika As String = "ChangeGenerika"
        Public Const Haus As String = "Haus"
        Public Const ChangeHaus As String = "ChangeHaus"
        Public Const Indikationsgruppe As String = "Indikationsgruppe"
        Public Const ChangeIndikationsgruppe As String = "ChangeIndikationsgruppe"
        Public Const Kostenart As String = "Kostenart"
        Public Const ChangeKostenart As String = "ChangeKostenart"
        Public Const Lagerbedingung As String = "Lagerbedingung"
        Public Const ChangeLagerbedingung As String = "ChangeLagerbedingung"
        Public Const Lieferadresse As String = "Lieferadresse"
        Public Const ChangeLieferadresse As String = "ChangeLieferadresse"
        Public Const Lieferant As String = "Lieferant"
        Public Const ChangeLieferant As String = "ChangeLieferant"
        Public Const Liefermeldung As String = "Liefermeldung"
        Public Const LiefermeldungEmpfangen As String = "LiefermeldungEmpfangen"
        Public Const Mitarbeiter As String = "Mitarbeiter"
        Public Const MitarbeiterChanged As String = "MitarbeiterChanged"
        Public Const MitarbeiterDeleted As String = "MitarbeiterDeleted"
        Public Const Preisdaten As String = "Preisdaten"
        Public Const Schrankdaten As String = "Schrankdaten"
        Public Const SchrankdatenChange As String = "SchrankdatenChange"
        Public Const SchrankdatenDelete As String = "SchrankdatenDelete"
        Public Const SchrankdatenAdd As String = "SchrankdatenAdd"
        Public Const SchrankdatenExternal As String = "Schrankdaten_external"
        Public Const StartUpdateVerrechnungspreise As String = "StartUpdateVerrechnungspreise"
        Public Const StartUpdateChargendaten As String = "StartUpdateChargendaten"
        Public Const Patient As String = "Patient"
        Public Const Umbuchung As String = "Umbuchung"
        Public Const UmbuchungEmpfangen As String = "UmbuchungEmpfangen"
        Public Const Verbrauchsdaten As String = "Verbrauchsdaten"
        Public Const Verpackungsform As String = "Verpackungsform"
        Public Const ChangeVerpackungsform As String = "ChangeVerpackungsform"
        Public Const Wareneingang As String = "Wareneingang"
        Public Const WareneingangChecked As String = "WareneingangChecked"
        Public Const Warengruppe As String = "Warengruppe"
        Public Const Warenabgangslieferscheine As String = "Warenabgangslieferscheine"
        Public Const WarenabgangslieferscheineEmpfangen As String = "WarenabgangslieferscheineEmpfangen"
        Public Const ChangeWarengruppe As String = "ChangeWarengruppe"
        Public Const Wirkstoff As String = "Wirkstoff"
        Public Const ChangeWirkstoff As String = "ChangeWirkstoff"
        Public Const Kostenstelleninventur As String = "Kostenstelleninventur"
        Public Const KostenstelleninventurUnterzeichnet As String = "KostenstelleninventurUnterzeichnet"
        ' A3-Webservice:
        Public Const OrbisArtikel As String = "Artikel_ORBIS"
        Public Const OrbisArtikelSortiment As String = "ArtikelSortiment_ORBIS"
        Public Const OrbisLieferant As String = "Lieferant_ORBIS"
        Public Const OciOrder As String = "OciOrder"
        Public Const A3ServiceVersion As String = "Version"

        'IDFakring:
        Public Const Version As String = "Version"
        Public Const Hersteller As String = "Hersteller"
        Public Const ChangeHersteller As String = "ChangeHersteller"
        Public Const OffeneBestellungen As String = "OffeneBestellungen"
        Public Const Warengruppentyp As String = "Warengruppentyp"
        Public Const Artikelstatus As String = "Artikelstatus"
        'Artikelstammabgleich
        Public Const Artikel_external As String = "Artikel_external"
        Public Const Artikel_EuL As String = "Artikel_EuL"
        Public Const Artikel_Torvorix As String = "Artikel_Torvorix"
        Public Const Artikel_IDPharma As String = "Artikel_IDPharma"
        Public Const Artikel_Mediconnect As String = "Artikel_Mediconnect"
        Public Const ArtikelSortiment_external As String = "ArtikelSortiment_external"
        Public Const ArtikelSortiment_EuL As String = "ArtikelSortiment_EuL"
        Public Const ArtikelSortiment_Torvorix As String = "ArtikelSortiment_Torvorix"
        Public Const ArtikelSortiment_IDPharma As String = "ArtikelSortiment_IDPharma"
        Public Const ArtikelSortiment_Mediconnect As String = "ArtikelSortiment_Mediconnect"
        'Rowa
        Public Const Barcode As String = "Barcode"
        Public Const RowaInputRequest As String = "RowaInputRequest"
        Public Const RowaInputFinished As String = "RowaInputFinished"
        Public Const RowaOutputRequestMessage As String = "RowaOutputRequestMessage"
        Public Const RowaIncompleteOutputs As String = "RowaIncompleteOutputs"
        Public Const RowaManualOutput As String = "RowaManualOutput"
        Public Const Warenabgangslieferschein As String = "Warenabgangslieferschein"
        Public Const BestellungCreated As String = "BestellungCreated"
        'Mellera
        Public Const Mellera_Anforderungsstellen As String = "Mellera_Anforderungsstellen"
        Public Const sqExtension As String = "sqExtension"
        Public Const WareneingangCreated As String = "WareneingangCreated"

        Public Const KommissionierungBereitstellen As String = "KommissionierungBereitstellen"
        Public Const ArtikelClrBereitstellen As String = "ArtikelClrBereitstellen"
        Public Const DruckeAbgangsbeleg As String = "DruckeAbgangsbeleg"

        Public Const LieferantenRetoure As String = "LieferantenRetoure"
    End Class

    ''' <summary>
    ''' Names used as keys of ID entries and as element names. GetLieferstelle and
    ''' GetKommunikationsPartner look up their ID entries by the Lieferstelle and
    ''' Kommunikationspartner values.
    ''' </summary>
    Public Class XmlKeyDef
        Public Const Request As String = "Request"
        Public Const Response As String = "Response"
        Public Const Abgangsbelegnummer As String = "Abgangsbelegnummer"
        Public Const Abgangsbelegposition As String = "Abgangsbelegposition"
        Public Const AnfDatum As String = "AnfDatum"
        Public Const AnforderID As String = "AnforderID"
        Public Const Anfordernummer As String = "Anfordernummer"
        Public Const Anforderposition As String = "Anforderposition"
        Public Const Artikel As String = "Artikel"
        Public Const Artikelsortiment As String = "Artikelsortiment"
        Public Const ArtikelsortimentID As String = "ArtikelsortimentID"
        Public Const Artikelstatus As String = "Artikelstatus"
        Public Const BelegNummer As String = "BelegNummer"
        Public Const BelegNummer_extern As String = "BelegNummer_extern"
        Public Const Darreichungsform As String = "Darreichungsform"
        Public Const DataExportID As String = "DataExportID"
        Public Const DataImportID As String = "DataImportID"
        Public Const Dateiname As String = "Dateiname"
        Public Const Debug As String = "Debug"
        Public Const FaktorAeGe As String = "FaktorAeGe"
        Public Const Fallnummer As String = "Fallnummer"
        Public Const FallAktiv As String = "FallAktiv"
        Public Const Generika As String = "Generika"
        Public Const Geburtsdatum As String = "Geburtsdatum"
        Public Const Haus As String = "Haus"
        Public Const HausNummer As String = "HausNummer"
        Public Const Hersteller As String = "Hersteller"
        Public Const Indikationsgruppe As String = "Indikationsgruppe"
        Public Const IntArtNr As String = "IntArtNr"
        Public Const Kommunikationspartner As String = "Kommunikationspartner"
        Public Const Kostenart As String = "Kostenart"
        Public Const Kostenstelle As String = "Kostenstelle"
        Public Const Kostenstelleninventur As String = "Kostenstelleninventur"
        Public Const Lagerbedingung As String = "Lagerbedingung"
        Public Const Lieferadresse As String = "Lieferadresse"
        Public Const Lieferant As String = "Lieferant"
        Public Const Lieferstelle As String = "Lieferstelle"
        Public Const Paketnummer As String = "Paketnummer"
        Public Const Patientenname As String = "Patientenname"
        Public Const Schluessel As String = "Schluessel"
        Public Const SchrankBarcode As String = "SchrankBarcode"
        Public Const Schrankdaten As String = "SchrankDaten"
        Public Const Type As String = "Type"
        Public Const Umbuchung As String = "Umbuchung"
        Public Const Verbuchen As String = "verbuchen"
        Public Const Verpackungsform As String = "Verpackungsform"
        Public Const WareneingangBelegnummer As String = "WareneingangBelegnummer"
        Public Const Warengruppe As String = "Warengruppe"
        Public Const Wirkstoff As String = "Wirkstoff"
        Public Const Warengruppentyp As String = "Warengruppentyp"

        Public Const Gen As String = "GEN"
        Public Const test As String = "test"
    End Class

    ''' <summary>
    ''' Copies the whole document into a new XDocument by streaming it through a navigator reader.
    ''' The two objects are separate trees afterwards, so later edits to one do not reach the other.
    ''' </summary>
    Public Shared Function ToXDocument(ByVal xmldoc As XmlDocument) As XDocument
        Dim xd As XDocument
        xd = XDocument.Load(xmldoc.CreateNavigator().ReadSubtree())
        Return xd
    End Function

    ''' <summary>
    ''' Builds a separate XmlDocument by reading the XDocument node by node. ChangeUserValue uses
    ''' this conversion and its counterpart to edit an XDocument with the XmlDocument-based helpers.
    ''' </summary>
    Public Shared Function ToXmlDocument(ByVal xdoc As XDocument) As XmlDocument
        Dim xmldoc As New XmlDocument
        xmldoc.Load(xdoc.CreateReader())
        Return xmldoc
    End Function

    ''' <summary>
    ''' The returned element belongs to a new throwaway XmlDocument, so it has to be imported into a
    ''' target document before it can be appended there. TryCast yields Nothing if the node that was
    ''' read is not an element.
    ''' </summary>
    Public Shared Function ToXmlElement(ByVal xelement As XElement) As XmlElement
        Dim rootNode = New XmlDocument().ReadNode(xelement.CreateReader())
        Return TryCast(rootNode, XmlElement)
    End Function

    ''' <summary>
    ''' Copies the element and its subtree into a standalone XElement through a navigator reader.
    ''' </summary>
    Public Shared Function ToXElement(ByVal xmlelement As XmlElement) As XElement
        Dim xd As XElement
        xd = XElement.Load(xmlelement.CreateNavigator().ReadSubtree())
        Return xd
    End Function

    ''' <summary>
    ''' Rewrites the caller's string in place through ByRef. Each umlaut and the sharp s becomes its
    ''' two-letter spelling, and capitals become two capitals, so "Größe" becomes "Groesse" and
    ''' "Äpfel" becomes "AEpfel". No replacement creates text that a later one matches, so the order
    ''' of the steps does not matter.
    ''' </summary>
    Public Shared Sub ReplaceGermanSigns(ByRef xml As String)
        xml = xml.Replace("ä", "ae")
        xml = xml.Replace("ö", "oe")
        xml = xml.Replace("ü", "ue")
        xml = xml.Replace("Ä", "AE")
        xml = xml.Replace("Ö", "OE")
        xml = xml.Replace("Ü", "UE")
        xml = xml.Replace("ß", "ss")
    End Sub

    ''' <summary>
    ''' Methode zur Abfrage aller Konstanten die zum Befüllen der XML-Nachrichten benötigt werden (werden zum Testen vewendet)
    ''' </summary>
    ''' <returns>Liste mit allen Konstanten aus der Klasse XmlTypeDef</returns>
    Public Shared Function GetXmlTypeDefList() As List(Of String)
        ' Reflects over public static fields. Const members are static literal fields, so each
        ' constant of XmlTypeDef is returned as its string value. The order follows GetFields and
        ' is not sorted, and repeated values are kept.
        Dim typeDef As Type = GetType(XmlTypeDef)
        Dim fields As Reflection.FieldInfo() =
            typeDef.GetFields(Reflection.BindingFlags.FlattenHierarchy Or
                              Reflection.BindingFlags.Static Or
                              Reflection.BindingFlags.Public)
        Dim l As List(Of String) = New List(Of String)

        For Each field As Reflection.FieldInfo In fields
            l.Add(CStr(field.GetValue(Nothing)))
        Next
        Return l
    End Function

    ''' <summary>
    ''' Returns Nothing when the attribute is missing, unless a default is passed. An attribute that
    ''' is present but empty returns the empty string, not the default.
    ''' </summary>
    Public Shared Function GetAttrib(ByVal elem As XmlElement, ByVal name As String, Optional ByVal defaultValue As String = Nothing) As String
        Dim attrib As XmlAttribute = elem.Attributes(name)
        If Not (attrib Is Nothing) Then
            Return attrib.Value
        End If
        Return defaultValue
    End Function

    ''' <summary>
    ''' The path is evaluated relative to the root element, so "Type" finds /Request/Type.
    ''' DirectCast throws if the first match is not an element, for example an attribute. A missing
    ''' node passes Nothing through to the node overload, which then applies the default.
    ''' </summary>
    Public Shared Function GetValue(ByVal xmlDoc As XmlDocument, ByVal nodeName As String, Optional ByVal defaultValue As String = "") As String
        Return GetValue(DirectCast(xmlDoc.DocumentElement.SelectSingleNode(nodeName), XmlElement), defaultValue)
    End Function

    ''' <summary>
    ''' Always appends a new child rather than replacing one with the same name, so two calls give
    ''' two elements. The result is True only on success. When the parent path matches nothing, or
    ''' the append fails, the function ends without a Return and yields False.
    ''' </summary>
    Public Shared Function SetValue(ByVal xml As XmlDocument, ByVal nodeParent As String, ByVal nodeKey As String, ByVal nodeValue As String) As Boolean
        Dim parent As XmlNode = xml.SelectSingleNode(nodeParent)
        If Not (parent Is Nothing) Then
            Try
                Dim node As XmlElement = xml.CreateElement(nodeKey)
                node.InnerText = nodeValue
                parent.AppendChild(node)
                Return True
            Catch ex As Exception
                Log.Info(ex.Message)
            End Try
        End If
    End Function

    ''' <summary>
    ''' Reads the value of the first child node, which is the text for an element like
    ''' &lt;Type&gt;X&lt;/Type&gt;. Only that first node counts, unlike InnerText, and a child
    ''' element gives Nothing. The default is used only if it is non-empty. So GetValue(&lt;A/&gt;,
    ''' "x") returns "x", while GetValue(&lt;A/&gt;) returns Nothing, not "".
    ''' </summary>
    Public Shared Function GetValue(ByVal node As XmlNode, Optional ByVal defaultValue As String = "") As String
        Dim value As String = Nothing
        Try
            If (Not (node Is Nothing)) AndAlso (Not (node.FirstChild Is Nothing)) Then
                value = node.FirstChild.Value
            End If
        Catch ex As Exception
            value = Nothing
        End Try
        If String.IsNullOrEmpty(value) And Not String.IsNullOrEmpty(defaultValue) Then
            value = defaultValue
        End If
        Return value
    End Function

    ''' <summary>
    ''' Parses xs:dateTime text in local-time mode. A missing node, empty text or unparsable text
    ''' yields Nothing. So does a parse result equal to a default DateTime, so "0001-01-01T00:00:00"
    ''' is treated as no date.
    ''' </summary>
    Public Shared Function GetValueDate(ByVal node As XmlNode) As Nullable(Of DateTime)
        Dim value As Nullable(Of DateTime) = Nothing
        Try
            If Not (node Is Nothing) Then
                value = XmlConvert.ToDateTime(GetValue(node, ""), Xml.XmlDateTimeSerializationMode.Local)
                If value.Equals(New DateTime) Then
                    value = Nothing
                End If
            End If
        Catch ex As Exception
            value = Nothing
        End Try
        Return value
    End Function

    ''' <summary>
    ''' XmlConvert parses culture-invariant integers only, so "42" gives 42, while "4.0" or "1,000"
    ''' fall back to nVal. An empty element gives Nothing from GetValue; ToInt32 rejects that, so
    ''' the result is also nVal.
    ''' </summary>
    Public Shared Function GetValueInt(ByVal node As XmlNode, Optional ByVal nVal As Integer = 0) As Integer
        Dim value As Integer = nVal
        Try
            If Not (node Is Nothing) Then
                value = XmlConvert.ToInt32(GetValue(node))
            End If
        Catch ex As Exception
            value = nVal
        End Try
        Return value
    End Function

    ''' <summary>
    ''' Same fallback rule as GetValueInt, but for Long. Empty text is checked first, so in that
    ''' case the default comes back without an exception being raised.
    ''' </summary>
    Public Shared Function GetValueLongVorgabe(ByVal node As XmlNode, ByVal vorgabe As Long) As Long
        Dim value As Long = vorgabe
        Dim svalue As String = GetValue(node)
        If Not String.IsNullOrEmpty(svalue) Then
            Try
                value = XmlConvert.ToInt64(svalue)
            Catch ex As Exception
                value = vorgabe
            End Try
        Else
            value = vorgabe
        End If

        Return value
    End Function

    ''' <summary>
    ''' Accepts a comma as decimal separator by swapping it for a dot before the invariant parse:
    ''' "12,5" gives 12.5. Text with both separators, such as "1.234,5", becomes "1.234.5", fails,
    ''' and returns 0. Missing or empty text also returns 0, so 0 cannot be told apart from a failed
    ''' read.
    ''' </summary>
    Public Shared Function GetValueDecimal(ByVal node As XmlNode) As Decimal
        Dim value As Decimal
        Try
            Dim myValue As String = GetValue(node)
            If Not myValue = "" Then
                myValue = myValue.Replace(",", ".")
                value = XmlConvert.ToDecimal(myValue)
            End If
        Catch ex As Exception
            value = Nothing
        End Try
        Return value
    End Function

    ''' <summary>
    ''' Unlike GetValueDecimal, returns Nothing for missing, blank or unparsable text, so callers
    ''' can tell an absent value from zero. Surrounding spaces are trimmed and a comma is read as
    ''' the decimal point, so " 7,25 " gives 7.25.
    ''' </summary>
    Public Shared Function GetValueNullableDecimal(ByVal node As XmlNode) As Decimal?
        Try
            Dim myValue As String = GetValue(node)
            If Not myValue Is Nothing AndAlso Not myValue.Trim() = "" Then
                myValue = myValue.Replace(",", ".").Trim()
                Return XmlConvert.ToDecimal(myValue)
            End If
        Catch ex As Exception
            Return Nothing
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' XmlConvert.ToBoolean accepts "true", "false", "1" and "0" in lower case, so "TRUE" or "yes"
    ''' throw and fall back. A missing node or rejected text returns Original, or False when
    ''' Original has no value.
    ''' </summary>
    Public Shared Function GetValueBoolean(ByVal node As XmlNode, ByVal Original As Boolean?) As Boolean
        Try
            If node Is Nothing Then
                Return Original.GetValueOrDefault(False)
            End If
            Return XmlConvert.ToBoolean(GetValue(node))
        Catch ex As Exception
            Return Original.GetValueOrDefault(False)
        End Try
    End Function

    ''' <summary>
    ''' Same conversion without a fallback parameter: anything missing, or anything XmlConvert does
    ''' not accept, counts as False.
    ''' </summary>
    Public Shared Function GetValueBoolean(ByVal node As XmlNode) As Boolean
        Try
            If node Is Nothing Then
                Return False
            End If
            Return XmlConvert.ToBoolean(GetValue(node))
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Compiles the stylesheet read from the stream on every call and returns the transformed
    ''' output as one string. The caller keeps the stream. Readers created over a stream do not
    ''' close their input by default, so closing the reader here leaves the stream open.
    ''' </summary>
    Public Shared Function PerformXSLTransform(ByVal doc As Xml.XmlDocument, ByVal XSLLocation As System.IO.Stream) As String
        ' Instantiate the reader and the XSLT object.
        Dim myXmlReader As XmlReader = XmlReader.Create(XSLLocation)
        Dim myXlsTransform As XslCompiledTransform = New XslCompiledTransform

        ' Create xml writer
        Dim myStringBuilder As New StringBuilder
        Dim myXmlWriter As XmlWriter = XmlWriter.Create(myStringBuilder)

        ' Load the XSLT and transform the document.
        myXlsTransform.Load(myXmlReader)
        myXlsTransform.Transform(doc, myXmlWriter)
        myXlsTransform = Nothing
        Dim xml As String = myStringBuilder.ToString

        myXmlWriter.Close()
        myXmlReader.Close()

        Return xml
    End Function

    ''' <summary>
    ''' Serialises the whole document without indentation, including any declaration node it holds.
    ''' The result is assigned to the function name before the writer is closed.
    ''' </summary>
    Public Shared Function ToXMLString(ByVal doc As XmlDocument) As String
        Dim sw As New IO.StringWriter
        Dim xw As New XmlTextWriter(sw)
        doc.WriteTo(xw)
        ToXMLString = sw.ToString
        xw.Close()
        xw = Nothing
        sw = Nothing
    End Function

    ''' <summary>
    ''' Does not throw on bad input. On a parse failure it logs the error together with the message
    ''' text and returns an empty XmlDocument with ok set to False, so callers must check ok before
    ''' reading the document.
    ''' </summary>
    Public Shared Function ToXmlDocument(ByVal message As String, ByRef ok As Boolean) As XmlDocument
        Dim doc As New XmlDocument
        Try
            doc.LoadXml(message)
            ok = True
        Catch ex As Exception
            ' Nothing or an empty message is replaced only for the log entry; the returned
            ' document is empty in both cases.
            If (message = Nothing) Then
                message = TM.Text("Leer", Nothing)
            End If
            Log.ErrorFormat(TM.Text("WS.XmlNotValidInfo", Nothing), New Object() {ex.Message, message})
            ok = False
        End Try
        Return doc
    End Function

    ''' <summary>
    ''' Parse errors in the string are not caught here and reach the caller as exceptions. Only
    ''' schema violations are reported through parsingError.
    ''' </summary>
    Public Shared Function IsValidXML(xml As String, validationFile As String, ByRef parsingError As String) As Boolean

        Dim _doc As New XmlDocument
        _doc.LoadXml(xml)
        Return IsValidXML(_doc, validationFile, parsingError)
    End Function

    ''' <summary>
    ''' Looks for the schema file in a Schema folder beside the application. If it does not exist,
    ''' the document counts as valid and is not checked. Every validation message, warnings
    ''' included, is collected and joined with new lines. parsingError is left untouched when the
    ''' document passes.
    ''' </summary>
    Public Shared Function IsValidXML(xmlDoc As XmlDocument, validationFile As String, ByRef parsingError As String) As Boolean
        Dim validXML As Boolean = True
        Dim pathToValidationFile As String

        pathToValidationFile = IO.Path.Combine(My.Application.Info.DirectoryPath, "Schema", validationFile)
        If (IO.File.Exists(pathToValidationFile)) Then
            ' The empty namespace argument expects a schema without a target namespace. The schema
            ' is added to the document's own schema set, so it stays attached to the document
            ' after the call.
            xmlDoc.Schemas.Add("", pathToValidationFile)
            xmlDoc.Schemas.Compile()
            Dim validationErrors As List(Of String) = New List(Of String)
            xmlDoc.Validate(Sub(sender As Object, args As ValidationEventArgs) validationErrors.Add(args.Message))
            If (validationErrors.Count > 0) Then
                validXML = False
                parsingError = String.Join(vbNewLine, validationErrors)
            End If
        End If

        Return validXML
    End Function

    ''' <summary>
    ''' Looks for an unqualified /Request/Type first. If there is none, it looks for a Type in the
    ''' namespace bound to prefix x, under a Request anywhere in the document. Returns the element's
    ''' first text, or the fixed string "undefinded" when neither is found or the element is empty.
    ''' </summary>
    Public Shared Function GetRequestType(ByVal xml As XmlDocument) As String
        Dim nsmgr As New XmlNamespaceManager(xml.NameTable)
        nsmgr.AddNamespace("x", "http://www.obbetor.de")

        Dim nodeType As XmlNode = xml.SelectSingleNode("/Request/Type")

        If nodeType Is Nothing Then
            nodeType = xml.SelectSingleNode("//x:Request/x:Type", nsmgr)
        End If

        If Not nodeType Is Nothing AndAlso nodeType.FirstChild IsNot Nothing Then
            Return nodeType.FirstChild.Value
        Else
            Return "undefinded"
        End If
    End Function

    ''' <summary>
    ''' Checks only the unqualified path. The value is compared with "TRUE" without upper-casing,
    ''' unlike GetRequestNotify. No HTML element means False.
    ''' </summary>
    Public Shared Function GetRequestHTML(ByVal xml As XmlDocument) As Boolean
        Dim nodeType As XmlNode = xml.SelectSingleNode("/Request/HTML")
        If Not nodeType Is Nothing Then
            Return nodeType.FirstChild.Value = "TRUE"
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' A message counts as a notification exactly when GetRequestNotify is True.
    ''' </summary>
    Public Shared Function IsNotify(ByVal xml As XmlDocument) As Boolean
        Return GetRequestNotify(xml)
    End Function

    ''' <summary>
    ''' Complement of IsNotify, so a message without a Notify element is a request. Removing Notify
    ''' through NotifyToQuery turns a notification into a request.
    ''' </summary>
    Public Shared Function IsRequest(ByVal xml As XmlDocument) As Boolean
        Return Not GetRequestNotify(xml)
    End Function

    ''' <summary>
    ''' Same two-step lookup as GetRequestType, here for Notify. The value is upper-cased before the
    ''' comparison, so "true", "True" and "TRUE" all count.
    ''' </summary>
    Public Shared Function GetRequestNotify(ByVal xml As XmlDocument) As Boolean
        Dim nsmgr As New XmlNamespaceManager(xml.NameTable)
        nsmgr.AddNamespace("x", "http://www.obbetor.de")

        Dim nodeType As XmlNode = xml.SelectSingleNode("/Request/Notify")

        If nodeType Is Nothing Then
            nodeType = xml.SelectSingleNode("//x:Request/x:Notify", nsmgr)
        End If

        If Not nodeType Is Nothing Then
            Return nodeType.FirstChild.Value.ToUpper = "TRUE"
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Value of the ID entry whose key is Lieferstelle, or Nothing if the request has no such
    ''' entry.
    ''' </summary>
    Public Shared Function GetLieferstelle(ByVal xml As XmlDocument) As String
        Return GetIDValue(xml, XmlKeyDef.Lieferstelle)
    End Function

    ''' <summary>
    ''' Value of the ID entry whose key is Kommunikationspartner, or Nothing if the request has no
    ''' such entry.
    ''' </summary>
    Public Shared Function GetKommunikationsPartner(ByVal xml As XmlDocument) As String
        Return GetIDValue(xml, XmlKeyDef.Kommunikationspartner)
    End Function

    ''' <summary>
    ''' Turns each /Request/ID entry into a key and value pair. StringDictionary stores keys in
    ''' lower case, so lookups ignore case, and a repeated key keeps the value of its last entry. An
    ''' entry without a Value maps to the empty string. An entry without a Key is skipped, because
    ''' its exception is swallowed.
    ''' </summary>
    Public Shared Function GetIdMap(ByVal xml As XmlDocument) As StringDictionary
        Dim nodeList As XmlNodeList = xml.SelectNodes("/Request/ID")
        Dim retVal As New StringDictionary
        Dim sIDPart As String

        For Each node As XmlNode In nodeList
            sIDPart = ""
            Try
                sIDPart = node("Value").FirstChild.Value
            Catch ex As Exception
            End Try
            Try
                retVal(node("Key").FirstChild.Value) = sIDPart
            Catch ex As Exception
            End Try
        Next node

        Return retVal
    End Function

    ''' <summary>
    ''' Joins the Value texts of all ID entries with slashes, in document order. For example,
    ''' entries A, one without a Value, and C give "A//C". No entries at all give the empty string.
    ''' </summary>
    Public Shared Function GetIdValueString(ByVal xml As XmlDocument) As String
        Dim result As String = ""
        Try
            Dim nodeList As XmlNodeList = xml.SelectNodes("/Request/ID")
            Dim sIDPart As String

            For Each node As XmlNode In nodeList
                If result <> "" Then
                    result &= "/"
                End If
                Try
                    sIDPart = node("Value").FirstChild.Value
                Catch ex As Exception
                    sIDPart = ""
                End Try
                result &= sIDPart
            Next
        Catch ex As Exception
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Returns the Value of the first ID entry whose Key text equals key, or Nothing when no entry
    ''' matches. SetIdValue only appends, so an older entry with the same key wins over one added
    ''' later. An entry with an empty Value also yields Nothing.
    ''' </summary>
    Public Shared Function GetIDValue(ByVal xml As XmlDocument, ByVal key As String) As String
        Dim result As String = Nothing
        Dim nodeList As XmlNodeList = xml.SelectNodes("/Request/ID")
        For Each node As XmlNode In nodeList
            If GetValue(node("Key")) = key Then
                result = GetValue(node("Value"))
                Exit For
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' Checks only the unqualified /Request/GUID path. A GUID that AddGUID placed under another
    ''' parent is not seen here, nor by GetGUID or RemoveGUID.
    ''' </summary>
    Public Shared Function HasGUID(xml As XmlDocument) As Boolean
        Dim result = False
        If xml.SelectSingleNode("/Request/GUID") IsNot Nothing Then
            result = True
        End If
        Return result
    End Function

    ''' <summary>
    ''' Appends a GUID element under the Request root; if there is none, under an IDOC/EDI_DC40
    ''' element anywhere in the document; otherwise under the root element. It does not check for an
    ''' existing GUID, so call HasGUID first to avoid a second element. The text uses the standard
    ''' hyphenated Guid format.
    ''' </summary>
    Public Shared Sub AddGUID(ByVal xml As XmlDocument, ByVal guid As Guid)
        Dim nodeRequest As XmlNode = xml.SelectSingleNode("/Request")
        If nodeRequest Is Nothing Then
            nodeRequest = xml.SelectSingleNode("//IDOC/EDI_DC40")
            If nodeRequest Is Nothing Then
                nodeRequest = xml.DocumentElement
            End If
        End If

        Dim node As XmlElement = xml.CreateElement("GUID")
        node.InnerText = guid.ToString
        nodeRequest.AppendChild(node)
    End Sub

    ''' <summary>
    ''' Removes only the first GUID under the unqualified Request, and does nothing when either of
    ''' the two is missing.
    ''' </summary>
    Public Shared Sub RemoveGUID(ByVal xml As XmlDocument)
        Dim nodeRequest As XmlNode = xml.SelectSingleNode("/Request")
        Dim node As XmlElement = xml.SelectSingleNode("/Request/GUID")
        If node IsNot Nothing And nodeRequest IsNot Nothing Then
            nodeRequest.RemoveChild(node)
        End If
    End Sub

    ''' <summary>
    ''' Returns Guid.Empty when there is no GUID element. Text that is not a GUID makes Guid.Parse
    ''' throw, and that exception reaches the caller.
    ''' </summary>
    Public Shared Function GetGUID(ByVal xml As XmlDocument) As Guid
        Dim myGUID As Guid = Nothing
        Dim node As XmlElement = xml.SelectSingleNode("/Request/GUID")
        If node IsNot Nothing Then
            myGUID = Guid.Parse(node.InnerText)
        End If
        Return myGUID
    End Function

    ''' <summary>
    ''' Uses the same first-match lookup as GetIDValue, then converts with CLng only if IsNumeric
    ''' accepts the text; both follow the current culture's separators. CLng rounds fractions to the
    ''' nearest even integer, so 2.5 becomes 2 and 3.5 becomes 4. Missing, empty or non-numeric
    ''' values return 0, the same as a stored 0.
    ''' </summary>
    Public Shared Function GetIDValueLong(ByVal xml As XmlDocument, ByVal key As String) As Long
        Dim result As String = Nothing
        Try
            Dim nodeList As XmlNodeList = xml.SelectNodes("/Request/ID")
            For Each node As XmlNode In nodeList
                If GetValue(node("Key")) = key Then
                    result = GetValue(node("Value"))
                    Exit For
                End If
            Next
            If result <> "" AndAlso IsNumeric(result) Then
                Return CLng(result)
            End If
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads ID entries nested under /Response/Request, that is, a response that carries a copy of
    ''' its request, with the same first-match rule as GetIDValue. Returns the empty string when no
    ''' key matches, whereas GetIDValue returns Nothing. Exceptions are logged instead of thrown.
    ''' </summary>
    Public Shared Function GetResponseIDValue(ByVal xml As XmlDocument, ByVal key As String) As String
        Dim result As String = ""
        Try
            Dim nodeList As XmlNodeList = xml.SelectNodes("/Response/Request/ID")
            If nodeList IsNot Nothing Then
                For Each node As XmlNode In nodeList
                    If GetValue(node("Key")) = key Then
                        result = GetValue(node("Value"))
                        Exit For
                    End If
                Next
            Else
                Log.Warn("GetResponseIDValue: /Response/Request/ID not found.", "", "")
            End If
        Catch ex As Exception
            Log.Error(ex, LogHelpers.CurrentMethod(), "")
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Appends a new ID entry with Key and Value children under the unqualified Request, or under
    ''' the namespaced one found through prefix x; the new elements carry no namespace. An existing
    ''' entry with the same key is not replaced. The result is False when no Request is found or the
    ''' append fails.
    ''' </summary>
    Public Shared Function SetIdValue(ByVal xml As XmlDocument, ByVal key As String, ByVal value As String) As Boolean
        Dim result As Boolean = False
        Dim nsmgr As New XmlNamespaceManager(xml.NameTable)
        nsmgr.AddNamespace("x", "http://www.obbetor.de")

        Dim xRequest As XmlNode = xml.SelectSingleNode("/Request")
        If xRequest Is Nothing Then
            xRequest = xml.SelectSingleNode("//x:Request", nsmgr)
        End If

        If Not xRequest Is Nothing Then
            Try
                Dim xID As XmlElement
                Dim xKey As XmlElement
                Dim xValue As XmlElement

                xID = xml.CreateElement("ID")

                xKey = xml.CreateElement("Key")
                xKey.InnerText = key
                xValue = xml.CreateElement("Value")
                xValue.InnerText = value

                xID.AppendChild(xKey)
                xID.AppendChild(xValue)

                xRequest.AppendChild(xID)
                result = True

            Catch ex As Exception
                Log.Info(ex.Message)
                result = False
            End Try
        End If
        Return result
    End Function


    ''' <summary>
    ''' A string that does not parse, or a missing or non-numeric Return, yields -1. That is the
    ''' same code several error responses below send, so -1 stands for both cases.
    ''' </summary>
    Public Shared Function GetResponseReturnValue(ByVal sXml As String) As Long
        Try
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(sXml)
            Return GetResponseReturnValue(xmlDoc)
        Catch
        End Try
        Return -1
    End Function

    Public Shared Function GetResponseReturnValue(ByVal xml As XmlDocument) As Long
        Try
            Dim node As XmlNode = xml.SelectSingleNode("/Response/Return")
            If Not node Is Nothing Then
                ' An empty Return element has no first child; the resulting exception is swallowed
                ' and the method returns -1.
                Return CLng(node.FirstChild.Value)
            Else
                Return -1
            End If
        Catch ex As Exception
        End Try
        Return -1
    End Function

    ''' <summary>
    ''' A string that does not parse returns the empty string. A parsed response without usable
    ''' ReturnMessage text returns the fixed fallback text of the XmlDocument overload instead.
    ''' </summary>
    Public Shared Function GetResponseReturnMessage(ByVal sXml As String) As String
        Try
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(sXml)
            Return GetResponseReturnMessage(xmlDoc)
        Catch
        End Try
        Return ""
    End Function


    ''' <summary>
    ''' An empty ReturnMessage element also ends in the fallback text, through the swallowed
    ''' exception.
    ''' </summary>
    Public Shared Function GetResponseReturnMessage(ByVal xml As XmlDocument) As String
        Try
            Dim node As XmlNode = xml.SelectSingleNode("/Response/ReturnMessage")
            If node IsNot Nothing Then
                Return node.FirstChild.Value
            End If
        Catch ex As Exception
        End Try
        Return "Unbekannter Fehler!"
    End Function

    ''' <summary>
    ''' Round-trips through XmlDocument and assigns a new XDocument to the ByRef argument. Other
    ''' references to the old XDocument therefore do not see the new credentials.
    ''' </summary>
    Public Shared Sub ChangeUserValue(ByRef xDoc As XDocument, ByVal login As String, ByVal pwd As String)
        Dim xmlDoc As XmlDocument = XmlHelper.ToXmlDocument(xDoc)
        ChangeUserValue(xmlDoc, login, pwd)
        xDoc = XmlHelper.ToXDocument(xmlDoc)
    End Sub

    ''' <summary>
    ''' Overwrites the login and password texts of an existing Request/User block, or adds such a
    ''' block under Request, storing Nothing as empty text. Every exception is swallowed. If User
    ''' exists but password has no text node, login is already changed when the password step fails,
    ''' and the method still returns quietly. Without a Request root nothing happens.
    ''' </summary>
    Public Shared Sub ChangeUserValue(ByVal xml As XmlDocument, ByVal login As String, ByVal pwd As String)
        Try
            ' USER Tag mit login/passwort Inhalt suchen und austauschen
            Dim node As XmlNode = xml.SelectSingleNode("Request/User")
            If node IsNot Nothing Then
                node("login").FirstChild.Value = login
                node("password").FirstChild.Value = pwd
            Else
                node = xml.SelectSingleNode("Request")
                If node IsNot Nothing Then
                    ' USER Tag hinzufügen
                    Dim xUser As XmlElement = xml.CreateElement("User")
                    Dim xLogin As XmlElement = xml.CreateElement("login")
                    If login Is Nothing Then login = ""
                    xLogin.InnerText = login
                    Dim xPassword As XmlElement = xml.CreateElement("password")
                    If pwd Is Nothing Then pwd = ""
                    xPassword.InnerText = pwd

                    xUser.AppendChild(xLogin)
                    xUser.AppendChild(xPassword)

                    node.AppendChild(xUser)
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Removes the Notify element, so IsRequest returns True for the same document afterwards. If
    ''' Notify or the Request root is missing, the failing RemoveChild call is caught and only
    ''' logged.
    ''' </summary>
    Public Shared Sub NotifyToQuery(ByVal xmldoc As XmlDocument)
        Dim docElement As XmlNode = xmldoc.SelectSingleNode("Request")
        Dim xNotify As XmlNode = xmldoc.SelectSingleNode("Request/Notify")
        Try
            docElement.RemoveChild(xNotify)
        Catch ex As Exception
            Log.Info(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns False for Nothing, and for a message whose unqualified Type text is "OciOrder", the
    ''' value of XmlTypeDef.OciOrder. Otherwise a message counts when it has an unqualified
    ''' Request/Type, or a Type in the namespace bound to prefix x under a Request anywhere in the
    ''' document.
    ''' </summary>
    Public Shared Function IsSqNotifyOrRequest(xmldoc As XmlDocument) As Boolean
        If xmldoc IsNot Nothing Then
            Dim docElement As XmlNode = xmldoc.SelectSingleNode("Request")
            Dim xType As XmlNode = xmldoc.SelectSingleNode("Request/Type")
            If xType IsNot Nothing AndAlso xType.InnerText.ToString = "OciOrder" Then
                Return False
            End If
            If docElement IsNot Nothing AndAlso xType IsNot Nothing Then
                Return True
            Else
                Dim nsmgr As New XmlNamespaceManager(xmldoc.NameTable)
                nsmgr.AddNamespace("x", "http://www.obbetor.de")
                docElement = xmldoc.SelectSingleNode("Request")
                xType = xmldoc.SelectSingleNode("Request/Type")
                If xType Is Nothing Then
                    xType = xmldoc.SelectSingleNode("//x:Request/x:Type", nsmgr)
                End If

                If xType IsNot Nothing Then
                    Return True
                End If
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' True only when Request/MUSEInternal holds "true" or "1". A missing element, or any other
    ''' text, counts as False.
    ''' </summary>
    Public Shared Function IsMUSEInternal(ByVal xmldoc As XmlDocument) As Boolean
        Return XmlHelper.GetValueBoolean(xmldoc.SelectSingleNode("Request/MUSEInternal"))
    End Function


    ''' <summary>
    ''' Each error builder fills the shared template with a Return code and a message. Code -1 is
    ''' used by GetNotAllParamsFilledResponse, GetWrongLieferstelleResponse,
    ''' GetWrongLieferadresseResponse and GetFehlerResponse. Code -2 is used for invalid XML and
    ''' schema errors. Code -3 is used for login failure and connection errors, and -4 for timeouts.
    ''' </summary>
    Public Shared Function GetNotAllParamsFilledResponse() As String
        Return String.Format(BaseXML.ToString, "-1", TM.Text("${WS.ParametersNotKorrekt}"))
    End Function

    Public Shared Function GetWrongLieferstelleResponse() As String
        Return String.Format(BaseXML.ToString, "-1", TM.Text("${WS.UnknownMandant}"))
    End Function

    Public Shared Function GetWrongLieferadresseResponse() As String
        Return String.Format(BaseXML.ToString, "-1", TM.Text("${WS.UnknownAfs}"))
    End Function

    Public Shared Function GetNoValidXMLResponse() As String
        Return String.Format(BaseXML.ToString, "-2", TM.Text("${WS.XmlNotValid}"))
    End Function

    Public Shared Function GetUserNotValidResponse() As String
        Return String.Format(BaseXML.ToString, "-3", TM.Text("${WS.LogPassError}"))
    End Function

    Public Shared Function GetSchemaNotValidResponse(ByVal text As String) As String
        Return GetFehlerResponse(text, -2)
    End Function

    Public Shared Function GetFehlerResponse() As String
        Return String.Format(BaseXML.ToString, "-1", TM.Text("${AddOn.ErrorOnTransport}"))
    End Function

    ''' <summary>
    ''' Uses code 1, the same value GetAllOkResponse sends, so only the message text tells it apart
    ''' from success.
    ''' </summary>
    Public Shared Function GetNotAllowedResponse() As String
        Return String.Format(BaseXML.ToString, "1", TM.Text("${AddOn.MessageNotAllowed}"))
    End Function

    ''' <summary>
    ''' Code and message are fixed strings here rather than looked-up texts; CStr(-4L) gives "-4".
    ''' </summary>
    Public Shared Function GetTimeoutResponse() As String
        Return String.Format(BaseXML.ToString, CStr(-4L), "TimeoutError")
    End Function

    Public Shared Function GetConnectErrorResponse() As String
        Return String.Format(BaseXML.ToString, CStr(-3L), "ConnectError")
    End Function


    ''' <summary>
    ''' Response template with {0} inside Return and {1} inside ReturnMessage, set once by the
    ''' shared constructor. XDocument.ToString leaves out the declaration, so the template starts at
    ''' the Response element.
    ''' </summary>
    Private Shared BaseXML As String

    ''' <summary>
    ''' Inserts the code and the text into the template without XML escaping. Characters such as
    ''' &lt; or &amp; in text therefore end up in the markup exactly as written.
    ''' </summary>
    Public Shared Function GetFehlerResponse(ByVal text As String, Optional ByVal nReturnCode As Long = -1) As String
        Return String.Format(BaseXML.ToString, nReturnCode, text)
    End Function

    ''' <summary>
    ''' Runs once, before any shared member is first used, so every response builder finds BaseXML
    ''' already filled. The placeholders are plain element text, and ToString writes the result
    ''' indented.
    ''' </summary>
    Shared Sub New()
        Dim xd = _
            New XDocument( _
                New XDeclaration("1.0", "utf-8", Nothing), _
                    New XElement( _
                        XNamespace.None + "Response", _
                         New XElement( _
                            XNamespace.None + "Return", _
                            "{0}" _
                         ), _
                        New XElement( _
                           XNamespace.None + "ReturnMessage", _
                           "{1}" _
                        ) _
                     ) _
                 )
        BaseXML = xd.ToString()
    End Sub

    ''' <summary>
    ''' Return code 1 with an optional message. With the default, the ReturnMessage element is
    ''' present but empty.
    ''' </summary>
    Public Shared Function GetAllOkResponse(Optional ByVal msg As String = "") As String
        Return String.Format(BaseXML, "1", msg)
    End Function

    ''' <summary>
    ''' Builds its own template with a fixed Return of 1, the message in ReturnMessage, and an empty
    ''' Data element, which serialises as an open and close tag pair.
    ''' </summary>
    Public Shared Function GetEmptyResponse(Optional ByVal msg As String = "") As String
        Dim xDoc = _
            New XDocument( _
                New XDeclaration("1.0", "utf-8", Nothing), _
                    New XElement( _
                        XNamespace.None + "Response", _
                         New XElement( _
                            XNamespace.None + "Return", _
                            "1" _
                         ), _
                        New XElement( _
                           XNamespace.None + "ReturnMessage", _
                           "{0}" _
                        ), _
                        New XElement( _
                            XNamespace.None + "Data", _
                            "" _
                        ) _
                     ) _
                 )

        ' msg is inserted unescaped, as in GetFehlerResponse.
        Return String.Format(xDoc.ToString, msg)

    End Function

    ''' <summary>
    ''' sData is inserted unescaped inside Data, so an XML fragment passed in becomes child markup
    ''' of Data in the returned string. The utf-16 declaration is not part of the output, because
    ''' XDocument.ToString omits declarations.
    ''' </summary>
    Public Shared Function GetModelResponse(Optional ByVal sData As String = "") As String
        Dim xDoc = _
            New XDocument( _
                New XDeclaration("1.0", "utf-16", Nothing), _
                    New XElement( _
                        XNamespace.None + "Response", _
                         New XElement( _
                            XNamespace.None + "Return", _
                            "1" _
                         ), _
                        New XElement( _
                           XNamespace.None + "Data", _
                           "{0}" _
                        ) _
                     ) _
                 )

        Return String.Format(xDoc.ToString, sData)
    End Function

    ''' <summary>
    ''' Methode zum Eintragen der MsgId in die Request
    ''' </summary>
    ''' <param name="xml">Xml-Dokument, in das der Wert eingetragen werden soll</param>
    ''' <param name="nMsgId">Einzutragende MsgId</param>
    ''' <returns>True, wenn erfolgreich, ansonsten False</returns>
    Public Shared Function SetMsgId(ByVal xml As XmlDocument, ByVal nMsgId As Long) As Boolean
        Dim result As Boolean = False
        Dim nsmgr As New XmlNamespaceManager(xml.NameTable)
        nsmgr.AddNamespace("x", "http://www.obbetor.de")

        Dim xRequest As XmlNode = xml.SelectSingleNode("/Request")
        If xRequest Is Nothing Then
            xRequest = xml.SelectSingleNode("//x:Request", nsmgr)
        End If

        If Not xRequest Is Nothing Then
            Try
                Dim xMsgId As XmlElement

                xMsgId = xRequest.SelectSingleNode("MsgId")
                If xMsgId Is Nothing Then
                    xMsgId = xml.CreateElement("MsgId")
                    xRequest.AppendChild(xMsgId)
                End If
                xMsgId.InnerText = nMsgId
                result = True

            Catch ex As Exception
                Log.Info(ex.Message)
                result = False
            End Try
        End If
        Return result
    End Function

    ''' <summary>
    ''' Metode zur Abfrage der MsgId aus der Request
    ''' </summary>
    ''' <param name="xml">Request in Form eines XmlDocuments aus der die MsgId ausgelesen wird</param>
    ''' <returns>MsgId, falls vorhanden, ansosnten wird -1 zurück gegeben</returns>
    Public Shared Function GetMsgId(ByVal xml As XmlDocument) As Long
        Dim nId As Long = -1
        Dim nsmgr As New XmlNamespaceManager(xml.NameTable)
        nsmgr.AddNamespace("x", "http://www.obbetor.de")

        Dim xId As XmlNode = xml.SelectSingleNode("/Request/MsgId")

        If xId Is Nothing Then
            xId = xml.SelectSingleNode("//x:Request/MsgId", nsmgr)
        End If

        If Not xId Is Nothing Then
            Try
                ' Implicit string-to-Long conversion: "42" gives 42, while text such as "abc"
                ' throws, is logged, and leaves -1.
                nId = xId.InnerText

            Catch ex As Exception
                Log.Info(ex.Message)
                nId = -1
            End Try
        End If
        Return nId
    End Function
End Class
