' Maps one row of dbo.tbl_InventoryMovementDetail, a single item line of an inventory movement,
' and prices that line when it is saved. On insert or update, ContextOnSubmit either calls
' SetCalculatedFields directly or, for lines with a negative quantity and for movement type 2,
' runs GetPriceForQuantity. GetPriceForQuantity walks the cost layers for the configured FIFO,
' LIFO or Average method and splits the line into extra detail rows when one layer cannot cover
' the whole quantity. The recursion passes its layer index and remaining quantity through
' thread-static fields, and every exit path resets them to zero. The GetLast helpers read running
' totals from the item's loaded movement lines, and the column and association properties keep IDs
' and related entities in step while raising change notifications.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports Torritix.Security.User
Imports System.Transactions

<Table(Name:="dbo.tbl_InventoryMovementDetail")> _
Partial Public Class tbl_inventoryMovementDetail
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Identity key filled by the database; a line that has not been inserted yet still holds the
    ''' Integer default of 0.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_MovementID As Integer
    Private _col_ItemID As Integer
    Private _col_WarehouseID As Integer
    ''' <summary>
    ''' Shelf key; it is nullable because a line may have no shelf, and it is rewritten whenever
    ''' tbl_InventoryWarehouseShelf is assigned.
    ''' </summary>
    Private _col_LocationID As System.Nullable(Of Integer)
    ''' <summary>
    ''' Signed quantity: GetPriceForQuantity treats a negative value as stock leaving the warehouse.
    ''' </summary>
    Private _col_MovementQuantity As Decimal
    Private _col_MovementUnitCost As Decimal
    Private _col_MovementTotalCost As Decimal
    ''' <summary>
    ''' Running totals stored on each line; the GetLast lookups below return them from the latest
    ''' qualifying line instead of summing history.
    ''' </summary>
    Private _col_ItemTotalQuantityInWarehouse As Decimal
    Private _col_ItemTotalCostInWarehouse As Decimal
    ''' <summary>
    ''' Nullable running stock; the GetLast lookups for stock, value and price only consider lines
    ''' where this has a value.
    ''' </summary>
    Private _col_ItemTotalStock As System.Nullable(Of Decimal)
    Private _col_ItemTotalStockCost As Decimal
    Private _col_BatchID As String
    Private _col_ExpiryDate As System.Nullable(Of Date)
    Private _col_Remarks As String
    Private _col_BillSubID As System.Nullable(Of Integer)
    ''' <summary>
    ''' Quantity left at this line's unit cost, as read back by GetLastRemainingAtPrice.
    ''' </summary>
    Private _col_RemainingAtPrice As Decimal
    ''' <summary>
    ''' Quantity left in this line's batch, computed as the previous line's remainder for the batch
    ''' plus this line's signed quantity.
    ''' </summary>
    Private _col_RemainingOfBatch As Decimal
    Private _col_UserID As Integer
    Private _col_NetUnitSalesPrice As System.Nullable(Of Decimal)
    ''' <summary>
    ''' The EntityRef holders behind the five association properties; their HasLoadedOrAssignedValue
    ''' flag decides whether the matching foreign-key ID may still be set directly.
    ''' </summary>
    Private _tbl_BillSub As System.Data.Linq.EntityRef(Of tbl_BillSub)
    Private _tbl_InventoryItem As System.Data.Linq.EntityRef(Of tbl_InventoryItem)
    Private _tbl_InventoryMovement As System.Data.Linq.EntityRef(Of tbl_InventoryMovement)
    Private _tbl_InventoryWarehouse As System.Data.Linq.EntityRef(Of tbl_InventoryWarehouse)
    Private _tbl_InventoryWarehouseShelf As System.Data.Linq.EntityRef(Of tbl_InventoryWarehouseShelf)

    ''' <summary>
    ''' These are Shared, not per instance. They carry the layer index and the unallocated quantity
    ''' from one recursive call of GetPriceForQuantity to the next. Each thread has its own values;
    ''' every instance on that thread sees the same values.
    ''' </summary>
    <System.ThreadStatic()> Private Shared m_PriceUsedIndex As Integer
    ''' <summary>
    ''' Carries the same sign as the line being priced: negative for outgoing lines and positive for
    ''' type-2 lines whose quantity is positive.
    ''' </summary>
    <System.ThreadStatic()> Private Shared m_AllocateQuantityToPrice As Double

#Region "Override"

    ''' <summary>
    ''' Runs as LINQ to SQL submits this entity. Pricing happens before the base class handles the
    ''' change, so the values it writes are the ones the base class sees.
    ''' </summary>
    Public Overrides Sub ContextOnSubmit(ByRef pContext As System.Data.Linq.DataContext, ByVal changeAction As System.Data.Linq.ChangeAction)

        ' Required joins any ambient transaction, or opens a new one. If pricing or the base call
        ' throws, Complete is never reached and the scope rolls back on dispose.
        Using Scope As TransactionScope = New TransactionScope(TransactionScopeOption.Required)
            Select Case changeAction
                Case System.Data.Linq.ChangeAction.Insert, System.Data.Linq.ChangeAction.Update

                    ' A negative quantity or movement type 2 must draw its cost from stock layers.
                    ' Other lines keep the cost they were given, and only the derived fields are
                    ' calculated.
                    If col_MovementQuantity < 0 OrElse tbl_InventoryMovement.tbl_InventoryMovementType.col_ID = 2 Then
                        GetPriceForQuantity(CType(pContext, TorriTixDataContext), Me)
                    Else
                        SetCalculatedFields(Me, pContext)
                    End If

                    ' The current user is stamped on every insert and update, after pricing. Extra
                    ' split lines take the same user when they are created.
                    col_UserID = Security.User.UserId

            End Select

            ' Delete actions skip the block above and go straight to the base class handling.
            MyBase.ContextOnSubmit(pContext, changeAction)
            Scope.Complete()
        End Using

    End Sub

    Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)

    End Sub

#End Region

#Region "Functions"

    ''' <summary>
    ''' Exposes the identity key through the EntityBase contract.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Resolves the costing method from the first settings row reached through item, group,
    ''' category and account client. When no settings row exists it uses FIFO, and an unrecognised
    ''' method name returns 0.
    ''' </summary>
    Private Function GetUnitCost() As Double

        ' FirstOrDefault means only the first settings row is used, even when the account client
        ' has several.
        Dim inventorySetting = tbl_InventoryItem.tbl_InventoryItemGroup.tbl_InventoryItemCategory.tbl_AccountClient.tbl_InventorySettingsByAccountingEntities.FirstOrDefault

        Dim calculationMethod = "FIFO"

        If Not IsNothing(inventorySetting) Then
            calculationMethod = inventorySetting.tbl_InventorySettingsCalculationMethod.col_Method
        End If

        Select Case calculationMethod
            Case "FIFO"

                Dim firstInCostPrice = tbl_InventoryItem.FirstInCostPriceInWarehouse(col_WarehouseID)

                Return firstInCostPrice
            Case "LIFO"

                Dim lastInCostPrice = tbl_InventoryItem.LastInCostPriceInWarehouse(col_WarehouseID)

                Return lastInCostPrice
            Case "Average"

                Dim averageStock = tbl_InventoryItem.AverageCostPriceInWarehouse(col_WarehouseID)

                Return averageStock

            Case Else

        End Select

        Return 0

    End Function

    ''' <summary>
    ''' Same method lookup as GetUnitCost, but returns the list of cost layers for this line's
    ''' warehouse that GetPriceForQuantity allocates against. An unrecognised method name yields
    ''' Nothing.
    ''' </summary>
    Private Function GetAggregatedStockPrices(ByVal pContext As TorriTixDataContext) As List(Of AggreagatedPriceMovement)

        Dim inventorySetting = tbl_InventoryItem.tbl_InventoryItemGroup.tbl_InventoryItemCategory.tbl_AccountClient.tbl_InventorySettingsByAccountingEntities.FirstOrDefault

        Dim calculationMethod = "FIFO"

        If Not IsNothing(inventorySetting) Then
            calculationMethod = inventorySetting.tbl_InventorySettingsCalculationMethod.col_Method
        End If

        Select Case calculationMethod
            Case "FIFO"
                Return tbl_InventoryItem.FIFOAggregatedPriceMovements(col_WarehouseID, pContext)
            Case "LIFO"
                Return tbl_InventoryItem.LIFOAggregatedPriceMovements(col_WarehouseID, pContext)
            Case "Average"
                Return tbl_InventoryItem.AverageAggregatedPriceMovements(col_WarehouseID, pContext)
            Case Else
                Return Nothing
        End Select

    End Function

    ''' <summary>
    ''' Variant of GetAggregatedStockPrices for type-2 lines with positive quantity. The layers come
    ''' from the warehouse of the movement's outgoing line instead of this line's own warehouse, so
    ''' the positive side picks up the costs the stock had at its source.
    ''' </summary>
    Private Function GetAggregatedStockPricesFromSource(ByVal pContext As TorriTixDataContext) As List(Of AggreagatedPriceMovement)

        Dim inventorySetting = tbl_InventoryItem.tbl_InventoryItemGroup.tbl_InventoryItemCategory.tbl_AccountClient.tbl_InventorySettingsByAccountingEntities.FirstOrDefault
        ' The source warehouse is the warehouse of the first line in the same movement whose
        ' quantity is negative.
        Dim sourceWarehouse = tbl_InventoryMovement.tbl_InventoryMovementDetails.Where(Function(d) d.col_MovementQuantity < 0).FirstOrDefault.tbl_InventoryWarehouse

        Dim calculationMethod = "FIFO"

        If Not IsNothing(inventorySetting) Then
            calculationMethod = inventorySetting.tbl_InventorySettingsCalculationMethod.col_Method
        End If

        Select Case calculationMethod
            Case "FIFO"
                Return tbl_InventoryItem.FIFOAggregatedPriceMovements(sourceWarehouse.col_ID, pContext)
            Case "LIFO"
                Return tbl_InventoryItem.LIFOAggregatedPriceMovements(sourceWarehouse.col_ID, pContext)
            Case "Average"
                Return tbl_InventoryItem.AverageAggregatedPriceMovements(sourceWarehouse.col_ID, pContext)
            Case Else
                Return Nothing
        End Select

    End Function

    ''' <summary>
    ''' Returns the warehouse quantity recorded on the last line, in collection order, for this
    ''' warehouse that has a running stock value. It returns 0 when no such line exists.
    ''' </summary>
    Public Function GetLastItemStockInWarehouse(ByVal pItem As tbl_InventoryItem, ByVal pWarehouse As tbl_InventoryWarehouse) As Double

        ' Reverse.Take(1).FirstOrDefault picks the last matching element of the in-memory
        ' collection, so the result depends on the order in which the lines were loaded or added.
        Dim lastEntry = (From m In pItem.tbl_InventoryMovementDetails
                         Where m.col_WarehouseID = pWarehouse.col_ID And m.col_ItemTotalStock.HasValue
                         Select m).Reverse.Take(1).FirstOrDefault

        If lastEntry IsNot Nothing Then
            Return CDbl(lastEntry.col_ItemTotalQuantityInWarehouse)
        End If

        Return 0

    End Function

    ''' <summary>
    ''' Same selection as GetLastItemStockInWarehouse, but returns the recorded warehouse stock
    ''' value instead of the quantity.
    ''' </summary>
    Public Function GetLastItemStockValueInWarehouse(ByVal pItem As tbl_InventoryItem, ByVal pWarehouse As tbl_InventoryWarehouse) As Double

        Dim lastEntry = (From m In pItem.tbl_InventoryMovementDetails
                         Where m.col_WarehouseID = pWarehouse.col_ID And m.col_ItemTotalStock.HasValue
                         Select m).Reverse.Take(1).FirstOrDefault

        If lastEntry IsNot Nothing Then
            Return CDbl(lastEntry.col_ItemTotalCostInWarehouse)
        End If

        Return 0

    End Function

    ''' <summary>
    ''' Looks across all warehouses: the last line for the item with a running stock value supplies
    ''' the item-wide stock cost, or 0 if there is none.
    ''' </summary>
    Public Function GetLastItemStockValue(ByVal pItem As tbl_InventoryItem) As Double

        Dim lastItemTotalStockCost = (From m In pItem.tbl_InventoryMovementDetails
                                      Where m.col_ItemTotalStock.HasValue
                                      Select m).Reverse.Take(1).FirstOrDefault

        If lastItemTotalStockCost IsNot Nothing Then
            Return CDbl(lastItemTotalStockCost.col_ItemTotalStockCost)
        End If

        Return 0

    End Function

    ''' <summary>
    ''' Finds the last line in this warehouse whose unit cost equals pPrice exactly after conversion
    ''' to Double, and returns the quantity it recorded as remaining at that price.
    ''' </summary>
    Public Function GetLastRemainingAtPrice(ByVal pItem As tbl_InventoryItem, ByVal pWarehouse As tbl_InventoryWarehouse, ByVal pPrice As Double) As Double

        Dim lastEntry = (From m In pItem.tbl_InventoryMovementDetails
                                      Where m.col_WarehouseID = pWarehouse.col_ID And _
                                      CDbl(m.col_MovementUnitCost) = pPrice And _
                                      m.col_ItemTotalStock.HasValue
                                      Select m).Reverse.Take(1).FirstOrDefault

        If lastEntry IsNot Nothing Then
            Return CDbl(lastEntry.col_RemainingAtPrice)
        End If

        Return 0

    End Function

    ''' <summary>
    ''' Returns the batch remainder recorded on the last other line for the same warehouse and
    ''' batch, or 0 for a first use of the batch. It excludes pThisMovementDetail by key, so that
    ''' the line being priced does not read its own remainder. Unlike the lookups above, it does not
    ''' require a running stock value.
    ''' </summary>
    Public Function GetLastRemainingOfBatch(ByVal pItem As tbl_InventoryItem, ByVal pThisMovementDetail As tbl_inventoryMovementDetail, ByVal pWarehouse As tbl_InventoryWarehouse, ByVal pBatchID As String) As Double

        Dim lastEntry = (From m In pItem.tbl_InventoryMovementDetails
                                      Where m.col_WarehouseID = pWarehouse.col_ID And _
                                      m.col_ID <> pThisMovementDetail.col_ID And _
                                      m.col_BatchID = pBatchID
                                      Select m).LastOrDefault

        If lastEntry IsNot Nothing Then
            Return CDbl(lastEntry.col_RemainingOfBatch)
        End If

        Return 0

    End Function

    ''' <summary>
    ''' Prices pMovement against cost layers. When the current layer covers the remaining quantity,
    ''' or is the last layer, the line takes that layer's cost. Otherwise the line is cut to the
    ''' layer's stock and the rest moves to a new detail row, which is priced by a recursive call at
    ''' the next layer. Example: quantity -10 with layers of stock 4 at cost 5 and stock 10 at cost
    ''' 6 gives this line -4 at 5 and a new line -6 at 6.
    ''' </summary>
    Private Sub GetPriceForQuantity(ByVal pContext As TorriTixDataContext, ByVal pMovement As tbl_inventoryMovementDetail)

        ' Every call, including recursive ones, reloads the quantity still to allocate from the
        ' line it was given. The layer index is not reset here, so a recursive call continues from
        ' the layer its caller moved on to.
        m_AllocateQuantityToPrice = pMovement.col_MovementQuantity

        Dim weightedStockPrices As List(Of AggreagatedPriceMovement)

        'Sale in double entry (same as Cyprus version)
        If pMovement.tbl_InventoryMovement.tbl_InventoryMovementType.col_ID = 2 AndAlso pMovement.col_MovementQuantity > 0 Then
            weightedStockPrices = GetAggregatedStockPricesFromSource(pContext)
        Else
            ' Layers come from this instance's item and warehouse rather than from pMovement's.
            ' Split lines copy both, so every level of the recursion reads the same source.
            weightedStockPrices = GetAggregatedStockPrices(pContext)
        End If

        ' With no cost layers, the line keeps the cost it was given.
        If weightedStockPrices.Count = 0 Then
            SetCalculatedFields(pMovement, pContext)
            ' The shared state is cleared before the early return, so a later call on the same
            ' thread starts at the first layer.
            m_PriceUsedIndex = 0
            m_AllocateQuantityToPrice = 0
            Return
        End If

        Dim currentPrice As AggreagatedPriceMovement

        ' The last layer takes the whole remaining quantity, so it is never split again.
        If weightedStockPrices.Count >= m_PriceUsedIndex + 1 Then
            currentPrice = weightedStockPrices(m_PriceUsedIndex)
        Else
            currentPrice = weightedStockPrices(weightedStockPrices.Count - 1)
        End If

        ' In the example, the first call sees |-10| = 10 > 4 with a second layer still available,
        ' so it splits. The second call, at index 1, sees 6 <= 10 and stops.
        If Math.Abs(m_AllocateQuantityToPrice) <= currentPrice.Stock OrElse weightedStockPrices.Count <= m_PriceUsedIndex + 1 Then

            'the price to go in the movement
            pMovement.col_MovementUnitCost = currentPrice.Cost

            ' The unit cost is assigned first, so SetCalculatedFields works from the chosen
            ' layer's cost.
            SetCalculatedFields(pMovement, pContext)

            ' The shelf is taken from the layer's location. If no shelf matches, the association
            ' is cleared and col_LocationID becomes empty.
            pMovement.tbl_InventoryWarehouseShelf = (From s In pContext.tbl_InventoryWarehouseShelfs Where CInt(s.col_ID) = currentPrice.Location).FirstOrDefault

            If currentPrice.Batch IsNot Nothing Then
                pMovement.col_BatchID = currentPrice.Batch
                ' The batch remainder builds on the previous line for the batch, for example
                ' previous remainder 20 and quantity -4 give 16.
                pMovement.col_RemainingOfBatch = GetLastRemainingOfBatch(pMovement.tbl_InventoryItem, pMovement, pMovement.tbl_InventoryWarehouse, pMovement.col_BatchID) + CDbl(pMovement.col_MovementQuantity)
            End If


            ' The allocation is finished, so the thread-static state goes back to its starting
            ' values for the next top-level pricing on this thread.
            m_PriceUsedIndex = 0
            m_AllocateQuantityToPrice = 0

        Else

            'Mark the price in the movement with remaining
            'Store this price's movement movement quantity
            If pMovement.tbl_InventoryMovement.tbl_InventoryMovementType.col_ID = 2 AndAlso pMovement.col_MovementQuantity > 0 Then
                ' The line is cut to exactly the layer's stock. Type-2 lines with positive
                ' quantity keep a positive sign, and outgoing lines keep a negative one.
                pMovement.col_MovementQuantity = currentPrice.Stock
            Else
                pMovement.col_MovementQuantity = -currentPrice.Stock
            End If

            'the price to go in the movement
            pMovement.col_MovementUnitCost = currentPrice.Cost

            ' The shelf lookup runs before the new line is built, because that line copies this
            ' shelf.
            pMovement.tbl_InventoryWarehouseShelf = (From s In pContext.tbl_InventoryWarehouseShelfs Where CInt(s.col_ID) = currentPrice.Location).FirstOrDefault

            If currentPrice.Batch IsNot Nothing Then
                pMovement.col_BatchID = currentPrice.Batch
                pMovement.col_RemainingOfBatch = GetLastRemainingOfBatch(pMovement.tbl_InventoryItem, pMovement, pMovement.tbl_InventoryWarehouse, pMovement.col_BatchID) + CDbl(pMovement.col_MovementQuantity)
            End If

            ' Derived fields are calculated only after quantity, cost, shelf and batch are final
            ' for this portion.
            SetCalculatedFields(pMovement, pContext)

            ' pMovement's quantity now carries the layer's stock with the line's sign, so this
            ' test picks the same direction as the one used when cutting the quantity.
            If pMovement.tbl_InventoryMovement.tbl_InventoryMovementType.col_ID = 2 AndAlso pMovement.col_MovementQuantity > 0 Then
                ' Positive case: 10 - 4 = 6 is left to allocate.
                m_AllocateQuantityToPrice = m_AllocateQuantityToPrice - currentPrice.Stock
            Else
                ' Outgoing case: -10 + 4 = -6 is left to allocate, still negative.
                m_AllocateQuantityToPrice = m_AllocateQuantityToPrice + currentPrice.Stock
            End If

            ' The split line copies the movement, item, warehouse, shelf, bill line and batch. It
            ' gets no unit cost here, because the recursive call sets one from the next layer.
            Dim newMovementDetail = New tbl_inventoryMovementDetail
            With newMovementDetail
                .tbl_InventoryMovement = pMovement.tbl_InventoryMovement
                .tbl_InventoryItem = pMovement.tbl_InventoryItem
                .tbl_InventoryWarehouse = pMovement.tbl_InventoryWarehouse
                .tbl_InventoryWarehouseShelf = pMovement.tbl_InventoryWarehouseShelf
                .tbl_BillSub = pMovement.tbl_BillSub
                .col_BatchID = pMovement.col_BatchID
                .col_UserID = Security.User.UserId
                ' The Double remainder is converted back to the Decimal column, which holds two
                ' decimal places.
                .col_MovementQuantity = m_AllocateQuantityToPrice
            End With

            'Here in the context should also contain the ORIGINAL ITEM Stock
            pContext.tbl_InventoryMovementDetails.InsertOnSubmit(newMovementDetail)

            ' The index moves past the layer just used, so the recursive call starts at the next
            ' one.
            m_PriceUsedIndex = m_PriceUsedIndex + 1

            'recursive call
            GetPriceForQuantity(pContext, newMovementDetail)

        End If

        ' Reached again as each recursive frame returns, so the shared state is zero whichever
        ' branch ran.
        m_PriceUsedIndex = 0
        m_AllocateQuantityToPrice = 0

    End Sub

#End Region

#Region "Entity Columns"

    ''' <summary>
    ''' Each EntityRef holder starts at its empty default, so HasLoadedOrAssignedValue is False.
    ''' That lets the foreign-key ID properties be set directly until an association is assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_BillSub = CType(Nothing, System.Data.Linq.EntityRef(Of tbl_BillSub))
        Me._tbl_InventoryItem = CType(Nothing, System.Data.Linq.EntityRef(Of tbl_InventoryItem))
        Me._tbl_InventoryMovement = CType(Nothing, System.Data.Linq.EntityRef(Of tbl_InventoryMovement))
        Me._tbl_InventoryWarehouse = CType(Nothing, System.Data.Linq.EntityRef(Of tbl_InventoryWarehouse))
        Me._tbl_InventoryWarehouseShelf = CType(Nothing, System.Data.Linq.EntityRef(Of tbl_InventoryWarehouseShelf))
    End Sub

    ''' <summary>
    ''' AutoSync on insert copies the database-generated key back into col_ID after the row is
    ''' inserted.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Each setter raises PropertyChanging only when the value really changes, which lets
            ' the data context record the original value before it is overwritten.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_MovementID", DbType:="Int NOT NULL")> _
    Public Property col_MovementID() As Integer
        Get
            Return Me._col_MovementID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_MovementID = value) = False) Then
                ' Once the movement entity has been loaded or assigned, the ID can only change
                ' through tbl_InventoryMovement; setting it directly throws, so the key and the
                ' entity cannot disagree.
                If Me._tbl_InventoryMovement.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_MovementID = value
                Me.SendPropertyChanged("col_MovementID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ItemID", DbType:="Int NOT NULL")> _
    Public Property col_ItemID() As Integer
        Get
            Return Me._col_ItemID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ItemID = value) = False) Then
                ' Same guard for the item: change it through tbl_InventoryItem once that
                ' association has a value.
                If Me._tbl_InventoryItem.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ItemID = value
                Me.SendPropertyChanged("col_ItemID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_WarehouseID", DbType:="Int NOT NULL")> _
    Public Property col_WarehouseID() As Integer
        Get
            Return Me._col_WarehouseID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_WarehouseID = value) = False) Then
                ' Same guard for the warehouse association.
                If Me._tbl_InventoryWarehouse.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_WarehouseID = value
                Me.SendPropertyChanged("col_WarehouseID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_LocationID", DbType:="Int")> _
    Public Property col_LocationID() As System.Nullable(Of Integer)
        Get
            Return Me._col_LocationID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Nullable values are compared with Equals, so a change between Nothing and a number
            ' counts as a change.
            If (Me._col_LocationID.Equals(value) = False) Then
                If Me._tbl_InventoryWarehouseShelf.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_LocationID = value
                Me.SendPropertyChanged("col_LocationID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(7,2) stores magnitudes up to 99,999.99 with two decimal places.
    ''' </summary>
    <Column(Storage:="_col_MovementQuantity", DbType:="Decimal(7,2) NOT NULL")> _
    Public Property col_MovementQuantity() As Decimal
        Get
            Return Me._col_MovementQuantity
        End Get
        Set(ByVal value As Decimal)
            If (Me._col_MovementQuantity <> value) Then
                Me.SendPropertyChanging()
                Me._col_MovementQuantity = value
                Me.SendPropertyChanged("col_MovementQuantity")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money column, written by GetPriceForQuantity from the chosen cost layer.
    ''' </summary>
    <Column(Storage:="_col_MovementUnitCost", DbType:="Money NOT NULL")> _
    Public Property col_MovementUnitCost() As Decimal
        Get
            Return Me._col_MovementUnitCost
        End Get
        Set(ByVal value As Decimal)
            If (Me._col_MovementUnitCost <> value) Then
                Me.SendPropertyChanging()
                Me._col_MovementUnitCost = value
                Me.SendPropertyChanged("col_MovementUnitCost")
            End If
        End Set
    End Property

    <Column(Storage:="_col_MovementTotalCost", DbType:="Money NOT NULL")> _
    Public Property col_MovementTotalCost() As Decimal
        Get
            Return Me._col_MovementTotalCost
        End Get
        Set(ByVal value As Decimal)
            If (Me._col_MovementTotalCost <> value) Then
                Me.SendPropertyChanging()
                Me._col_MovementTotalCost = value
                Me.SendPropertyChanged("col_MovementTotalCost")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ItemTotalQuantityInWarehouse", DbType:="Decimal(7,2) NOT NULL")> _
    Public Property col_ItemTotalQuantityInWarehouse() As Decimal
        Get
            Return Me._col_ItemTotalQuantityInWarehouse
        End Get
        Set(ByVal value As Decimal)
            If (Me._col_ItemTotalQuantityInWarehouse <> value) Then
                Me.SendPropertyChanging()
                Me._col_ItemTotalQuantityInWarehouse = value
                Me.SendPropertyChanged("col_ItemTotalQuantityInWarehouse")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ItemTotalCostInWarehouse", DbType:="Money NOT NULL")> _
    Public Property col_ItemTotalCostInWarehouse() As Decimal
        Get
            Return Me._col_ItemTotalCostInWarehouse
        End Get
        Set(ByVal value As Decimal)
            If (Me._col_ItemTotalCostInWarehouse <> value) Then
                Me.SendPropertyChanging()
                Me._col_ItemTotalCostInWarehouse = value
                Me.SendPropertyChanged("col_ItemTotalCostInWarehouse")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ItemTotalStock", DbType:="Decimal(7,2)")> _
    Public Property col_ItemTotalStock() As System.Nullable(Of Decimal)
        Get
            Return Me._col_ItemTotalStock
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._col_ItemTotalStock.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ItemTotalStock = value
                Me.SendPropertyChanged("col_ItemTotalStock")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ItemTotalStockCost", DbType:="Money NOT NULL")> _
    Public Property col_ItemTotalStockCost() As Decimal
        Get
            Return Me._col_ItemTotalStockCost
        End Get
        Set(ByVal value As Decimal)
            If (Me._col_ItemTotalStockCost <> value) Then
                Me.SendPropertyChanging()
                Me._col_ItemTotalStockCost = value
                Me.SendPropertyChanged("col_ItemTotalStockCost")
            End If
        End Set
    End Property

    <Column(Storage:="_col_BatchID", DbType:="NVarChar(150)")> _
    Public Property col_BatchID() As String
        Get
            Return Me._col_BatchID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_BatchID, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_BatchID = value
                Me.SendPropertyChanged("col_BatchID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ExpiryDate", DbType:="DateTime")> _
    Public Property col_ExpiryDate() As System.Nullable(Of Date)
        Get
            Return Me._col_ExpiryDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_ExpiryDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ExpiryDate = value
                Me.SendPropertyChanged("col_ExpiryDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Remarks", DbType:="NVarChar(500)")> _
    Public Property col_Remarks() As String
        Get
            Return Me._col_Remarks
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Remarks, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Remarks = value
                Me.SendPropertyChanged("col_Remarks")
            End If
        End Set
    End Property

    <Column(Storage:="_col_BillSubID", DbType:="Int")> _
    Public Property col_BillSubID() As System.Nullable(Of Integer)
        Get
            Return Me._col_BillSubID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_BillSubID.Equals(value) = False) Then
                ' Same foreign-key guard for the bill line association.
                If Me._tbl_BillSub.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_BillSubID = value
                Me.SendPropertyChanged("col_BillSubID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_RemainingAtPrice", DbType:="Decimal(7,2) NOT NULL")> _
    Public Property col_RemainingAtPrice() As Decimal
        Get
            Return Me._col_RemainingAtPrice
        End Get
        Set(ByVal value As Decimal)
            If (Me._col_RemainingAtPrice <> value) Then
                Me.SendPropertyChanging()
                Me._col_RemainingAtPrice = value
                Me.SendPropertyChanged("col_RemainingAtPrice")
            End If
        End Set
    End Property

    <Column(Storage:="_col_RemainingOfBatch", DbType:="Decimal(7,2) NOT NULL")> _
    Public Property col_RemainingOfBatch() As Decimal
        Get
            Return Me._col_RemainingOfBatch
        End Get
        Set(ByVal value As Decimal)
            If (Me._col_RemainingOfBatch <> value) Then
                Me.SendPropertyChanging()
                Me._col_RemainingOfBatch = value
                Me.SendPropertyChanged("col_RemainingOfBatch")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int NOT NULL")> _
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_UserID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_NetUnitSalesPrice", DbType:="Money")> _
    Public Property col_NetUnitSalesPrice() As System.Nullable(Of Decimal)
        Get
            Return Me._col_NetUnitSalesPrice
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._col_NetUnitSalesPrice.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_NetUnitSalesPrice = value
                Me.SendPropertyChanged("col_NetUnitSalesPrice")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Association setters keep both sides in step: the line leaves the old parent's collection,
    ''' joins the new parent's, and copies the parent's key.
    ''' </summary>
    <Association(Name:="tbl_BillSub_tbl_InventoryMovementDetail", Storage:="_tbl_BillSub", ThisKey:="col_BillSubID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_BillSub() As tbl_BillSub
        Get
            Return Me._tbl_BillSub.Entity
        End Get
        Set(ByVal value As tbl_BillSub)
            Dim previousValue As tbl_BillSub = Me._tbl_BillSub.Entity
            ' Assignment also runs when the holder has never been loaded or assigned, so even a
            ' first assignment of Nothing marks the association as set.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_BillSub.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_BillSub.Entity = Nothing
                    previousValue.tbl_InventoryMovementDetails.Remove(Me)
                End If
                Me._tbl_BillSub.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryMovementDetails.Add(Me)
                    Me._col_BillSubID = value.col_ID
                Else
                    ' Clearing the bill line sets its key to an empty Nullable rather than 0.
                    Me._col_BillSubID = New System.Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_BillSub")
            End If
        End Set
    End Property

    <Association(Name:="tbl_InventoryItem_tbl_InventoryMovementDetail", Storage:="_tbl_InventoryItem", ThisKey:="col_ItemID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_InventoryItem() As tbl_InventoryItem
        Get
            Return Me._tbl_InventoryItem.Entity
        End Get
        Set(ByVal value As tbl_InventoryItem)
            Dim previousValue As tbl_InventoryItem = Me._tbl_InventoryItem.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_InventoryItem.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_InventoryItem.Entity = Nothing
                    previousValue.tbl_InventoryMovementDetails.Remove(Me)
                End If
                Me._tbl_InventoryItem.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryMovementDetails.Add(Me)
                    Me._col_ItemID = value.col_ID
                Else
                    ' Clearing a required association sets the Integer key to 0.
                    Me._col_ItemID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_InventoryItem")
            End If
        End Set
    End Property

    <Association(Name:="tbl_InventoryMovement_tbl_InventoryMovementDetail", Storage:="_tbl_InventoryMovement", ThisKey:="col_MovementID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_InventoryMovement() As tbl_InventoryMovement
        Get
            Return Me._tbl_InventoryMovement.Entity
        End Get
        Set(ByVal value As tbl_InventoryMovement)
            Dim previousValue As tbl_InventoryMovement = Me._tbl_InventoryMovement.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_InventoryMovement.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_InventoryMovement.Entity = Nothing
                    previousValue.tbl_InventoryMovementDetails.Remove(Me)
                End If
                Me._tbl_InventoryMovement.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryMovementDetails.Add(Me)
                    Me._col_MovementID = value.col_ID
                Else
                    Me._col_MovementID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_InventoryMovement")
            End If
        End Set
    End Property

    <Association(Name:="tbl_InventoryWarehouse_tbl_InventoryMovementDetail", Storage:="_tbl_InventoryWarehouse", ThisKey:="col_WarehouseID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_InventoryWarehouse() As tbl_InventoryWarehouse
        Get
            Return Me._tbl_InventoryWarehouse.Entity
        End Get
        Set(ByVal value As tbl_InventoryWarehouse)
            Dim previousValue As tbl_InventoryWarehouse = Me._tbl_InventoryWarehouse.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_InventoryWarehouse.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_InventoryWarehouse.Entity = Nothing
                    previousValue.tbl_InventoryMovementDetails.Remove(Me)
                End If
                Me._tbl_InventoryWarehouse.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryMovementDetails.Add(Me)
                    Me._col_WarehouseID = value.col_ID
                Else
                    Me._col_WarehouseID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_InventoryWarehouse")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assigned by GetPriceForQuantity from each layer's location, which also rewrites
    ''' col_LocationID.
    ''' </summary>
    <Association(Name:="tbl_InventoryWarehouseShelf_tbl_InventoryMovementDetail", Storage:="_tbl_InventoryWarehouseShelf", ThisKey:="col_LocationID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_InventoryWarehouseShelf() As tbl_InventoryWarehouseShelf
        Get
            Return Me._tbl_InventoryWarehouseShelf.Entity
        End Get
        Set(ByVal value As tbl_InventoryWarehouseShelf)
            Dim previousValue As tbl_InventoryWarehouseShelf = Me._tbl_InventoryWarehouseShelf.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_InventoryWarehouseShelf.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_InventoryWarehouseShelf.Entity = Nothing
                    previousValue.tbl_InventoryMovementDetails.Remove(Me)
                End If
                Me._tbl_InventoryWarehouseShelf.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryMovementDetails.Add(Me)
                    Me._col_LocationID = value.col_ID
                Else
                    Me._col_LocationID = New System.Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_InventoryWarehouseShelf")
            End If
        End Set
    End Property

#End Region

#Region "Entity Implementing Notifiers"

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' One shared args instance with an empty property name is reused for every PropertyChanging
    ''' event, so listeners cannot tell which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()

        ' PropertyChangingEvent is Visual Basic's hidden backing field for the event; it is
        ' Nothing while no handler is attached.
        If Not PropertyChangingEvent Is Nothing Then

            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)

        End If

    End Sub

    ''' <summary>
    ''' Unlike PropertyChanging, this passes the property's name in newly created args on each call.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)

        If Not PropertyChangedEvent Is Nothing Then

            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))

        End If

    End Sub

#End Region

End Class
