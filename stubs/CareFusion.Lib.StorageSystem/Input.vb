' Stand-in for the pharmacy robot's library CareFusion.Lib.StorageSystem (a device library that
' can't be had): a pack put into the robot, asked about before the robot stores it.
Namespace Input
    Public Enum InputHandling
        Rejected
        RejectedInvalidStockLocation
        RejectedNoBatchNumber
        RejectedNoExpiryDate
        RejectedNoPickingIndicator
        RejectedNoStockLocation
        Allowed
        AllowedForFridge
    End Enum

    Public Interface IInputPack
        ReadOnly Property ScanCode As String
        ReadOnly Property BatchNumber As String
        ReadOnly Property ExternalId As String
        ReadOnly Property ExpiryDate As Nullable(Of Date)
        Sub SetArticleInformation(articleId As String, articleName As String, dosageForm As String, packagingUnit As String, maxSubItemQuantity As UInteger, stockLocationId As String, machineLocation As String, requiresFridge As Boolean, pickingIndicator As String)
        Sub SetPackInformation(batchNumber As String, externalId As String, expiryDate As Nullable(Of Date), subItemQuantity As UInteger, stockLocationId As String, machineLocation As String)
        Sub SetHandling(handling As InputHandling, message As String)
    End Interface

    Public Interface IInputRequest
        ReadOnly Property Packs As IInputPack()
        Sub Finish()
    End Interface

    Friend Class InputPack
        Implements IInputPack
        Public Property ScanCode As String Implements IInputPack.ScanCode
        Public Property BatchNumber As String Implements IInputPack.BatchNumber
        Public Property ExternalId As String Implements IInputPack.ExternalId
        Public Property ExpiryDate As Nullable(Of Date) Implements IInputPack.ExpiryDate
        Public Property ArticleId As String = ""
        Public Property SubItemQuantity As UInteger
        Public Property Handling As InputHandling = InputHandling.Rejected
        Public Property HandlingMessage As String = ""

        Public Sub SetArticleInformation(articleId As String, articleName As String, dosageForm As String, packagingUnit As String, maxSubItemQuantity As UInteger, stockLocationId As String, machineLocation As String, requiresFridge As Boolean, pickingIndicator As String) Implements IInputPack.SetArticleInformation
            Me.ArticleId = articleId
        End Sub

        ' What is not given (Nothing or empty) keeps what the robot scanned from the pack.
        Public Sub SetPackInformation(batchNumber As String, externalId As String, expiryDate As Nullable(Of Date), subItemQuantity As UInteger, stockLocationId As String, machineLocation As String) Implements IInputPack.SetPackInformation
            If Not String.IsNullOrEmpty(batchNumber) Then Me.BatchNumber = batchNumber
            If Not String.IsNullOrEmpty(externalId) Then Me.ExternalId = externalId
            If expiryDate.HasValue Then Me.ExpiryDate = expiryDate
            Me.SubItemQuantity = subItemQuantity
        End Sub

        Public Sub SetHandling(handling As InputHandling, message As String) Implements IInputPack.SetHandling
            Me.Handling = handling
            Me.HandlingMessage = If(message, "")
        End Sub
    End Class

    Friend Class InputRequest
        Implements IInputRequest
        Public Sub New(packs As IInputPack())
            Me.Packs = packs
        End Sub
        Public ReadOnly Property Packs As IInputPack() Implements IInputRequest.Packs
        Public Property Finished As Boolean

        Public Sub Finish() Implements IInputRequest.Finish
            Finished = True
        End Sub
    End Class
End Namespace
