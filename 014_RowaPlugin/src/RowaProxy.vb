Imports CareFusion.Lib.StorageSystem
Imports System.Xml
Imports System.Xml.Linq
Imports JALRERA.Common
Imports JALRERA.Service.Core
Imports CareFusion.Lib.StorageSystem.Output
Imports CareFusion.Lib.StorageSystem.Stock
Imports CareFusion.Lib.StorageSystem.Input
Imports System.IO
Imports System.Threading
Imports JALRERA.DataChannel.Common

''' <summary>
''' Connects three parties: an HTTP listener that takes XML requests, the storage system with its
''' events, and a message service reached by HTTP POST. Messages that the service cannot accept are
''' written as ".rowa" files, and a background thread resends them on a fixed interval.
''' </summary>
Public Class RowaProxy
    ''' <summary>
    ''' Declared WithEvents so that Init can attach HandleRequest to OnProcessRequest. It also
    ''' serves as the lock object that serializes incoming requests.
    ''' </summary>
    Private WithEvents m_httpServer As HttpServer
    ''' <summary>
    ''' Backing field for the Rowa property. It stays Nothing until that property is first read.
    ''' </summary>
    Private m_rss As IStorageSystem
    ''' <summary>
    ''' Stays Nothing until Init runs. Init uses this to tell whether the listener and the
    ''' background work have already been started.
    ''' </summary>
    Private m_Server As Server

    ''' <summary>
    ''' Timeout passed to Tools.SendToServer on every post to the message service.
    ''' </summary>
    Private m_timeoutZentenorSrv As Integer = 300000
    ''' <summary>
    ''' Pause between resend rounds, in seconds; RowFileThread multiplies it by 1000 for
    ''' Thread.Sleep, so 30 gives 30000 ms.
    ''' </summary>
    Private m_tmpFileInterval As Object = 30
    Private m_rowaFileThread As Thread
    ''' <summary>
    ''' Directory for buffered messages, read from the PATHBUFFER setting in Init. NotifyToFile
    ''' writes into it and SendTmpFiles reads from it.
    ''' </summary>
    Private m_tmpPath As String
    ''' <summary>
    ''' Set by SendTmpFiles while a round runs. RowFileThread skips a round while it is set.
    ''' </summary>
    Private m_workingOnTmpFiles As Object = False
    ''' <summary>
    ''' Loop condition of RowFileThread; Dispose clears it so the thread ends after its current
    ''' sleep.
    ''' </summary>
    Private m_rowaFileThreadRunning As Object = True

    ''' <summary>
    ''' Status values that RequestOK can return. Any positive Status from the service is passed
    ''' through unchanged, and every other outcome becomes RET_NOK.
    ''' </summary>
    Private Const RET_OK As Integer = 1
    Private Const RET_NOK As Integer = -1
    ''' <summary>
    ''' A service Status of 2 tells SendTmpFiles to rename a buffered file instead of deleting it.
    ''' </summary>
    Private Const RET_RENAMEFILE As Integer = 2

    ''' <summary>
    ''' Creates the storage system lazily on first read and returns the same instance afterwards.
    ''' Re_ConnectRowa, request handling and Dispose all share this one object.
    ''' </summary>
    Public ReadOnly Property Rowa As IStorageSystem
        Get
            If IsNothing(m_rss) Then
                m_rss = New RowaStorageSystem(100, 15000)
            End If
            Return m_rss
        End Get
    End Property

    ''' <summary>
    ''' Listening port for the HTTP server; it must be set before Init, which passes it to the
    ''' Server constructor.
    ''' </summary>
    Public Property Port As Integer
        Get
            Return m_nPort
        End Get
        Set(ByVal Value As Integer)
            m_nPort = Value
        End Set
    End Property

    ''' <summary>
    ''' Default port used when the Port property is never set.
    ''' </summary>
    Private m_nPort As Integer = 8022

#Region "INIT / DISPOSE"
    ''' <summary>
    ''' Starts everything once and returns True on that first call. Later calls find m_Server set
    ''' and return False, as does any start that throws.
    ''' </summary>
    Public Function Init() As Boolean
        Dim rowaKSUrl As String = Settings.String("Rowa-Plugin", "ROWA-KS: URL", "")
        Dim rowaKSPort As Integer = Settings.Integer("Rowa-Plugin", "ROWA-KS: Port", 0)
        Dim pathLog As String = Settings.String("Rowa-Plugin", "PATHLOG", "")
        ' Buffer directory must be known before the resend thread starts and before any message
        ' can be buffered.
        m_tmpPath = Settings.String("Rowa-Plugin", "PATHBUFFER", "")

        Try
            ' Guard so a second Init does not open another listener or start a second resend
            ' thread.
            If m_Server Is Nothing Then
                m_Server = New Server(m_nPort)
                m_httpServer = New HttpServer(m_Server)
                ' Removing before adding keeps HandleRequest from being attached twice.
                RemoveHandler m_httpServer.OnProcessRequest, AddressOf HandleRequest
                AddHandler m_httpServer.OnProcessRequest, AddressOf HandleRequest
                ' Connects and attaches the input event handlers before the resend thread starts,
                ' because each loop of that thread calls Re_ConnectRowa again.
                Re_ConnectRowa()
                ' After the thread starts, orders that the service still lists as unfinished are
                ' queried from the storage system, and their final state is reported again.
                StartTmpFileReader()
                'Auslagerungen abholen, die evtl. fehlerhaft aufgehört haben
                OutputCheckIncompleteOutputs()
                Return True
            End If
        Catch ex As Exception
            Log.ErrorFormat("RowaProxy: Init: {0}", ex.Message)
        End Try
        Return False
    End Function

#End Region

#Region "Input"
    ''' <summary>
    ''' Handles a storage input request by asking the service about each pack and setting the pack's
    ''' handling from the answer. Every pack receives SetHandling, even on failure, before
    ''' request.Finish closes the request.
    ''' </summary>
    Private Sub InputPackInputRequested(ByVal sender As CareFusion.Lib.StorageSystem.IStorageSystem, ByVal request As CareFusion.Lib.StorageSystem.Input.IInputRequest)
        Dim responsePack As String = ""
        Dim statusDescription As String = ""
        Dim handlingMsg As String = ""
        Dim handlingZentenor As CareFusion.Lib.StorageSystem.Input.InputHandling

        Dim msgType As String = "RowaInputRequest"
        Dim strReqBase As New XDocument(
            New XDeclaration("1.0", "UTF-8", "no"),
                New XElement("Request",
                             New XElement("Type", msgType),
                             New XElement("ID",
                                          New XElement("Key", "Kommunikationspartner"),
                                          New XElement("Value", Settings.String("Rowa-Plugin", "ZENTENOR: Kommunikationspartner", ""))
                             )
                )
            )

        ' Each pack gets its own service round trip. A pack starts as Rejected with an empty
        ' message, so nothing carries over from the pack before it.
        For Each pack As CareFusion.Lib.StorageSystem.Input.IInputPack In request.Packs
            handlingZentenor = InputHandling.Rejected
            handlingMsg = ""
            ' Re-parsing the base text gives a fresh copy each time; adding to strReqBase itself
            ' would pile up packs from earlier loops.
            Dim strReqPack As XDocument = XDocument.Parse(strReqBase.ToString)
            Dim xePack As XElement = Me.InputGetOneInputPack(pack)

            ' Elements("Request")(0) uses VB indexing over IEnumerable, which yields Nothing when
            ' the element is missing.
            strReqPack.Elements("Request")(0).Add(xePack)
            Dim xdStockRequest = XmlHelper.ToXmlDocument(strReqPack)

            ' User and password settings are applied to the request before sending.
            XmlHelper.ChangeUserValue(xdStockRequest, Settings.String("Rowa-Plugin", "ZENTENOR Service: User", ""), Settings.String("Rowa-Plugin", "ZENTENOR Service: Pwd", ""))

            Try
                SendToZentenorService(XmlHelper.ToXDocument(xdStockRequest).ToString, responsePack, statusDescription)
                ' AndAlso means InputGetHandling runs only when the service returned status 1. Any
                ' other status, including 2, leaves the pack Rejected with an empty message.
                If (RequestOK(msgType, responsePack) = RET_OK AndAlso Me.InputGetHandling(responsePack, handlingZentenor, handlingMsg)) Then
                    If Not handlingZentenor = InputHandling.Rejected Then
                        Dim xdResponse As XDocument = XDocument.Parse(responsePack)
                        Dim articleId As String = xdResponse.Elements("Response")(0).Elements("Pack")(0).Elements("ArticleId")(0).Value
                        Dim articleName As String = xdResponse.Elements("Response")(0).Elements("Pack")(0).Elements("ArticleName")(0).Value
                        Dim dosageform As String = xdResponse.Elements("Response")(0).Elements("Pack")(0).Elements("DosageForm")(0).Value

                        ' Lagfak text and Uni text are joined with a space: Lagfak "10" and Uni
                        ' "ST" give "10 ST".
                        Dim Lagfak As String = xdResponse.Elements("Response").FirstOrDefault().Elements("Pack").FirstOrDefault().Elements("Lagfak").FirstOrDefault().Value & " " & xdResponse.Elements("Response")(0).Elements("Pack")(0).Elements("Uni")(0).Value
                        ' The same Lagfak text is converted to a number: "10" gives 10. Text that
                        ' is not numeric throws, and the Catch below rejects the pack.
                        Dim Verpackung As UInteger = Convert.ToUInt32(xdResponse.Elements("Response")(0).Elements("Pack")(0).Elements("Lagfak")(0).Value)

                        pack.SetArticleInformation(articleId, articleName, dosageform, Lagfak, Verpackung, Nothing, Nothing, False, Nothing)
                        pack.SetPackInformation(pack.BatchNumber, "", Nothing, Verpackung, Nothing, Nothing)
                    End If
                End If
            Catch ex As Exception
                ' Any parse or conversion failure rejects the pack, while handlingMsg keeps
                ' whatever InputGetHandling had already set.
                handlingZentenor = InputHandling.Rejected
                Log.ErrorFormat("RowaProxy: {0} konnte nicht verarbeitet werden: {1}", msgType, ex.Message)
            End Try
            ' Handling is set for every pack, so the storage system always gets an answer per
            ' pack.
            pack.SetHandling(handlingZentenor, handlingMsg)
        Next
        ' Finish is called once, after all packs have been handled.
        request.Finish()
    End Sub

    ''' <summary>
    ''' Reports each stored pack to the service in a separate request, and buffers to file any
    ''' request the service rejects.
    ''' </summary>
    Private Sub InputPackInputFinished(ByVal sender As IStorageSystem, ByVal articleList As IArticle())
        Dim msgType As String = "RowaInputFinished"

        Dim strReqBase As New XDocument(
            New XDeclaration("1.0", "UTF-8", "no"),
                New XElement("Request",
                             New XElement("Type", msgType),
                             New XElement("ID",
                                          New XElement("Key", "Kommunikationspartner"),
                                          New XElement("Value", Settings.String("Rowa-Plugin", "ZENTENOR: Kommunikationspartner", ""))
                             )
                )
            )

        ' User values are put into the base once; each per-pack copy below inherits them.
        XmlHelper.ChangeUserValue(strReqBase, Settings.String("Rowa-Plugin", "ZENTENOR Service: User", ""), Settings.String("Rowa-Plugin", "ZENTENOR Service: Pwd", ""))

        For Each article As IArticle In articleList
            For Each pack As IPack In article.Packs
                Log.InfoFormat("Rowa finished storage of Pack {0}", pack.Id)
                ' The XDocument copy constructor deep-copies the base, so every request carries
                ' exactly one Pack.
                Dim xdRequest As XDocument = New XDocument(strReqBase)
                Dim xeRowaPack As XElement = Me.InputGetOneInputPack(article.Id, pack)
                xdRequest.Elements("Request")(0).Add(xeRowaPack)
                Dim response As String = ""
                Dim statusDescription As String = ""
                SendToZentenorService(xdRequest.ToString, response, statusDescription)
                ' Only RET_NOK is buffered; a status of 2 counts as delivered here.
                If RequestOK(msgType, response) = RET_NOK Then
                    Dim strPathAndNameTmpFile As String = ""
                    If NotifyToFile(msgType, xdRequest.ToString, strPathAndNameTmpFile) Then
                        Log.ErrorFormat("RowaProxy: {0} wurde zwischengespeichert: {1}", msgType, strPathAndNameTmpFile)
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Maps the service's Handling text to an InputHandling value. It returns True only for
    ''' "allowed" and "fridge", and the rejection reasons come back with False.
    ''' </summary>
    Private Function InputGetHandling(ByVal inputResponse As String, ByRef handling As CareFusion.Lib.StorageSystem.Input.InputHandling, ByRef handlingMsg As String) As Boolean
        Dim hasHandling As Boolean = False

        ' Defaults apply when the response is empty: handling is Rejected and the message says
        ' that no data was received.
        handling = InputHandling.Rejected
        handlingMsg = "Keine Daten vom ZENTENOR-Service erhalten."

        If Not String.IsNullOrEmpty(inputResponse) Then
            Dim xdResponse As XDocument = XDocument.Parse(inputResponse)
            handlingMsg = xdResponse.Elements("Response")(0).Elements("Pack")(0).Elements("HandlingMsg")(0).Value

            ' The match ignores case because the text is lowered first; "Allowed" and "ALLOWED"
            ' both map to Allowed. An unknown value becomes plain Rejected.
            Select Case xdResponse.Elements("Response")(0).Elements("Pack")(0).Elements("Handling")(0).Value.ToLower
                Case "invalidstocklocation"
                    handling = InputHandling.RejectedInvalidStockLocation
                Case "nobatchnumber"
                    handling = InputHandling.RejectedNoBatchNumber
                Case "noexpirydate"
                    handling = InputHandling.RejectedNoExpiryDate
                Case "nopickingindicator"
                    handling = InputHandling.RejectedNoPickingIndicator
                Case "nostocklocation"
                    handling = InputHandling.RejectedNoStockLocation
                Case "allowed"
                    handling = InputHandling.Allowed
                    hasHandling = True
                Case "fridge"
                    handling = InputHandling.AllowedForFridge
                    hasHandling = True
                Case Else
                    handling = InputHandling.Rejected
            End Select
        End If
        Return hasHandling
    End Function

    ''' <summary>
    ''' Builds the Pack element sent with an input request. Null batch and serial numbers become
    ''' empty text, so the elements are always present.
    ''' </summary>
    Private Function InputGetOneInputPack(ByVal pack As CareFusion.Lib.StorageSystem.Input.IInputPack) As XElement
        Dim expiryDate As String
        Dim batchno As String = pack.BatchNumber
        Dim serialNo As String = pack.ExternalId
        ' IsNullOrEmpty also covers Nothing, so a missing batch number is sent as an empty
        ' element.
        If String.IsNullOrEmpty(batchno) Then
            batchno = ""
        End If

        If IsNothing(pack.ExpiryDate) Then
            expiryDate = ""
        Else
            expiryDate = pack.ExpiryDate.ToString
        End If

        If String.IsNullOrEmpty(serialNo) Then
            serialNo = ""
        End If

        Dim xePack As New XElement("Pack",
                                   New XElement("Scancode", Me.PrepareScancode(pack.ScanCode)),
                                   New XElement("BatchNumber", batchno),
                                   New XElement("ExpiryDate", expiryDate),
                                   New XElement("SerialNumber", serialNo))
        Return xePack
    End Function

    ''' <summary>
    ''' Variant for packs that are already stored: same fields as the overload above, with ArticleId
    ''' added first.
    ''' </summary>
    Private Function InputGetOneInputPack(ByVal articleId As String, ByVal pack As IPack) As XElement
        Dim expiryDate As String
        Dim batchno As String = pack.BatchNumber
        Dim serialNo As String = pack.ExternalId
        If String.IsNullOrEmpty(batchno) Then
            batchno = ""
        End If

        If IsNothing(pack.ExpiryDate) Then
            expiryDate = ""
        Else
            expiryDate = pack.ExpiryDate.ToString
        End If

        If String.IsNullOrEmpty(serialNo) Then
            serialNo = ""
        End If

        Dim xePack As New XElement("Pack",
                                   New XElement("ArticleId", articleId),
                                   New XElement("Scancode", Me.PrepareScancode(pack.ScanCode)),
                                   New XElement("BatchNumber", batchno),
                                   New XElement("ExpiryDate", expiryDate),
                                   New XElement("SerialNumber", serialNo))
        Return xePack
    End Function
#End Region

#Region "Output"
    ''' <summary>
    ''' Answers a RowaState request with the storage system's current state as text.
    ''' </summary>
    Private Function GetRowaState() As String
        Dim strState As String = New XDocument(
            New XDeclaration("1.0", "UTF-8", "no"),
                New XElement("Response",
                    New XElement("Type", "RowaState"),
                    New XElement("State", Me.Rowa.State.ToString)
                )
            ).ToString()
        Return strState
    End Function

    ''' <summary>
    ''' Starts a storage output for the order described in the request and answers with the order
    ''' number, the destination and "Queued" or "Exception".
    ''' </summary>
    Private Function OutputRequest(ByVal doc As XmlDocument) As String
        ' Placeholders {0} to {2} are filled by String.Format once the result of Start is known.
        Dim strResponse As String = New XDocument(
                New XDeclaration("1.0", "UTF-8", "no"),
                    New XElement("Response",
                                 New XElement("Type", "RowaOutputRequest"),
                                New XElement("OrderNumber", "{0}"),
                                New XElement("OutputDestination", "{1}"),
                                New XElement("OutputProcessState", "{2}")
                    )
                ).ToString

        Dim xdRequest As XDocument = JALRERA.DataChannel.Common.XmlHelper.ToXDocument(doc)
        Dim belnr As String = xdRequest.Elements("Request")(0).Elements("OrderNumber")(0).Value()
        ' OrderNumber, OutputDestination and Priority must all be present. A missing element
        ' yields Nothing, .Value throws, and ProcessRequest answers with its generic error.
        Dim rowaDest As Integer = Convert.ToInt32(xdRequest.Elements("Request")(0).Elements("OutputDestination")(0).Value())

        Dim prio = CareFusion.Lib.StorageSystem.Output.OutputProcessPriority.Normal
        ' Only the exact text "High" raises priority; any other value keeps Normal.
        If xdRequest.Elements("Request")(0).Elements("Priority")(0).Value() = "High" Then
            prio = CareFusion.Lib.StorageSystem.Output.OutputProcessPriority.High
        End If

        ' The order number becomes the process's order number, which the Finished handler later
        ' reads back as op.OrderNumber.
        Dim outputProcess As IOutputProcess = Me.Rowa.CreateOutputProcess(belnr, rowaDest, 0, prio, Nothing)

        ' Index of the criterion just added, so that a label can be attached to the matching
        ' position.
        Dim pos As Integer = 0

        For Each p In xdRequest.Elements("Request")(0).Elements("Position").Select(Function(position) position)
            ' Each Position adds one criterion for its article, batch and amount; Amount must
            ' convert to an unsigned integer.
            outputProcess.AddCriteria(p.Elements("Article").Value(), 0, p.Elements("BatchNumber").Value(), "", Nothing, 0, CUInt(p.Elements("Amount").Value()), Nothing, Nothing, False, Nothing)
            Dim xeLabel As XElement = p.Elements("Label")(0)
            ' Label is optional. When it is present, the inner XML of Content is passed as the
            ' label content, together with TemplateId.
            If Not IsNothing(xeLabel) Then
                Dim xmlLabelContent As Xml.XmlElement = XmlHelper.ToXmlElement(xeLabel.Elements("Content")(0))
                outputProcess.Criteria(pos).AddLabel(xeLabel.Elements("TemplateId").Value(), xmlLabelContent.InnerXml)
            End If
            pos += 1
        Next

        ' Attached before Start, so a process that finishes quickly still raises the handler.
        AddHandler outputProcess.Finished, AddressOf OutputRowaOutput_Finished

        Try
            outputProcess.Start()
            ' The response only says that the output was queued; the actual result reaches the
            ' service later through OutputRowaOutput_Finished.
            strResponse = String.Format(strResponse, belnr, rowaDest.ToString, "Queued")
        Catch ex As Exception
            Log.ErrorFormat("RowaProxy: In der Funktion '{0}' war der Aufruf '{1}' fehlerhaft: {2}", "OutputRequest", "output.Start", ex.Message)
            strResponse = String.Format(strResponse, belnr, rowaDest.ToString, "Exception")
        End Try
        Return strResponse
    End Function

    ''' <summary>
    ''' Raised when an output process ends; it forwards the process to the shared sender of output
    ''' results.
    ''' </summary>
    Private Sub OutputRowaOutput_Finished(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim msgType As String = "RowaOutputRequestMessage"
        Dim op As CareFusion.Lib.StorageSystem.Output.IOutputProcess = sender
        Log.InfoFormat("Rowa finished output of OrderNumber '{0}'", op.OrderNumber)
        Me.OutputSendOutputFinishedSendMessage(msgType, op.OrderNumber, op)
    End Sub

    ''' <summary>
    ''' Sends the order's final state and every dispensed pack in one request, and buffers it to
    ''' file if the service returns RET_NOK. Both live completion and startup recovery use this.
    ''' </summary>
    Private Sub OutputSendOutputFinishedSendMessage(ByVal msgType As String, ByVal belnr As String, ByVal op As CareFusion.Lib.StorageSystem.Output.IOutputProcessInfo)
        Log.InfoFormat("OutputProcessInfo.Pack - Count: {0}", op.Packs.Count())
        Dim strTemplate As XDocument = New XDocument(
            New XDeclaration("1.0", "UTF-8", "no"),
                New XElement("Request",
                             New XElement("Type", msgType),
                             New XElement("OrderNumber", belnr),
                             New XElement("OutputProcessState", op.State),
                             New XElement("ID",
                                          New XElement("Key", "Kommunikationspartner"),
                                          New XElement("Value", Settings.String("Rowa-Plugin", "ZENTENOR: Kommunikationspartner", ""))
                             )
                )
            )

        Dim response As String = ""
        Dim strPathAndNameTmpFile As String = ""
        Dim statusDescription As String = ""

        ' One Pack element per dispensed pack, appended under Request after the ID element.
        For Each p As CareFusion.Lib.StorageSystem.Output.IDispensedPack In op.Packs
            strTemplate.Elements("Request").First().Add(Me.GetOneOutputPack(p))
        Next

        Dim xdRequest = XmlHelper.ToXmlDocument(strTemplate)

        XmlHelper.ChangeUserValue(xdRequest, Settings.String("Rowa-Plugin", "ZENTENOR Service: User", ""), Settings.String("Rowa-Plugin", "ZENTENOR Service: Pwd", ""))

        SendToZentenorService(XmlHelper.ToXDocument(xdRequest).ToString, response, statusDescription)
        ' AndAlso means the file is written only when the service gave RET_NOK.
        If RequestOK(msgType, response) = RET_NOK AndAlso NotifyToFile(msgType, XmlHelper.ToXDocument(xdRequest).ToString, strPathAndNameTmpFile) Then
            Log.ErrorFormat("RowaProxy: {0} wurde zwischengespeichert: {1}", msgType, strPathAndNameTmpFile)
        End If
    End Sub

    ''' <summary>
    ''' Describes one dispensed pack, including box number and sub-item quantity.
    ''' </summary>
    Private Function GetOneOutputPack(ByVal p As CareFusion.Lib.StorageSystem.Output.IDispensedPack) As XElement
        Dim pa As XElement = New XElement(
            "Pack",
            New XElement("ArticleId", p.ArticleId),
            New XElement("BatchNumber", p.BatchNumber),
            New XElement("ExpiryDate", p.ExpiryDate.ToString),
            New XElement("SerialNumber", p.ExternalId),
            New XElement("Scancode", Me.PrepareScancode(p.ScanCode)),
            New XElement("BoxNumber", p.BoxNumber),
            New XElement("SubItemQuantity", p.SubItemQuantity.ToString))
        pa.Add(New XComment("Inhalt der Packung"))
        Return pa
    End Function

    ''' <summary>
    ''' Runs once from Init. It asks the service which orders are still open, fetches each one from
    ''' the storage system, and resends the finished message for those that have ended.
    ''' </summary>
    Private Sub OutputCheckIncompleteOutputs()
        Log.Info("Abruf RowaIncompleteOutputs")
        Dim arBelegNrs As String() = Me.OutputGetIncompleteBelegNumbers
        If Not IsNothing(arBelegNrs) Then
            For Each b As String In arBelegNrs
                Log.InfoFormat("Abruf der Daten aus ROWA-KS zu {0}", b.ToString)
                Dim info As CareFusion.Lib.StorageSystem.Output.IOutputProcessInfo = Me.OutputGetOutputInfoFromRowa(b)
                If Not IsNothing(info) Then
                    Me.OutputSendOutputFinishedSendMessage("RowaOutputRequestMessage", b, info)
                End If
            Next
        End If
    End Sub

    Private Function OutputGetOutputInfoFromRowa(b As String) As CareFusion.Lib.StorageSystem.Output.IOutputProcessInfo
        Dim ret As CareFusion.Lib.StorageSystem.Output.IOutputProcessInfo = Rowa.GetOutputProcessInfo(b)
        ' Only Completed, Incomplete and Aborted are reported; for other states the method returns
        ' Nothing and the order is skipped.
        If ret.State = Output.OutputProcessState.Completed OrElse ret.State = Output.OutputProcessState.Incomplete OrElse ret.State = Output.OutputProcessState.Aborted Then
            Return ret
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the OrderNumber values from the service's answer. It returns Nothing when the status
    ''' is not RET_OK or the answer cannot be read, and an empty array when no OrderNumber elements
    ''' are present.
    ''' </summary>
    Private Function OutputGetIncompleteBelegNumbers() As String()
        Dim strType As String = "RowaIncompleteOutputs"
        Dim strRequest As XElement = (New XElement("Request",
                    New XElement("Type", strType),
                    New XElement("ID",
                            New XElement("Key", "Kommunikationspartner"),
                            New XElement("Value", Settings.String("Rowa-Plugin", "ZENTENOR: Kommunikationspartner", ""))
                    )
                ))

        Dim response As String = ""
        Dim statusDescription As String = ""
        Dim xdRequest = XmlHelper.ToXmlDocument(XDocument.Parse(strRequest.ToString))

        XmlHelper.ChangeUserValue(xdRequest, Settings.String("Rowa-Plugin", "ZENTENOR Service: User", ""), Settings.String("Rowa-Plugin", "ZENTENOR Service: Pwd", ""))

        SendToZentenorService(XmlHelper.ToXDocument(xdRequest).ToString, response, statusDescription)

        ' Status 2 counts as failure here, since only RET_OK is accepted.
        If RequestOK(strType, response) = RET_OK Then
            Try
                Dim xdResponse As XDocument = XDocument.Parse(response)
                ' Every OrderNumber child of Response becomes one array entry, in document order.
                Return xdResponse.Elements("Response")(0).Elements("OrderNumber").Select(Function(b) b.Value).ToArray()
            Catch ex As Exception
                Log.ErrorFormat("RowaProxy: Unvollständig verarbeitete Auslagerungen konnten vom ZENTENOR-Service {1} nicht abgerufen werden: {0}", ex.Message, GetZENTENORServiceURL)
            End Try

        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Sends all manually dispensed packs of every article in one request, and buffers it to file
    ''' on RET_NOK.
    ''' </summary>
    Private Sub ManualPackDispensed(ByVal sender As IStorageSystem, ByVal packList As IArticle())
        Dim msgType As String = "RowaManualOutput"
        Dim responsePack As String = ""
        Dim statusDescription As String = ""
        Dim strPathAndNameTmpFile As String = ""

        'Begin Anpassung 19.03.2009
        Dim strReqBase As New XDocument(
            New XDeclaration("1.0", "UTF-8", "no"),
                New XElement("Request",
                             New XElement("Type", msgType),
                             New XElement("ID",
                                          New XElement("Key", "Kommunikationspartner"),
                                          New XElement("Value", Settings.String("Rowa-Plugin", "ZENTENOR: Kommunikationspartner", ""))
                             )
                )
            )
        ' Packs of all articles are gathered into the same Request element.
        For Each article As Stock.IArticle In packList
            For Each p As Stock.IPack In article.Packs
                strReqBase.Elements("Request").First().Add(Me.GetOneManualPack(article, p))
            Next
        Next

        Dim xdStockRequest = XmlHelper.ToXmlDocument(strReqBase)

        XmlHelper.ChangeUserValue(xdStockRequest, Settings.String("Rowa-Plugin", "ZENTENOR Service: User", ""), Settings.String("Rowa-Plugin", "ZENTENOR Service: Pwd", ""))

        'End Anpassung 19.03.2009

        SendToZentenorService(XmlHelper.ToXDocument(xdStockRequest).ToString, responsePack, statusDescription)
        ' Buffered files are picked up by SendTmpFiles on a later round.
        If RequestOK(msgType, responsePack) = RET_NOK AndAlso NotifyToFile(msgType, XmlHelper.ToXDocument(xdStockRequest).ToString, strPathAndNameTmpFile) Then
            Log.ErrorFormat("RowaProxy: {0} wurde zwischengespeichert: {1}", msgType, strPathAndNameTmpFile)
        End If
    End Sub

    ''' <summary>
    ''' Carries only article id, batch number and expiry date for a manually dispensed pack.
    ''' </summary>
    Private Function GetOneManualPack(ByVal article As IArticle, ByVal p As IPack) As XElement
        Return New XElement("Pack",
                            New XElement("ArticleId", article.Id),
                            New XElement("BatchNumber", p.BatchNumber),
                            New XElement("ExpiryDate", p.ExpiryDate.ToString))
    End Function
#End Region

#Region "STOCK"
    ''' <summary>
    ''' Answers a stock query: VoucherNumber is echoed back, and one Pack element is returned per
    ''' stored pack of the requested articles.
    ''' </summary>
    Private Function ProcessStockInfo(ByVal doc As XmlDocument) As String
        Dim voucherNumber As String = XmlHelper.ToXDocument(doc).Root.Element("VoucherNumber").Value
        Dim xdResponse As XDocument = New XDocument(
            New XDeclaration("1.0", "UTF-8", "no"),
            New XElement("Response",
                         New XElement("Type", "RowaStockInfo"),
                         New XElement("VoucherNumber", voucherNumber)
            )
        )
        ' Each Article element's text is an article id to include; a request with no Article
        ' elements returns the whole stock.
        Dim ci As List(Of CareFusion.Lib.StorageSystem.Stock.IArticle) = Me.StockInfoGetStockInfoFromRowa(XmlHelper.ToXDocument(doc).Root.Elements("Article").Select(Function(a) a.Value()))

        For Each article As CareFusion.Lib.StorageSystem.Stock.IArticle In ci
            For Each p As CareFusion.Lib.StorageSystem.Stock.IPack In article.Packs
                xdResponse.Root.Add(Me.StockInfoPrepareOneStockInfoPack(article.Id, p))
            Next
        Next

        Return xdResponse.ToString
    End Function

    Private Function StockInfoPrepareOneStockInfoPack(ByVal art As String, ByVal p As CareFusion.Lib.StorageSystem.Stock.IPack) As XElement
        Dim pa As XElement = New XElement("Pack",
                                          New XElement("ArticleId", art),
                                          New XElement("BatchNumber", p.BatchNumber),
                                          New XElement("ExpiryDate", p.ExpiryDate.ToString),
                                          New XElement("SubItemQuantity", p.SubItemQuantity.ToString))
        pa.Add(New XComment("Inhalt der Packung"))
        Return pa
    End Function

    ''' <summary>
    ''' Control character 29 becomes "*", while 4 and 30 are removed: "A" + ChrW(29) + "B" +
    ''' ChrW(30) gives "A*B". A Nothing scancode throws.
    ''' </summary>
    Public Shared Function PrepareScancode(ByVal scancode As String) As String
        Return scancode.Replace(ChrW(4), "").Replace(ChrW(29), "*").Replace(ChrW(30), "")
    End Function

    ''' <summary>
    ''' Filters the storage system's stock to the requested ids and sorts the result by id.
    ''' Requested ids {"B","A"} give article A then B, and only if they are in stock.
    ''' </summary>
    Private Function StockInfoGetStockInfoFromRowa(ByVal artsRequested As IEnumerable(Of String)) As List(Of CareFusion.Lib.StorageSystem.Stock.IArticle)
        Dim col As List(Of CareFusion.Lib.StorageSystem.Stock.IArticle) = Me.Rowa.GetStock(True, False)
        Dim ret As IEnumerable(Of IArticle)
        ' An empty request list means no filter.
        If artsRequested.Count > 0 Then
            ret = col.Where(Function(li) artsRequested.Contains(li.Id)).OrderBy(Function(li) li.Id).Select(Function(li) li)
        Else
            ret = col.OrderBy(Function(li) li.Id).Select(Function(li) li)
        End If
        Return ret.ToList()
    End Function
#End Region

#Region "Generic Methods"
    ''' <summary>
    ''' Reads Return/Status from the service answer. A positive Status is returned as it is; an
    ''' empty answer, a Status of zero or less, or a missing Status gives RET_NOK, with the reason
    ''' logged.
    ''' </summary>
    Private Function RequestOK(ByVal msgType As String, ByVal response As String) As Integer
        Dim xelReturnStatus As XElement
        If String.IsNullOrEmpty(response) Then
            Log.ErrorFormat("RowaProxy: {0} konnte nicht an das ZENTENOR-Service versendet werden. Der Response ist leer. ", msgType)
            Return RET_NOK
        End If
        ' The ?. operator yields Nothing when the root has no Return element, so the Status check
        ' below is skipped.
        xelReturnStatus = XDocument.Parse(response).Root.Element("Return")?.Element("Status")

        If Not IsNothing(xelReturnStatus) Then
            ' Status "1" returns 1 (RET_OK) and "2" returns 2 (RET_RENAMEFILE); "0" logs the Msg
            ' sibling and returns RET_NOK.
            If xelReturnStatus.Value > 0 Then
                Return xelReturnStatus.Value
            Else
                Dim strRetMsg As String = xelReturnStatus.Parent.Element("Msg").Value
                Log.ErrorFormat("RowaProxy: {0} konnte vom ZENTENOR Service nicht verarbeitet werden. {1} ", msgType, strRetMsg)
                Return RET_NOK
            End If
        End If

        ' Reached when Status is missing. If a Return element exists, ReturnMessage is read from
        ' the root and logged.
        xelReturnStatus = XDocument.Parse(response).Root.Element("Return")

        If Not IsNothing(xelReturnStatus) Then
            Log.ErrorFormat("RowaProxy: {0} konnte vom ZENTENOR Service nicht verarbeitet werden. {1} ", msgType, xelReturnStatus.Parent.Element("ReturnMessage").Value)
            Return RET_NOK
        End If
        ' An answer without Return is also treated as failure.
        Return RET_NOK
    End Function

    ''' <summary>
    ''' Connects only while the storage system reports NotConnected. It is called at Init, on each
    ''' HTTP request and in each resend loop, which makes it the reconnect path.
    ''' </summary>
    Private Sub Re_ConnectRowa()
        If (Me.Rowa.State = CareFusion.Lib.StorageSystem.State.ComponentState.NotConnected) Then
            ' Removing before adding keeps the input handlers single when this runs many times.
            RemoveHandler Me.Rowa.PackInputRequested, AddressOf Me.InputPackInputRequested
            AddHandler Me.Rowa.PackInputRequested, AddressOf Me.InputPackInputRequested

            RemoveHandler Me.Rowa.PackStored, AddressOf Me.InputPackInputFinished
            AddHandler Me.Rowa.PackStored, AddressOf Me.InputPackInputFinished

            ' Connection failures are only logged; the next call tries again.
            Try
                Me.Rowa.Connect(Settings.String("Rowa-Plugin", "ROWA-KS: URL", ""), Settings.Integer("Rowa-Plugin", "ROWA-KS: Port", 0))
                Log.InfoFormat("RowaProxy: {0}", Me.Rowa.State.ToString)
            Catch ex As Exception
                Log.ErrorFormat(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes a message into the buffer directory for a later resend. It returns the full path
    ''' through pathAndName, and returns False if writing fails.
    ''' </summary>
    Private Function NotifyToFile(ByVal msgType As String, ByVal content As String, ByRef pathAndName As String) As Boolean
        ' The name is a yyyyMMdd_HHmmss_ timestamp, a 32-digit GUID, "_", the message type and
        ' ".rowa". The GUID keeps names apart within the same second.
        Dim strFilename As String = System.DateTime.Now.ToString("yyyyMMdd_HHmmss_") & Guid.NewGuid().ToString("N") & "_" & msgType & ".rowa"

        ' Path is built with a backslash; an empty PATHBUFFER setting gives a name starting with
        ' "\".
        pathAndName = Me.m_tmpPath & "\" & strFilename
        ' speichern im Request-Datei-Verzeichnis
        Try
            Dim swriter As New StreamWriter(pathAndName)
            swriter.Write(content)
            swriter.Close()
            Return True
        Catch ex As Exception
            Log.ErrorFormat("RowaProxy: {0} konnte weder zwischengespeichert ({2}), noch an das ZENTENOR-Service übertragen werden: {1}", msgType, MaskPassword(content), ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Posts the request to the service and returns the answer and the HTTP status text through the
    ''' ByRef parameters. The request is logged with the password masked.
    ''' </summary>
    Private Function SendToZentenorService(ByVal request As String, ByRef response As String, ByRef statusDescription As String)
        Tools.SendToServer("POST", GetZENTENORServiceURL, request, response, statusDescription, "Rowa-Plugin", m_timeoutZentenorSrv)

        Log.InfoFormat("HTTP-Post Status: {0}", statusDescription)
        Log.InfoFormat("HTTP-Post Request: {0}", MaskPassword(request))
        Log.InfoFormat("HTTP-Post Response: {0}", response)
    End Function

    ''' <summary>
    ''' Points at localhost, on the first port configured for "ZENTENOR3Service".
    ''' </summary>
    Private Function GetZENTENORServiceURL() As String
        Return "http://localhost:" & (New SqDataChannelConfig).GetHostPorts("ZENTENOR3Service").FirstOrDefault() & "/ZENTENOR3Service/Message"
    End Function

    ''' <summary>
    ''' Replaces each occurrence of the configured password with "****". Text is returned unchanged
    ''' when it or the password is empty.
    ''' </summary>
    Private Function MaskPassword(ByVal text As String) As String
        Dim pwd As String = Settings.String("Rowa-Plugin", "ZENTENOR Service: Pwd", "")
        If String.IsNullOrEmpty(text) OrElse String.IsNullOrEmpty(pwd) Then
            Return text
        End If
        Return text.Replace(pwd, "****")
    End Function
#End Region

#Region "Dispose/Exit"
    ''' <summary>
    ''' Runs for each HTTP request; the query string holds the XML request, and the answer is
    ''' returned as text/xml.
    ''' </summary>
    Private Sub HandleRequest(ByVal request As HttpRequest, ByRef response As String, ByRef contentType As String)
        Try
            ' The lock lets only one request be processed at a time, including the call to
            ' Re_ConnectRowa inside ProcessRequest.
            SyncLock m_httpServer

                contentType = "text/xml"
                response = Me.ProcessRequest(request.QueryString)
            End SyncLock
        Catch e As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Frees the storage system, closes the listener and tells the resend thread to stop.
    ''' </summary>
    Friend Sub Dispose()
        m_rss.Dispose()
        If m_Server IsNot Nothing Then m_Server.Close()

        ' The resend thread is a foreground thread; clearing this flag is what lets it end, after
        ' its current sleep.
        m_rowaFileThreadRunning = False
    End Sub
#End Region

#Region "Request"
    ''' <summary>
    ''' Kinds of request told apart by the Type text under the Request element.
    ''' </summary>
    Public Enum RequestType
        UnknownRequest
        RowaState
        OutputRequest
        OutputProcessInfo
        StockInfo
    End Enum

    ''' <summary>
    ''' Compares the Type text ignoring case; "RowaStockInfo" and "rowastockinfo" both map to
    ''' StockInfo, and any other text maps to UnknownRequest.
    ''' </summary>
    Public Function GetRequestType(ByVal doc As XmlDocument) As RequestType
        Select Case New NodeHelper(doc, "Request").String("Type").ToLower
            Case "rowastate"
                Return RequestType.RowaState
            Case "rowaoutputrequest"
                Return RequestType.OutputRequest
            Case "rowastockinfo"
                Return RequestType.StockInfo
            Case Else
                Return RequestType.UnknownRequest
        End Select
    End Function

    ''' <summary>
    ''' Parses the XML text, dispatches by type and returns the response XML. Invalid XML gives
    ''' error -1 "XML Request ungueltig", and an exception during dispatch gives -1 "Unbekannt".
    ''' </summary>
    Public Function ProcessRequest(ByVal qs As Object) As String
        ' Returned for types that fall through the Select below.
        Dim responseXml As String = XmlResultErrorXml("Unknown Request")

        ' Reconnecting first lets every request find the storage system connected when possible.
        Re_ConnectRowa()

        Dim xDoc As New System.Xml.XmlDocument()
        Try
            xDoc.LoadXml(qs)
        Catch ex As Exception
            ' Parsing fails before any dispatch, so nothing reaches the storage system.
            Return XmlErrorXml(-1, "XML Request ungueltig")
        End Try
        Log.ExtendedInfo(XmlHelper.ToXDocument(xDoc).ToString)
        Try
            Select Case Me.GetRequestType(xDoc)
                Case RequestType.RowaState
                    responseXml = Me.GetRowaState
                Case RequestType.OutputRequest
                    responseXml = Me.OutputRequest(xDoc)
                Case RequestType.StockInfo
                    responseXml = Me.ProcessStockInfo(xDoc)
            End Select
            Log.ExtendedInfo(responseXml.ToString)
            Return responseXml
        Catch ex As Exception
            Dim m As String = ex.Message
            Log.Error("Exp in ProcessRequest: " + m.ToString)
        End Try
        ' Reached only when dispatch threw.
        Return XmlErrorXml(-1, "Unbekannt")
    End Function

    ''' <summary>
    ''' Fills ErrorCode and ErrorText by String.Format: code -1 with text "X" gives
    ''' &lt;ErrorCode&gt;-1&lt;/ErrorCode&gt; and &lt;ErrorText&gt;X&lt;/ErrorText&gt; after an XML
    ''' declaration.
    ''' </summary>
    Public Function XmlErrorXml(ByVal code As Integer, Optional ByVal text As String = "") As String
        Return String.Format("<?xml version=""1.0"" encoding=""UTF-8""?>" & vbNewLine &
                             New XElement("Response",
                                          New XElement("Result", "Error"),
                                          New XElement("ErrorCode", "{0}"),
                                          New XElement("ErrorText", "{1}")
                                          ).ToString,
                             code, text)
    End Function

    ''' <summary>
    ''' The given text is inserted as raw markup after Result: "&lt;A/&gt;" gives a Response holding
    ''' Result OK followed by &lt;A/&gt;.
    ''' </summary>
    Public Function XmlResultOkXml(ByVal sXml As String) As String
        Dim strResponseMsg As New XElement("Response",
                                           New XElement("Result", "OK"),
                                           vbLf & "  {0}" & vbLf
                                          )
        Return String.Format("<?xml version=""1.0"" encoding=""UTF-8""?>" & vbNewLine & strResponseMsg.ToString, sXml)
    End Function

    ''' <summary>
    ''' Same layout as XmlResultOkXml with Result Error; ProcessRequest uses it with plain text.
    ''' </summary>
    Public Function XmlResultErrorXml(ByVal sXml As String) As String
        Dim strResponseMsg As New XElement("Response",
                                           New XElement("Result", "Error"),
                                           vbLf & "  {0}" & vbLf)
        Return String.Format("<?xml version=""1.0"" encoding=""UTF-8""?>" & vbNewLine & strResponseMsg.ToString, sXml)
    End Function

    ''' <summary>
    ''' Wraps text in a tag without escaping: ("A","1") gives "&lt;A&gt;1&lt;/A&gt;".
    ''' </summary>
    Public Function XmlText(ByVal sLabel As String, ByVal sText As String) As String
        Return String.Format("<{0}>{1}</{0}>", sLabel, sText)
    End Function
#End Region

#Region "Read tmp-Files"
    ''' <summary>
    ''' Starts the resend loop on its own named thread; Init calls this once.
    ''' </summary>
    Private Sub StartTmpFileReader()
        Me.m_rowaFileThread = New Thread(AddressOf RowFileThread)
        Me.m_rowaFileThread.Name = "RowaFileThread"
        Me.m_rowaFileThread.Start()
    End Sub

    ''' <summary>
    ''' Each round reconnects the storage system, resends buffered files if the directory exists,
    ''' and then sleeps m_tmpFileInterval seconds.
    ''' </summary>
    Private Sub RowFileThread()
        While Me.m_rowaFileThreadRunning
            Log.Info("Versand zwischengespeicherter Dateien an das ZENTENOR-Service")

            Re_ConnectRowa()

            ' A round is skipped while the previous one still has m_workingOnTmpFiles set.
            If Not Me.m_workingOnTmpFiles AndAlso Directory.Exists(Me.m_tmpPath) Then
                SendTmpFiles()
            End If

            ' 30 seconds become 30000 ms.
            Thread.Sleep(Me.m_tmpFileInterval * 1000)
        End While
    End Sub

    ''' <summary>
    ''' Resends every ".rowa" file in the buffer directory. It deletes a file on success, renames it
    ''' when the service returns 2 or when deleting fails, and leaves it in place for the next round
    ''' on failure.
    ''' </summary>
    Private Sub SendTmpFiles()
        Me.m_workingOnTmpFiles = True

        Dim strFileContentTmp As String
        Dim renameTheFile As Boolean = False
        Dim statusDesc As String = ""
        Dim response As String = ""

        ' Only names ending in ".rowa" match, so renamed "_sended" files are not sent again.
        For Each strFilePath As String In System.IO.Directory.GetFiles(Me.m_tmpPath, "*.rowa")

            Try
                renameTheFile = False
                strFileContentTmp = ""
                response = ""

                strFileContentTmp = My.Computer.FileSystem.ReadAllText(strFilePath)

                ' Content is sent exactly as buffered; it already holds the user values from when
                ' it was first built.
                Me.SendToZentenorService(strFileContentTmp.ToString, response, statusDesc)

                ' Type is read only for logging in RequestOK; a file that is not XML is still sent
                ' and then throws here, and stays in place.
                Dim sendedType As String = XDocument.Parse(strFileContentTmp).Root.Element("Type").Value()

                Dim ret As Integer = Me.RequestOK(sendedType, response)
                ' On failure the file is kept and retried next round.
                If ret = RET_NOK Then
                    Log.ErrorFormat("RowaProxy: Die bereits zwischengespeicherte Nachricht {0} konnte erneut nicht an das ZENTENOR-Service {1} versendet oder von diesem verarbeitet werden. Versandstatus: {2}", strFilePath, GetZENTENORServiceURL, statusDesc)
                ElseIf ret = RET_RENAMEFILE Then
                    ' Status 2 keeps the file on disk under a name that no longer matches the
                    ' filter.
                    renameTheFile = True
                Else
                    Try
                        My.Computer.FileSystem.DeleteFile(strFilePath)
                    Catch ex As Exception
                        ' Renaming stops a sent file that cannot be deleted from being sent again.
                        renameTheFile = True
                        Log.ErrorFormat("RowaProxy: Die Datei {0} wurde an das ZENTENOR-Service gesendet, konnte aber nicht gelöscht werden: {1}", strFilePath, ex.Message)
                    End Try
                End If
                If renameTheFile Then
                    Try
                        Dim strFileName As String = Path.GetFileName(strFilePath)
                        ' RenameFile takes only the new name, so the file stays in the same
                        ' directory as "<name>.rowa_sended".
                        My.Computer.FileSystem.RenameFile(strFilePath, strFileName & "_sended")
                    Catch ex As Exception
                        renameTheFile = True
                        Log.ErrorFormat("RowaProxy: Umbennung der Datei {0} fehlgeschlagen: {1}", strFilePath, ex.Message)
                    End Try
                End If
            Catch ex As Exception
                ' An error in one file is logged and the loop moves on to the next file.
                Log.ErrorFormat("RowaProxy: Die zwischengespeicherte Nachricht {0} konnte nicht verarbeitet werden: {1}", strFilePath, ex.Message)
            End Try
        Next

        ' Clearing the flag lets the next round run.
        Me.m_workingOnTmpFiles = False
    End Sub
#End Region
End Class
