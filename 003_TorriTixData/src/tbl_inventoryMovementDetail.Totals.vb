Partial Public Class tbl_inventoryMovementDetail

    ''' <summary>
    ''' Fills the running totals of a priced line from the last priced lines of the same item:
    ''' stock and stock value over all warehouses and in this warehouse, and the quantity left at
    ''' this line's unit cost. Example: 12 in stock at a value of 60, and a line of -4 at 5, give
    ''' 8 and 40.
    ''' </summary>
    Private Sub SetCalculatedFields(ByVal pMovement As tbl_inventoryMovementDetail, ByVal pContext As System.Data.Linq.DataContext)
        Dim lItem = pMovement.tbl_InventoryItem
        Dim lWarehouse = pMovement.tbl_InventoryWarehouse
        Dim lQuantity = pMovement.col_MovementQuantity
        Dim lValue = pMovement.col_MovementQuantity * pMovement.col_MovementUnitCost

        Dim lLast = (From m In lItem.tbl_InventoryMovementDetails
                     Where m IsNot pMovement AndAlso m.col_ItemTotalStock.HasValue
                     Select m).LastOrDefault
        Dim lStock As Decimal = If(lLast Is Nothing, 0D, lLast.col_ItemTotalStock.Value)

        pMovement.col_ItemTotalStockCost = CDec(GetLastItemStockValue(lItem)) + lValue
        pMovement.col_ItemTotalQuantityInWarehouse = CDec(GetLastItemStockInWarehouse(lItem, lWarehouse)) + lQuantity
        pMovement.col_ItemTotalCostInWarehouse = CDec(GetLastItemStockValueInWarehouse(lItem, lWarehouse)) + lValue
        pMovement.col_RemainingAtPrice = CDec(GetLastRemainingAtPrice(lItem, lWarehouse, CDbl(pMovement.col_MovementUnitCost))) + lQuantity
        pMovement.col_ItemTotalStock = lStock + lQuantity
    End Sub

End Class
