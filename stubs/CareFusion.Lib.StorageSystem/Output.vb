' Stand-in for the pharmacy robot's library CareFusion.Lib.StorageSystem (a device library that
' can't be had): an output process (an order the robot dispenses from its stock).
Namespace Output
    Public Enum OutputProcessPriority
        Normal
        High
    End Enum

    Public Enum OutputProcessState
        Unknown
        Queued
        Completed
        Incomplete
        Aborted
    End Enum

    Public Interface IDispensedPack
        ReadOnly Property ArticleId As String
        ReadOnly Property ScanCode As String
        ReadOnly Property BatchNumber As String
        ReadOnly Property ExternalId As String
        ReadOnly Property ExpiryDate As Nullable(Of Date)
        ReadOnly Property SubItemQuantity As UInteger
        ReadOnly Property BoxNumber As String
    End Interface

    Public Interface IOutputCriteria
        Sub AddLabel(templateId As String, content As String)
    End Interface

    Public Interface IOutputProcessInfo
        ReadOnly Property OrderNumber As String
        ReadOnly Property State As OutputProcessState
        ReadOnly Property Packs As IDispensedPack()
    End Interface

    Public Interface IOutputProcess
        Inherits IOutputProcessInfo
        ReadOnly Property Criteria As IOutputCriteria()
        Sub AddCriteria(articleId As String, subItemQuantity As UInteger, batchNumber As String, externalId As String, minimumExpiryDate As Nullable(Of Date), packId As ULong, quantity As UInteger, stockLocationId As String, machineLocation As String, singleBatchNumber As Boolean, pickingIndicator As String)
        Sub Start()
        Event Finished As EventHandler
    End Interface

    Friend Class DispensedPack
        Implements IDispensedPack
        Public Sub New(p As Stock.StockPack, boxNumber As String)
            ArticleId = p.ArticleId
            ScanCode = p.ScanCode
            BatchNumber = p.BatchNumber
            ExternalId = p.ExternalId
            ExpiryDate = p.ExpiryDate
            SubItemQuantity = p.SubItemQuantity
            Me.BoxNumber = boxNumber
        End Sub
        Public ReadOnly Property ArticleId As String Implements IDispensedPack.ArticleId
        Public ReadOnly Property ScanCode As String Implements IDispensedPack.ScanCode
        Public ReadOnly Property BatchNumber As String Implements IDispensedPack.BatchNumber
        Public ReadOnly Property ExternalId As String Implements IDispensedPack.ExternalId
        Public ReadOnly Property ExpiryDate As Nullable(Of Date) Implements IDispensedPack.ExpiryDate
        Public ReadOnly Property SubItemQuantity As UInteger Implements IDispensedPack.SubItemQuantity
        Public ReadOnly Property BoxNumber As String Implements IDispensedPack.BoxNumber
    End Class

    Friend Class OutputCriteria
        Implements IOutputCriteria
        Public Property ArticleId As String
        Public Property BatchNumber As String
        Public Property Quantity As UInteger
        Public ReadOnly Labels As New List(Of KeyValuePair(Of String, String))

        Public Sub AddLabel(templateId As String, content As String) Implements IOutputCriteria.AddLabel
            Labels.Add(New KeyValuePair(Of String, String)(templateId, content))
        End Sub
    End Class

    ''' <summary>
    ''' Started, the process is queued and dispensed on a thread of its own: each criterion takes
    ''' up to its quantity of packs of the article (of the batch, if one is given), earliest
    ''' expiry first. All criteria met gives Completed, else Incomplete; then Finished is raised.
    ''' </summary>
    Friend Class OutputProcess
        Implements IOutputProcess

        Private ReadOnly m_robot As RowaStorageSystem
        Private ReadOnly m_boxNumber As String
        Private ReadOnly m_criteria As New List(Of OutputCriteria)
        Private m_packs As New List(Of IDispensedPack)

        Public Sub New(robot As RowaStorageSystem, orderNumber As String, boxNumber As String)
            m_robot = robot
            Me.OrderNumber = orderNumber
            m_boxNumber = If(boxNumber, "")
        End Sub

        Public ReadOnly Property OrderNumber As String Implements IOutputProcessInfo.OrderNumber
        Public Property State As OutputProcessState = OutputProcessState.Unknown Implements IOutputProcessInfo.State

        Public ReadOnly Property Packs As IDispensedPack() Implements IOutputProcessInfo.Packs
            Get
                SyncLock m_packs
                    Return m_packs.ToArray()
                End SyncLock
            End Get
        End Property

        Public ReadOnly Property Criteria As IOutputCriteria() Implements IOutputProcess.Criteria
            Get
                Return m_criteria.ToArray()
            End Get
        End Property

        Public Event Finished As EventHandler Implements IOutputProcess.Finished

        Public Sub AddCriteria(articleId As String, subItemQuantity As UInteger, batchNumber As String, externalId As String, minimumExpiryDate As Nullable(Of Date), packId As ULong, quantity As UInteger, stockLocationId As String, machineLocation As String, singleBatchNumber As Boolean, pickingIndicator As String) Implements IOutputProcess.AddCriteria
            m_criteria.Add(New OutputCriteria With {.ArticleId = articleId, .BatchNumber = batchNumber, .Quantity = quantity})
        End Sub

        Public Sub Start() Implements IOutputProcess.Start
            m_robot.Queue(Me)
            State = OutputProcessState.Queued
            Dim t As New Threading.Thread(AddressOf Dispense)
            t.IsBackground = True
            t.Start()
        End Sub

        Private Sub Dispense()
            Dim complete As Boolean = True
            For Each c In m_criteria
                Dim taken = m_robot.Take(c.ArticleId, c.BatchNumber, CInt(c.Quantity))
                SyncLock m_packs
                    m_packs.AddRange(taken.Select(Function(p) New DispensedPack(p, m_boxNumber)))
                End SyncLock
                If taken.Count < c.Quantity Then complete = False
            Next
            State = If(complete, OutputProcessState.Completed, OutputProcessState.Incomplete)
            RaiseEvent Finished(Me, EventArgs.Empty)
        End Sub
    End Class

    Friend Class UnknownOutputProcess
        Implements IOutputProcessInfo
        Public Sub New(orderNumber As String)
            Me.OrderNumber = orderNumber
        End Sub
        Public ReadOnly Property OrderNumber As String Implements IOutputProcessInfo.OrderNumber
        Public ReadOnly Property State As OutputProcessState Implements IOutputProcessInfo.State
            Get
                Return OutputProcessState.Unknown
            End Get
        End Property
        Public ReadOnly Property Packs As IDispensedPack() Implements IOutputProcessInfo.Packs
            Get
                Return New IDispensedPack() {}
            End Get
        End Property
    End Class
End Namespace
