' Runs a local HTTP listener that turns OCI shopping-cart query strings into an XML order request
' and posts that request to a forward URL. Init builds the server on Port and subscribes
' OnProcessRequest. For each request, GetParams uses GetParamName to split the query into header
' keys and indexed NEW_ITEM position fields. OnProcessRequest then fills an XML template and a
' DataNode model, answers the browser, and forwards the XML through SendToServer.
Imports JALRERA.Common.HttpServer
Imports JALRERA.Common
Imports System.IO

Public Class OciServer
    Implements IDisposable

    ''' <summary>
    ''' Set by Init and cleared by StopServer; Nothing means no listener is running.
    ''' </summary>
    Private WithEvents m_httpServer As HttpServer
    ''' <summary>
    ''' Read only when Init creates the server, so a change to Port takes effect at the next Init.
    ''' </summary>
    Private m_nPort As Int32 = 8888
    Private m_sForwardUrl As String = ""

    Public Property Port As Integer
        Get
            Return m_nPort
        End Get
        Set(value As Integer)
            m_nPort = value
        End Set
    End Property

    Public Property ForwardUrl As String
        Get
            Return m_sForwardUrl
        End Get
        Set(value As String)
            m_sForwardUrl = value
        End Set
    End Property


    ''' <summary>
    ''' Describes the NEW_ITEM field names and how each one is written with a position index. The
    ''' spellings match what GetParamName parses back.
    ''' </summary>
    Class OciFieldNames
        Class FieldNameFormatDescription
            Public Name As String
            Public FormatType As Int32
            Public Width As Int32
        End Class

        Private Shared m_sFieldNameDesc() As FieldNameFormatDescription = {
             New FieldNameFormatDescription() With {.Name = "NEW_ITEM-DESCRIPTION", .FormatType = 0},
             New FieldNameFormatDescription() With {.Name = "NEW_ITEM-QUANTITY", .FormatType = 0},
             New FieldNameFormatDescription() With {.Name = "NEW_ITEM-UNIT", .FormatType = 0},
             New FieldNameFormatDescription() With {.Name = "NEW_ITEM-PRICE", .FormatType = 0},
             New FieldNameFormatDescription() With {.Name = "NEW_ITEM-PRICEUNIT", .FormatType = 0},
             New FieldNameFormatDescription() With {.Name = "NEW_ITEM-CURRENCY", .FormatType = 0},
             New FieldNameFormatDescription() With {.Name = "NEW_ITEM-LEADTIME", .FormatType = 0},
             New FieldNameFormatDescription() With {.Name = "NEW_ITEM-VENDOR", .FormatType = 0},
             New FieldNameFormatDescription() With {.Name = "NEW_ITEM-VENDORMAT", .FormatType = 0},
             New FieldNameFormatDescription() With {.Name = "NEW_ITEM-MATGROUP", .FormatType = 0},
             New FieldNameFormatDescription() With {.Name = "NEW_ITEM-EXT_QUOTE_ID", .FormatType = 0},
             New FieldNameFormatDescription() With {.Name = "NEW_ITEM-EXT_QUOTE_ITEM", .FormatType = 0},
             New FieldNameFormatDescription() With {.Name = "NEW_ITEM-EXT_PRODUCT_ID", .FormatType = 0},
             New FieldNameFormatDescription() With {.Name = "NEW_ITEM-CUST_FIELD1", .FormatType = 0},
             New FieldNameFormatDescription() With {.Name = "NEW_ITEM-CUST_FIELD2", .FormatType = 0},
             New FieldNameFormatDescription() With {.Name = "NEW_ITEM-CUST_FIELD3", .FormatType = 0},
             New FieldNameFormatDescription() With {.Name = "NEW_ITEM-CUST_FIELD4", .FormatType = 0},
             New FieldNameFormatDescription() With {.Name = "NEW_ITEM-CUST_FIELD5", .FormatType = 0},
             New FieldNameFormatDescription() With {.Name = "NEW_ITEM-LONGTEXT", .FormatType = 1, .Width = 132},
             New FieldNameFormatDescription() With {.Name = "NEW_ITEM-MATNR", .FormatType = 0},
             New FieldNameFormatDescription() With {.Name = "NEW_ITEM-MANUFACTCODE", .FormatType = 0},
             New FieldNameFormatDescription() With {.Name = "NEW_ITEM-MANUFACTMAT", .FormatType = 0}
        }

        Shared ReadOnly Property GetKnownFieldNameCount As Int32
            Get
                Return m_sFieldNameDesc.Length
            End Get
        End Property

        ''' <summary>
        ''' Builds the indexed field name for entry i, which must be below GetKnownFieldNameCount.
        ''' For example, i = 0 with index 3 gives NEW_ITEM-DESCRIPTION[3]. The long-text entry with
        ''' index 3 gives NEW_ITEM-LONGTEXT_3:132[], using its Width. A FormatType other than 0 or 1
        ''' gives Unknown.
        ''' </summary>
        Shared Function GetFieldName(i As Int32, nVisibleIndex As Int32) As String
            Select Case m_sFieldNameDesc(i).FormatType
                Case 0
                    Return $"{m_sFieldNameDesc(i).Name}[{nVisibleIndex}]"
                Case 1
                    Return $"{m_sFieldNameDesc(i).Name}_{nVisibleIndex}:{m_sFieldNameDesc(i).Width}[]"
                Case Else
                    Return $"Unknown"
            End Select

        End Function
        Shared Function GetPlainFieldName(i As Int32) As String
            Return m_sFieldNameDesc(i).Name
        End Function


    End Class

    ''' <summary>
    ''' Creates the listener on m_nPort and attaches the request handler. On failure it prints the
    ''' error message to the console and returns False.
    ''' </summary>
    Public Function Init() As Boolean
        Try
            GC.Collect()

            m_httpServer = New HttpServer(New Server(m_nPort))
            ' Removing before adding guarantees that OnProcessRequest is attached exactly once to
            ' this server instance.
            RemoveHandler m_httpServer.OnProcessRequest, AddressOf Me.OnProcessRequest
            AddHandler m_httpServer.OnProcessRequest, AddressOf Me.OnProcessRequest
            Log.InfoFormat("  OciServer listening on port {0}.", m_nPort)
            Return True
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Closes the listener and clears the field, so a repeated call, including the one from
    ''' Dispose, does nothing more. Errors while closing are swallowed and reported as False.
    ''' </summary>
    Public Function StopServer()
        Try
            If m_httpServer IsNot Nothing Then
                m_httpServer.Server.Close()
                m_httpServer = Nothing
            End If
            Return True
        Catch ex As Exception
        End Try
        Return False

    End Function

    ''' <summary>
    ''' Handles one HTTP request. The response starts as a plain OK page. The first query key must
    ''' start with order (in any case), and its value becomes ORDERID. Header parameters become ID
    ''' pairs, and each indexed position becomes a Position element plus a node in the model's
    ''' Positions list. Exceptions are logged.
    ''' </summary>
    Private Sub OnProcessRequest(request As HttpRequest, ByRef response As String, ByRef contentType As String)
        Try
            Dim pageModel As New DataNode()
            Dim httpParams = System.Web.HttpUtility.ParseQueryString(request.QueryString)
            Dim headParams As New Dictionary(Of String, String)
            Dim posMap As New Dictionary(Of Int32, Dictionary(Of String, String))

            contentType = "text/html"

            Log.InfoFormat("request.QueryString: {0}", request.QueryString)

            If GetParams(request.QueryString, headParams, posMap) Then


                ' The optional template oci_ok.html is looked up next to the executing assembly.
                ' When it exists, the browser gets the rendered template instead of the fixed OK
                ' page.
                Dim sFile As String = Path.Combine(Path.GetDirectoryName(New Uri(System.Reflection.Assembly.GetExecutingAssembly().CodeBase).LocalPath), "oci_ok.html")
                Dim bShowAnswer = File.Exists(sFile)

                response = "<!DOCTYPE html><html><head><link rel=""icon"" href=""data:,""></head><body>OK</body></html>"
                If httpParams.Count = 0 Then
                    Log.Warn("OCIServer: missing parameters", "", "")
                    Return
                End If

                ' Only the first key is checked, so the order parameter has to come first in the
                ' query string.
                If Not httpParams.AllKeys(0).ToLower.StartsWith("order") Then
                    Log.Warn("OCIServer: missing parameter orderid", "", "")
                    Return
                End If

                ' The XML literal becomes text that still holds the {0} and {1} placeholders.
                ' String.Format later fills them with the header IDs and the position elements.
                Dim requestTemplate = <Request>
                            <User>
                                <login>ociuser</login>
                                <password>PASSWORD</password>
                            </User>
                            <Type>OciOrder</Type>
                            <Notify>True</Notify>
{0}
  <Data>
{1}
  </Data>
                        </Request>.ToString

                Dim positionsXml As New Text.StringBuilder()

                Log.InfoFormat("{0}={1}", httpParams.AllKeys(0), httpParams(0))
                pageModel("ORDERID") = httpParams(0)
                Dim posList = pageModel.NewList("Positions")

                Dim sHead As String = ""
                ' Each header key, including the order key itself, becomes one ID element with an
                ' escaped key and value; the elements are joined by line breaks.
                For Each HeadKey In headParams.Keys
                    If sHead <> "" Then
                        sHead += vbCrLf
                    End If
                    sHead += String.Format(<ID>
                                               <Key>{0}</Key>
                                               <Value>{1}</Value>
                                           </ID>.ToString, EncodeForXml(HeadKey), EncodeForXml(headParams(HeadKey)))
                Next

                ' Each position index gets one Position element. Field names are made XML-safe by
                ' EncodeLocalName and values are escaped, and the same escaped value goes into the
                ' position's DataNode for the template.
                For Each pos In posMap.Keys
                    positionsXml.AppendLine("    <Position>")
                    Dim posNode = pageModel.NewListElement(posList)

                    For Each fld In posMap(pos).Keys
                        Dim value As String = EncodeForXml(posMap(pos)(fld))
                        Dim elementName As String = System.Xml.XmlConvert.EncodeLocalName(fld)
                        Dim fldxml = $"      <{elementName}>{value}</{elementName}>"
                        positionsXml.AppendLine(fldxml)
                        Log.InfoFormat("{0}={1}", fld, value)
                        posNode(fld) = value
                    Next
                    positionsXml.AppendLine("    </Position>")
                Next

                pageModel("Positions.Count") = posList.Count


                Dim doc = String.Format(requestTemplate, sHead, positionsXml.ToString)
                Log.Info(doc)
                ' The browser response is settled before forwarding. The forward reply is
                ' discarded and SendToServer catches its own errors, so forwarding never changes
                ' what the browser sees.
                If bShowAnswer Then
                    response = New Stubble.Core.Builders.StubbleBuilder().Build().Render(File.ReadAllText(sFile), pageModel)
                End If

                Dim sResponse As String = ""

                SendToServer(m_sForwardUrl, doc, sResponse)

            End If


        Catch ex As Exception
            Log.Error(ex, LogHelpers.CurrentMethodInfo(1), "")
        End Try
    End Sub

    ''' <summary>
    ''' SecurityElement.Escape replaces the five XML special characters with entity references;
    ''' Nothing is returned unchanged.
    ''' </summary>
    Private Function EncodeForXml(s As String) As String
        If s IsNot Nothing Then
            s = System.Security.SecurityElement.Escape(s)
        End If
        Return s
    End Function

    ''' <summary>
    ''' Posts data to url as UTF-8 text/xml and returns the whole reply body through response.
    ''' ContentLength must be set before the request stream is opened. Errors are logged, not
    ''' thrown, and a WebException's response is closed so that its connection is released.
    ''' </summary>
    Private Sub SendToServer(url As String, data As String, ByRef response As String)
        Try
            Dim request = CType(System.Net.WebRequest.Create(url), System.Net.HttpWebRequest)
            Dim bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(data)
            Dim resStream As IO.Stream


            With request
                .Method = "POST"
                .ContentType = "text/xml"
                .ContentLength = bytes.Length
            End With

            With request
                .GetRequestStream.Write(bytes, 0, bytes.Length)
                .GetRequestStream.Close()
            End With

            resStream = request.GetResponse().GetResponseStream()
            Using sr As New IO.StreamReader(resStream, System.Text.Encoding.UTF8)
                response = sr.ReadToEnd
                sr.Close()
            End Using


        Catch ex As Exception
            Log.Error(ex, LogHelpers.CurrentMethodInfo(1), "")
            If TypeOf ex Is System.Net.WebException AndAlso CType(ex, System.Net.WebException).Response IsNot Nothing Then CType(ex, System.Net.WebException).Response.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Re-indents XML by loading it into an XmlDocument and writing it through an indented
    ''' XmlTextWriter. Text that fails to parse is returned unchanged, and the writer is closed
    ''' either way.
    ''' </summary>
    Private Function FormatXML(sOrigXml As String) As String
        Dim xtw As Xml.XmlTextWriter = Nothing
        Dim sb As New Text.StringBuilder()
        Try
            Dim doc As New Xml.XmlDocument
            doc.LoadXml(sOrigXml)

            Dim stringWriter As New System.IO.StringWriter(sb)
            xtw = New Xml.XmlTextWriter(stringWriter)

            xtw.Formatting = Xml.Formatting.Indented

            doc.WriteTo(xtw)
        Catch ex As Exception
            Return sOrigXml
        Finally
            If xtw IsNot Nothing Then
                xtw.Close()
            End If
        End Try
        Return sb.ToString
    End Function


    Public Sub Dispose() Implements IDisposable.Dispose
        StopServer()
    End Sub

    ''' <summary>
    ''' Keys that GetParamName gives an index go into posMap under that index and name; other
    ''' accepted keys go into headMap. For example,
    ''' orderid=42&amp;NEW_ITEM-PRICE[1]=9.5&amp;NEW_ITEM-LONGTEXT_1:132[]=abc gives headMap
    ''' {orderid: 42} and posMap {1: {NEW_ITEM-PRICE: 9.5, NEW_ITEM-LONGTEXT: abc}}.
    ''' </summary>
    Public Function GetParams(sRequestString As String, ByRef headMap As Dictionary(Of String, String), ByRef posMap As Dictionary(Of Int32, Dictionary(Of String, String))) As Boolean
        headMap = New Dictionary(Of String, String)
        posMap = New Dictionary(Of Int32, Dictionary(Of String, String))

        Dim httpParams = System.Web.HttpUtility.ParseQueryString(sRequestString)

        Try
            Dim sParamValue As String = ""
            Dim sParamName = ""
            For Each entry In httpParams
                sParamValue = httpParams.Item(entry)
                Dim nPos As Int32?
                ' A value without a key gives a Nothing entry. GetParamName then fails inside its
                ' Try and returns False, so that value is skipped.
                If GetParamName(entry, nPos, sParamName) Then
                    If nPos IsNot Nothing Then
                        If posMap.Keys.Contains(CType(nPos, Int32)) = False Then
                            posMap(CType(nPos, Int32)) = New Dictionary(Of String, String)
                        End If
                        posMap(CType(nPos, Int32))(sParamName) = sParamValue
                    Else
                        headMap(sParamName) = sParamValue

                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            Log.Exception(ex)
        End Try
        Return False

    End Function

    ''' <summary>
    ''' Returns the field name, plus the position index for position fields; nIndex stays Nothing
    ''' for header keys. Val reads only leading digits, so NEW_ITEM-LONGTEXT_1:132[] gives 1,
    ''' NEW_ITEM-PRICE[12] gives 12, and a non-numeric index gives 0. A NEW_ITEM- key without both
    ''' brackets returns False and is ignored.
    ''' </summary>
    Public Function GetParamName(sEntryText As String, ByRef nIndex As Int32?, ByRef sName As String) As Boolean
        Try
            nIndex = Nothing
            Select Case True
                Case sEntryText.StartsWith("NEW_ITEM-")
                    Select Case sEntryText
                        Case ""
                        Case Else
                            If sEntryText.StartsWith("NEW_ITEM-LONGTEXT_") Then
                                sName = "NEW_ITEM-LONGTEXT"
                                nIndex = CInt(Val(sEntryText.Substring("NEW_ITEM-LONGTEXT_".Length)))
                                Return True
                            End If

                            If sEntryText <> "" Then
                                If sEntryText.Contains("[") AndAlso sEntryText.Contains("]") Then
                                    sName = sEntryText.Substring(0, sEntryText.IndexOf("["c))

                                    nIndex = CInt(Val(sEntryText.Substring(sEntryText.IndexOf("["c) + 1)))
                                    Return True
                                End If
                            End If

                    End Select

                Case Else
                    ' ParseQueryString has already removed the value, so this normally keeps the
                    ' whole key as the header name.
                    Dim sParts = sEntryText.Split("="c)
                    sName = sParts(0)
                    Return True

            End Select


        Catch ex As Exception
        End Try
        Return False
    End Function

End Class
