Partial Public Class tbl_InventoryItem

    ''' <summary>
    ''' The unit cost of the newest incoming line of this item, in any warehouse; 0 when stock
    ''' never came in.
    ''' </summary>
    Public ReadOnly Property LastInCostPrice() As Double
        Get
            Dim lastIn = (From move In Me.tbl_InventoryMovementDetails
                          Where move.col_MovementQuantity > 0
                          Order By move.col_ID Descending
                          Select move).FirstOrDefault
            If lastIn Is Nothing Then Return 0
            Return CDbl(lastIn.col_MovementUnitCost)
        End Get
    End Property

    ''' <summary>
    ''' The cost of the oldest layer still in stock in the warehouse; 0 when it holds none.
    ''' </summary>
    Public Function FirstInCostPriceInWarehouse(ByVal pWarehouseID As Integer) As Double
        Dim layer = FIFOAggregatedPriceMovements(pWarehouseID, Nothing).FirstOrDefault
        Return If(layer Is Nothing, 0, layer.Cost)
    End Function

    ''' <summary>
    ''' The cost of the newest layer still in stock in the warehouse; 0 when it holds none.
    ''' </summary>
    Public Function LastInCostPriceInWarehouse(ByVal pWarehouseID As Integer) As Double
        Dim layer = LIFOAggregatedPriceMovements(pWarehouseID, Nothing).FirstOrDefault
        Return If(layer Is Nothing, 0, layer.Cost)
    End Function

    ''' <summary>
    ''' The warehouse's stock as one layer at its average cost, or no layer when the warehouse
    ''' holds none of this item.
    ''' </summary>
    Public Function AverageAggregatedPriceMovements(ByVal pWarehouseID As Integer, ByVal pContext As TorriTixDataContext) As List(Of AggreagatedPriceMovement)
        Dim stock = (From move In Me.tbl_InventoryMovementDetails
                     Where move.col_WarehouseID = pWarehouseID AndAlso move.col_ItemTotalStock IsNot Nothing
                     Select CDbl(move.col_MovementQuantity)).Sum
        Dim result As New List(Of AggreagatedPriceMovement)
        If stock > 0 Then
            result.Add(New AggreagatedPriceMovement With {.Cost = AverageCostPriceInWarehouse(pWarehouseID), .Date = Now, .Stock = stock})
        End If
        Return result
    End Function

End Class
