' Stand-in for the pharmacy robot's library CareFusion.Lib.StorageSystem (a device library that
' can't be had): the robot's stock, articles with the packs it holds.
Namespace Stock
    Public Interface IPack
        ReadOnly Property Id As ULong
        ReadOnly Property ScanCode As String
        ReadOnly Property BatchNumber As String
        ReadOnly Property ExternalId As String
        ReadOnly Property ExpiryDate As Nullable(Of Date)
        ReadOnly Property SubItemQuantity As UInteger
    End Interface

    Public Interface IArticle
        ReadOnly Property Id As String
        ReadOnly Property Packs As IPack()
    End Interface

    Friend Class StockPack
        Implements IPack
        Public Property Id As ULong Implements IPack.Id
        Public Property ArticleId As String
        Public Property ScanCode As String Implements IPack.ScanCode
        Public Property BatchNumber As String Implements IPack.BatchNumber
        Public Property ExternalId As String Implements IPack.ExternalId
        Public Property ExpiryDate As Nullable(Of Date) Implements IPack.ExpiryDate
        Public Property SubItemQuantity As UInteger Implements IPack.SubItemQuantity
    End Class

    Friend Class StockArticle
        Implements IArticle
        Public Sub New(id As String, packs As IEnumerable(Of IPack))
            Me.Id = id
            Me.Packs = packs.ToArray()
        End Sub
        Public ReadOnly Property Id As String Implements IArticle.Id
        Public ReadOnly Property Packs As IPack() Implements IArticle.Packs
    End Class
End Namespace
