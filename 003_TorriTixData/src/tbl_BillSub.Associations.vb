Imports System.Data.Linq
Imports System.Data.Linq.Mapping

Partial Public Class tbl_BillSub

    ''' <summary>
    ''' Detail rows whose col_BillSubID equals this record's col_ID. Adding one sets its tbl_BillSub
    ''' to this record, and removing one clears it.
    ''' </summary>
    Private _tbl_InventoryMovementDetails As EntitySet(Of tbl_inventoryMovementDetail) = New EntitySet(Of tbl_inventoryMovementDetail)(Sub(e) e.tbl_BillSub = Me, Sub(e) e.tbl_BillSub = Nothing)
    <Association(Name:="tbl_BillSub_tbl_InventoryMovementDetail", Storage:="_tbl_InventoryMovementDetails", ThisKey:="col_ID", OtherKey:="col_BillSubID")>
    Public Property tbl_InventoryMovementDetails As EntitySet(Of tbl_inventoryMovementDetail)
        Get
            If _tbl_InventoryMovementDetails Is Nothing Then _tbl_InventoryMovementDetails = New EntitySet(Of tbl_inventoryMovementDetail)(Sub(e) e.tbl_BillSub = Me, Sub(e) e.tbl_BillSub = Nothing)
            Return _tbl_InventoryMovementDetails
        End Get
        Set(value As EntitySet(Of tbl_inventoryMovementDetail))
            ' Reads through the getter so its Nothing check runs first. Assign then swaps the
            ' contents while keeping the set and its callbacks.
            Me.tbl_InventoryMovementDetails.Assign(value)
        End Set
    End Property
End Class
