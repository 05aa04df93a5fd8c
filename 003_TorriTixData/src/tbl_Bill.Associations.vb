Imports System.Data.Linq
Imports System.Data.Linq.Mapping

Partial Public Class tbl_Bill

    ''' <summary>
    ''' Inventory movements joined by their col_SalesJournalID to this bill's col_ID. Adding or
    ''' removing one sets or clears its tbl_Bill.
    ''' </summary>
    Private _tbl_InventoryMovements As EntitySet(Of tbl_InventoryMovement) = New EntitySet(Of tbl_InventoryMovement)(Sub(e) e.tbl_Bill = Me, Sub(e) e.tbl_Bill = Nothing)
    <Association(Name:="tbl_Bill_tbl_InventoryMovement", Storage:="_tbl_InventoryMovements", ThisKey:="col_ID", OtherKey:="col_SalesJournalID")>
    Public Property tbl_InventoryMovements As EntitySet(Of tbl_InventoryMovement)
        Get
            ' Recreates the set with the same callbacks if the field is Nothing, so the setter
            ' below never calls Assign on Nothing.
            If _tbl_InventoryMovements Is Nothing Then _tbl_InventoryMovements = New EntitySet(Of tbl_InventoryMovement)(Sub(e) e.tbl_Bill = Me, Sub(e) e.tbl_Bill = Nothing)
            Return _tbl_InventoryMovements
        End Get
        Set(value As EntitySet(Of tbl_InventoryMovement))
            Me.tbl_InventoryMovements.Assign(value)
        End Set
    End Property
End Class
