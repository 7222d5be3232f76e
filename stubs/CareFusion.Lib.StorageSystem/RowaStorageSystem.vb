' Stand-in for the pharmacy robot's library CareFusion.Lib.StorageSystem (a device library that
' can't be had): a simulated robot holding its stock in memory.
'
' Connect(host, port) makes the robot answer on that address (host must be this machine): a run
' puts packs into the robot by sending one line per input over TCP,
'     INPUT <scancode>;<batch number>;<expiry date yyyy-MM-dd>;<serial number>[|<next pack>...]
' The robot raises one PackInputRequested holding all packs of the line; a pack the handler allows
' (Allowed/AllowedForFridge, with an article id) is stored and PackStored raised. The answer line
' holds one answer per pack, in the line's order, joined with " | ":
'     STORED <article id> <pack id>   or   REJECTED <handling> <message>
Imports System.Net
Imports System.Net.Sockets
Imports System.IO
Imports CareFusion.Lib.StorageSystem.Input
Imports CareFusion.Lib.StorageSystem.Output
Imports CareFusion.Lib.StorageSystem.Stock

Public Delegate Sub PackInputRequestEventHandler(sender As IStorageSystem, request As IInputRequest)
Public Delegate Sub PackStoredEventHandler(sender As IStorageSystem, articleList As IArticle())

Public Interface IStorageSystem
    Inherits IDisposable
    ReadOnly Property State As Global.CareFusion.Lib.StorageSystem.State.ComponentState
    Event PackInputRequested As PackInputRequestEventHandler
    Event PackStored As PackStoredEventHandler
    Sub Connect(host As String, port As Integer)
    Function CreateOutputProcess(orderNumber As String, outputDestination As Integer, outputPoint As Integer, priority As OutputProcessPriority, boxNumber As String) As IOutputProcess
    Function GetOutputProcessInfo(orderNumber As String) As IOutputProcessInfo
    Function GetStock(includePacks As Boolean, includeArticleDetails As Boolean) As List(Of IArticle)
End Interface

Public Class RowaStorageSystem
    Implements IStorageSystem

    Private ReadOnly m_lock As New Object
    Private ReadOnly m_stock As New List(Of StockPack)
    Private ReadOnly m_processes As New Dictionary(Of String, IOutputProcessInfo)
    Private m_nextPackId As ULong = 1
    Private m_listener As TcpListener
    Private m_state As Global.CareFusion.Lib.StorageSystem.State.ComponentState = Global.CareFusion.Lib.StorageSystem.State.ComponentState.NotConnected

    Public Sub New(clientId As Integer, timeout As Integer)
    End Sub

    Public Event PackInputRequested As PackInputRequestEventHandler Implements IStorageSystem.PackInputRequested
    Public Event PackStored As PackStoredEventHandler Implements IStorageSystem.PackStored

    Public ReadOnly Property State As Global.CareFusion.Lib.StorageSystem.State.ComponentState Implements IStorageSystem.State
        Get
            Return m_state
        End Get
    End Property

    Public Sub Connect(host As String, port As Integer) Implements IStorageSystem.Connect
        If String.IsNullOrEmpty(host) OrElse port <= 0 Then
            Throw New ArgumentException("Rowa: no robot address given (host/port)")
        End If
        Dim address = Dns.GetHostAddresses(host).First(Function(a) a.AddressFamily = AddressFamily.InterNetwork)
        ' Fails (and the robot stays NotConnected) when the address is not this machine's or the port is taken.
        m_listener = New TcpListener(address, port)
        m_listener.Start()
        m_state = Global.CareFusion.Lib.StorageSystem.State.ComponentState.Ready
        Dim t As New Threading.Thread(AddressOf Listen)
        t.IsBackground = True
        t.Start()
    End Sub

    Public Function CreateOutputProcess(orderNumber As String, outputDestination As Integer, outputPoint As Integer, priority As OutputProcessPriority, boxNumber As String) As IOutputProcess Implements IStorageSystem.CreateOutputProcess
        Return New OutputProcess(Me, orderNumber, boxNumber)
    End Function

    Public Function GetOutputProcessInfo(orderNumber As String) As IOutputProcessInfo Implements IStorageSystem.GetOutputProcessInfo
        SyncLock m_lock
            If m_processes.ContainsKey(orderNumber) Then Return m_processes(orderNumber)
        End SyncLock
        Return New UnknownOutputProcess(orderNumber)
    End Function

    Public Function GetStock(includePacks As Boolean, includeArticleDetails As Boolean) As List(Of IArticle) Implements IStorageSystem.GetStock
        SyncLock m_lock
            Return m_stock.GroupBy(Function(p) p.ArticleId).Select(Function(g) CType(New StockArticle(g.Key, g.Cast(Of IPack)), IArticle)).ToList()
        End SyncLock
    End Function

    Friend Sub Queue(process As OutputProcess)
        If m_state <> Global.CareFusion.Lib.StorageSystem.State.ComponentState.Ready Then
            Throw New InvalidOperationException("Rowa: robot not connected")
        End If
        SyncLock m_lock
            m_processes(process.OrderNumber) = process
        End SyncLock
    End Sub

    ''' <summary>Removes up to count packs of the article (of the batch, if given), earliest expiry first.</summary>
    Friend Function Take(articleId As String, batchNumber As String, count As Integer) As List(Of StockPack)
        SyncLock m_lock
            Dim taken = m_stock.Where(Function(p) p.ArticleId = articleId AndAlso (String.IsNullOrEmpty(batchNumber) OrElse p.BatchNumber = batchNumber)) _
                               .OrderBy(Function(p) If(p.ExpiryDate, Date.MaxValue)).Take(count).ToList()
            m_stock.RemoveAll(Function(p) taken.Contains(p))
            Return taken
        End SyncLock
    End Function

    Private Sub Listen()
        Try
            While True
                Using client = m_listener.AcceptTcpClient()
                    Dim stream = client.GetStream()
                    Dim reader As New StreamReader(stream)
                    Dim writer As New StreamWriter(stream) With {.AutoFlush = True}
                    Dim line = reader.ReadLine()
                    While line IsNot Nothing
                        Dim answer As String
                        Try
                            answer = Command(line)
                        Catch ex As Exception
                            answer = "ERROR " & ex.Message
                        End Try
                        writer.WriteLine(answer)
                        line = reader.ReadLine()
                    End While
                End Using
            End While
        Catch ex As Exception
            ' listener stopped (Dispose)
        End Try
    End Sub

    Private Function Command(line As String) As String
        If Not line.StartsWith("INPUT ") Then Return "ERROR unknown command"
        Dim packs As New List(Of InputPack)
        For Each p In line.Substring(6).Split("|"c)
            Dim f = p.Split(";"c)
            Dim pack As New InputPack With {
                .ScanCode = f(0),
                .BatchNumber = If(f.Length > 1, f(1), ""),
                .ExternalId = If(f.Length > 3, f(3), "")}
            If f.Length > 2 AndAlso f(2) <> "" Then pack.ExpiryDate = Date.ParseExact(f(2), "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)
            packs.Add(pack)
        Next

        Dim request As New InputRequest(packs.ToArray())
        RaiseEvent PackInputRequested(Me, request)
        Return String.Join(" | ", packs.Select(Function(p) Store(p, request.Finished)))
    End Function

    ''' <summary>Stores one pack of a finished input request if its handling allows it; returns its answer.</summary>
    Private Function Store(pack As InputPack, finished As Boolean) As String
        If Not finished Then Return "REJECTED Rejected input request not finished"
        If (pack.Handling <> InputHandling.Allowed AndAlso pack.Handling <> InputHandling.AllowedForFridge) OrElse String.IsNullOrEmpty(pack.ArticleId) Then
            Return "REJECTED " & pack.Handling.ToString() & " " & pack.HandlingMessage
        End If

        Dim stored As StockPack
        SyncLock m_lock
            stored = New StockPack With {.Id = m_nextPackId, .ArticleId = pack.ArticleId, .ScanCode = pack.ScanCode, .BatchNumber = pack.BatchNumber,
                                         .ExternalId = pack.ExternalId, .ExpiryDate = pack.ExpiryDate, .SubItemQuantity = pack.SubItemQuantity}
            m_nextPackId += 1UL
            m_stock.Add(stored)
        End SyncLock
        RaiseEvent PackStored(Me, New IArticle() {New StockArticle(stored.ArticleId, New IPack() {stored})})
        Return "STORED " & stored.ArticleId & " " & stored.Id
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        m_state = Global.CareFusion.Lib.StorageSystem.State.ComponentState.NotConnected
        If m_listener IsNot Nothing Then m_listener.Stop()
    End Sub
End Class
