Imports System.Data.Linq
Imports System.Data.Linq.Mapping

Partial Public Class tbl_InventoryPurchaseOrder

    ''' <summary>
    ''' The set starts empty with two callbacks. Adding a movement runs the first, which points that
    ''' movement's tbl_InventoryPurchaseOrder back at this order. Removing one runs the second,
    ''' which clears it.
    ''' </summary>
    Private _tbl_InventoryMovements As EntitySet(Of tbl_InventoryMovement) = New EntitySet(Of tbl_InventoryMovement)(Sub(e) e.tbl_InventoryPurchaseOrder = Me, Sub(e) e.tbl_InventoryPurchaseOrder = Nothing)
    <Association(Name:="tbl_InventoryPurchaseOrder_tbl_InventoryMovement", Storage:="_tbl_InventoryMovements", ThisKey:="col_ID", OtherKey:="col_PurchaseOrderID")>
    Public Property tbl_InventoryMovements As EntitySet(Of tbl_InventoryMovement)
        Get
            ' If the field is ever Nothing, the getter rebuilds it with the same callbacks, so
            ' callers never receive Nothing.
            If _tbl_InventoryMovements Is Nothing Then _tbl_InventoryMovements = New EntitySet(Of tbl_InventoryMovement)(Sub(e) e.tbl_InventoryPurchaseOrder = Me, Sub(e) e.tbl_InventoryPurchaseOrder = Nothing)
            Return _tbl_InventoryMovements
        End Get
        Set(value As EntitySet(Of tbl_InventoryMovement))
            ' The setter goes through the getter rather than the field, so the Nothing guard
            ' applies. Assign swaps in the movements from value and runs the remove and add
            ' callbacks as it goes.
            Me.tbl_InventoryMovements.Assign(value)
        End Set
    End Property

    <Column(DbType:="Int")>
    Public Property col_ShipViaID As Integer?

    Private _tbl_InventoryShippingType As EntityRef(Of tbl_InventoryShippingType)
    <Association(Name:="tbl_InventoryShippingType_tbl_InventoryPurchaseOrder", Storage:="_tbl_InventoryShippingType", ThisKey:="col_ShipViaID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_InventoryShippingType As tbl_InventoryShippingType
        Get
            Return _tbl_InventoryShippingType.Entity
        End Get
        Set(value As tbl_InventoryShippingType)
            ' The last lambda keeps the key column in step with the parent: a shipping type with
            ' col_ID 4 sets col_ShipViaID to 4, and Nothing sets it to Nothing.
            EntityAssociation.AssignParent(Me, _tbl_InventoryShippingType, value, Function(p) p.tbl_InventoryPurchaseOrders, Sub(p) If p IsNot Nothing Then col_ShipViaID = p.col_ID Else col_ShipViaID = Nothing)
        End Set
    End Property

    <Column(DbType:="Int")>
    Public Property col_WarehouseID As Integer?

    Private _tbl_InventoryWarehouse As EntityRef(Of tbl_InventoryWarehouse)
    <Association(Name:="tbl_InventoryWarehouse_tbl_InventoryPurchaseOrder", Storage:="_tbl_InventoryWarehouse", ThisKey:="col_WarehouseID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_InventoryWarehouse As tbl_InventoryWarehouse
        Get
            Return _tbl_InventoryWarehouse.Entity
        End Get
        Set(value As tbl_InventoryWarehouse)
            ' The lambda copies the warehouse's col_ID into col_WarehouseID, or clears it when the
            ' warehouse is cleared. p.tbl_InventoryPurchaseOrders is the warehouse's side of the
            ' link.
            EntityAssociation.AssignParent(Me, _tbl_InventoryWarehouse, value, Function(p) p.tbl_InventoryPurchaseOrders, Sub(p) If p IsNot Nothing Then col_WarehouseID = p.col_ID Else col_WarehouseID = Nothing)
        End Set
    End Property
End Class
