' Looks up purchase orders for the signed-in user's account client and clinic. One method finds
' the year's highest-numbered order at a location that grants the user's clinic a permission. The
' other gives a unit's outstanding quantity at a destination location, which is the open ordered
' quantity minus what has already been received.
Imports Torritix.Security

Partial Public Class TorriTixDataContext
	Inherits System.Data.Linq.DataContext

	Partial Public NotInheritable Class PurchaseOrder

		Public Function GetNextOrderForClinicLocationsByLogin(ByVal pACID As Integer, ByVal pYear As Integer) As tbl_InventoryPurchaseOrder
			' Sorting by order number descending makes the first row the latest order, and Nothing
			' is returned when no order matches.
			Return (From o In Context.tbl_InventoryPurchaseOrders _
				Where o.col_AccountClientID = User.AccountClientId AndAlso _
					  o.col_OrderNo.HasValue AndAlso o.col_OrderYear.Value = pYear AndAlso
					 (From p As tbl_InventoryClinicPermission In o.tbl_InventoryLocation.tbl_InventoryClinicPermissions _
					  Where p.col_ClinicID = User.ClinicID).Any() _
				Order By o.col_OrderNo Descending).FirstOrDefault()
		End Function

		Public Function GetBackOrderStock(ByVal pUnitID As Integer, ByVal pLocationID As Integer) As Integer
			Dim mInt As Integer = 0
			' Every order line whose order status is below 8 counts as ordered.
			Dim odd = From o In Context.tbl_InventoryPurchaseOrderDetails _
				Where o.col_InventoryUnitID = pUnitID AndAlso
		 			  o.tbl_InventoryPurchaseOrder.col_LocationDestinationID = pLocationID AndAlso
					  o.tbl_InventoryPurchaseOrder.col_Status < 8
			' The count check leaves the total at zero when no line matches, rather than summing
			' an empty set.
			If odd.Count > 0 Then
				mInt = odd.Sum(Function(o) o.col_Quantity)
			End If
			'Bezorgingen af  trekken
			Dim mIntAlreadyDelivered As Integer = 0
			' Only receipts on orders with status 7 are subtracted. For example, lines of 10 and 5
			' with 4 received give 11.
			Dim odl = From d In Context.tbl_InventoryOrderDeliveryDetails _
				Where d.tbl_InventoryPurchaseOrderDetail.col_InventoryUnitID = pUnitID AndAlso
				d.tbl_InventoryPurchaseOrderDetail.tbl_InventoryPurchaseOrder.col_LocationDestinationID = pLocationID AndAlso
				d.tbl_InventoryPurchaseOrderDetail.tbl_InventoryPurchaseOrder.col_Status = 7
			If odl.Count > 0 Then
				mIntAlreadyDelivered = odl.Sum(Function(d) d.col_QuantityReceived)
			End If
			' The result can be negative if more was received than is counted as ordered.
			Return mInt - mIntAlreadyDelivered
		End Function

	End Class


End Class
