Imports System.Data.Linq
Imports System.Data.Linq.Mapping

Partial Public Class tbl_InventoryPurchaseOrderDetail

    ''' <summary>
    ''' Adding a delivery detail to this set runs the first lambda, which sets that row's
    ''' tbl_InventoryPurchaseOrderDetail to this line. Removing one runs the second, which sets it
    ''' to Nothing.
    ''' </summary>
    Private _tbl_InventoryOrderDeliveryDetails As EntitySet(Of tbl_InventoryOrderDeliveryDetail) = New EntitySet(Of tbl_InventoryOrderDeliveryDetail)(Sub(e) e.tbl_InventoryPurchaseOrderDetail = Me, Sub(e) e.tbl_InventoryPurchaseOrderDetail = Nothing)
    <Association(Name:="tbl_InventoryPurchaseOrderDetail_tbl_InventoryOrderDeliveryDetail", Storage:="_tbl_InventoryOrderDeliveryDetails", ThisKey:="col_ID", OtherKey:="col_InventoryPurchaseOrderDetailID")>
    Public Property tbl_InventoryOrderDeliveryDetails As EntitySet(Of tbl_InventoryOrderDeliveryDetail)
        Get
            ' The getter rebuilds the set with the same callbacks whenever the field is Nothing.
            ' So the property never returns Nothing, and the setter, which goes through it, never
            ' calls Assign on Nothing.
            If _tbl_InventoryOrderDeliveryDetails Is Nothing Then _tbl_InventoryOrderDeliveryDetails = New EntitySet(Of tbl_InventoryOrderDeliveryDetail)(Sub(e) e.tbl_InventoryPurchaseOrderDetail = Me, Sub(e) e.tbl_InventoryPurchaseOrderDetail = Nothing)
            Return _tbl_InventoryOrderDeliveryDetails
        End Get
        Set(value As EntitySet(Of tbl_InventoryOrderDeliveryDetail))
            Me.tbl_InventoryOrderDeliveryDetails.Assign(value)
        End Set
    End Property

    <Column(DbType:="Int")>
    Public Property col_InventoryUnitID As Integer?

    Private _tbl_InventoryUnit As EntityRef(Of tbl_InventoryUnit)
    <Association(Name:="tbl_InventoryUnit_tbl_InventoryPurchaseOrderDetail", Storage:="_tbl_InventoryUnit", ThisKey:="col_InventoryUnitID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_InventoryUnit As tbl_InventoryUnit
        Get
            Return _tbl_InventoryUnit.Entity
        End Get
        Set(value As tbl_InventoryUnit)
            ' Given a unit with col_ID 3, the lambda writes 3 into col_InventoryUnitID. Given
            ' Nothing, it clears the column, so the stored key follows the assigned unit.
            EntityAssociation.AssignParent(Me, _tbl_InventoryUnit, value, Function(p) p.tbl_InventoryPurchaseOrderDetails, Sub(p) If p IsNot Nothing Then col_InventoryUnitID = p.col_ID Else col_InventoryUnitID = Nothing)
        End Set
    End Property
End Class
