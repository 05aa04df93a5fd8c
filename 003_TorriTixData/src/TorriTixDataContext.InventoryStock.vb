Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    ''' <summary>
    ''' Builds Stock and StockCount on the same context passed in, so both read and save through it.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
    Public NotInheritable Class m_InventoryStock
        Public WithEvents Stock As Stock
        Public WithEvents StockCount As StockCount

        Public Sub New(ByVal DbContext As TorriTixDataContext)
            Stock = New Stock(DbContext)
            StockCount = New StockCount(DbContext)
        End Sub
    End Class

    Partial Public NotInheritable Class Stock
        ''' <summary>
        ''' Keeps the caller's context rather than creating one, so stock work shares its tracking
        ''' and saving.
        ''' </summary>
        Public Sub New(ByVal DbContext As TorriTixDataContext)
            Context = DbContext
        End Sub
    End Class

End Class
