' Maps one row of dbo.tbl_InventoryItem for LINQ to SQL and adds stock, pricing and costing
' figures computed from the item's related rows. Mapped columns live in private fields behind
' properties that raise PropertyChanging before and PropertyChanged after each real change, so the
' DataContext can track edits. Foreign-key columns refuse direct edits once their association is
' loaded or assigned, and the association setters keep both ends and the key in step. Calculated
' properties read the movement-detail collection, treating its last element as holding the latest
' running totals and grouping its rows by cost, batch and location into cost layers. On submit,
' inserted and updated rows are stamped with the signed-in user's ID and account client.
Imports System.Data
Imports System.Data.Common
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq
Imports Torritix.Security
Imports System.ComponentModel
Imports TorriTix.Data.Extensions
Imports System.Transactions
Imports Torritix.CommonBll.Extensions
Imports TorriTix.Data.Linq

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_InventoryItem")> _
Partial Public Class tbl_InventoryItem
    Inherits EntityBase

    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Backing fields for the mapped columns; the ColumnAttribute Storage names point LINQ to SQL
    ''' at these fields, so loading a row fills them directly without going through the property
    ''' setters.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_Name As String
    Private _col_PartNo As String
    Private _col_BarCode As String
    ''' <summary>
    ''' Nullable keys (this one and the type, sales unit, tax group and account keys) may be empty,
    ''' and the matching association setters store an empty value here when their reference is
    ''' cleared.
    ''' </summary>
    Private _col_ItemGroupID As Nullable(Of Integer)
    Private _col_TypeID As Nullable(Of Integer)
    Private _col_IsPerishable As Boolean
    Private _col_IsPurchased As Boolean
    Private _col_IsAssembled As Boolean
    Private _col_IsSold As Boolean
    Private _col_MaxLevel As Nullable(Of Decimal)
    Private _col_MinLevel As Nullable(Of Decimal)
    Private _col_ReorderLevel As Nullable(Of Decimal)
    Private _col_Discontinued As Boolean
    Private _col_SalesUnit As Nullable(Of Integer)
    Private _col_NetSalesPrice As Nullable(Of Decimal)
    Private _col_TaxGroupID As Nullable(Of Integer)
    Private _col_Markup As Nullable(Of Decimal)
    Private _col_AccountID As Nullable(Of Integer)
    ''' <summary>
    ''' Non-nullable key to the price setting method; clearing that association stores 0 here, and
    ''' GlobalSalesPriceWithoutTax reads this field to decide whether to accept a price.
    ''' </summary>
    Private _col_PriceSettingMethod As Integer
    ''' <summary>
    ''' Overwritten with the signed-in user's ID when the row is inserted or updated, so a value set
    ''' by a caller does not survive the submit.
    ''' </summary>
    Private _col_UserID As Integer
    Private _col_AccountingEntityID As Integer
    ''' <summary>
    ''' Child collections keyed by this item's ID; the constructor wires each one to attach/detach
    ''' callbacks that set or clear the child's back-reference.
    ''' </summary>
    Private _tbl_InventoryAssemblies As EntitySet(Of tbl_InventoryAssembly)
    ''' <summary>
    ''' Second assembly collection, matched on the assembly's col_PartItemID rather than col_ItemID,
    ''' with tbl_InventoryItem1 as the child's back-reference.
    ''' </summary>
    Private _tbl_InventoryAssemblies1 As EntitySet(Of tbl_InventoryAssembly)
    Private _tbl_InventoryMovementDetails As EntitySet(Of tbl_inventoryMovementDetail)
    Private _tbl_InventoryPurchaseOrderDetails As EntitySet(Of tbl_InventoryPurchaseOrderDetail)
    Private _tbl_InventorySupplierItems As EntitySet(Of tbl_InventorySupplierItem)
    ''' <summary>
    ''' Single-parent references, loaded on demand from their key columns; the association
    ''' properties below assign them and keep the key column in step.
    ''' </summary>
    Private _tbl_Account As EntityRef(Of tbl_Account)
    Private _tbl_AccountClient As EntityRef(Of tbl_AccountClient)
    Private _tbl_InventoryItemGroup As EntityRef(Of tbl_InventoryItemGroup)
    Private _tbl_InventoryItemPriceSettingMethod As EntityRef(Of tbl_InventoryItemPriceSettingMethod)
    Private _tbl_InventoryType As EntityRef(Of tbl_InventoryType)
    Private _tbl_TaxGroup As EntityRef(Of tbl_TaxGroup)
    Private _tbl_Unit As EntityRef(Of tbl_Unit)

#Region "Sql Mapped Class Requirements"
    ''' <summary>
    ''' Hands the identity key to EntityBase; for a new item it stays 0 until the insert runs and
    ''' AutoSync copies the generated value back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

#End Region

#Region "Properties"
    ''' <summary>
    ''' One shared argument object with no property name is reused for every PropertyChanging event,
    ''' so listeners learn only that the item is about to change, not which member.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)


    ''' <summary>
    ''' LINQ to SQL finds a private OnValidate(ChangeAction) method on the entity and calls it while
    ''' submitting; inserts and updates get the current user's ID, and deletes are left as they are.
    ''' </summary>
    Private Sub OnValidate(ByVal action As ChangeAction)
        Select Case action
            Case ChangeAction.Insert, ChangeAction.Update : col_UserID = TorriTix.Security.User.UserId
        End Select
    End Sub

#End Region

    'Calculated columns

    Public Overrides Sub ContextOnSubmit(ByRef pContext As System.Data.Linq.DataContext, ByVal changeAction As System.Data.Linq.ChangeAction)
        ' Handles the same two actions as OnValidate and also attaches the item to the account
        ' client of the signed-in user, so col_AccountingEntityID is set from the session rather
        ' than by callers.
        Select Case changeAction
            Case System.Data.Linq.ChangeAction.Insert, System.Data.Linq.ChangeAction.Update
                ' The context is cast to TorriTixDataContext, so any other DataContext type throws
                ' InvalidCastException here.
                With CType(pContext, TorriTixDataContext)
                    col_UserID = TorriTix.Security.User.UserId
                    ' FirstOrDefault yields Nothing when no client has the session's
                    ' AccountClientId; the tbl_AccountClient setter then clears the reference and
                    ' stores 0 in col_AccountingEntityID.
                    Me.tbl_AccountClient = (From c In .tbl_AccountClients
                        Where c.col_ID = TorriTix.Security.User.AccountClientId).FirstOrDefault
                End With

        End Select
    End Sub

    ''' <summary>
    ''' Joins part number and name with one space; VB's &amp; treats a Nothing part number as an
    ''' empty string, so Nothing and "Bolt" give " Bolt".
    ''' </summary>
    Public ReadOnly Property PartNoAndName() As String
        Get
            Return Me.col_PartNo & " " & Me.col_Name
        End Get
    End Property

    ''' <summary>
    ''' Needs an assigned item group: with no group the member access on Nothing throws
    ''' NullReferenceException.
    ''' </summary>
    Public ReadOnly Property Group() As String
        Get
            Return Me.tbl_InventoryItemGroup.col_Name
        End Get
    End Property

    ''' <summary>
    ''' Walks item to group to category, so both the group and its category must be present for this
    ''' to return a name.
    ''' </summary>
    Public ReadOnly Property Category() As String
        Get
            Return Me.tbl_InventoryItemGroup.tbl_InventoryItemCategory.col_Name
        End Get
    End Property

    ''' <summary>
    ''' Stores the given Double as the net sales price, converted to Decimal, and resets the markup
    ''' to zero, leaving the item with a fixed price and no markup.
    ''' </summary>
    Public WriteOnly Property MarkupPrice() As Double
        Set(ByVal value As Double)
            Me.col_NetSalesPrice = value
            Me.col_Markup = 0.00
        End Set
    End Property

    ''' <summary>
    ''' Write-only: the value is applied only when the price setting method key is 2; for any other
    ''' method the assignment is ignored without error.
    ''' </summary>
    Public WriteOnly Property GlobalSalesPriceWithoutTax() As Decimal
        Set(ByVal value As Decimal)
            If Me._col_PriceSettingMethod = 2 Then Me.col_NetSalesPrice = value
        End Set
    End Property

    ''' <summary>
    ''' Gross price built from the net price and the tax group's current rate; returns 0 when no tax
    ''' group is linked or the group has no open period.
    ''' </summary>
    Public Property GlobalSalesPriceWithTax() As Decimal
        Get
            If Me.tbl_TaxGroup IsNot Nothing AndAlso Me.tbl_TaxGroup IsNot Nothing Then
                ' The period in force is the one with an empty col_ValidTo; SingleOrDefault allows
                ' at most one such period per group and throws InvalidOperationException if there
                ' are more.
                Dim period As tbl_TaxGroupPeriod = (From t In Me.tbl_TaxGroup.tbl_TaxGroupPeriods
                     Where t.col_TaxGroupID = Me.col_TaxGroupID AndAlso t.col_ValidTo Is Nothing).SingleOrDefault
                If period Is Nothing Then Return 0.0
                ' The rate is a percentage: a net price of 100 at rate 20 gives 100 * (1 + 20 /
                ' 100) = 120.
                Return Me.col_NetSalesPrice * (1 + (period.col_Rate / 100))
            End If
            Return 0.0
        End Get
        Set(ByVal value As Decimal)
            Me.col_NetSalesPrice = value
        End Set
    End Property

    Public ReadOnly Property AtRisk() As Boolean
        Get
            Dim expiryDate = (From time In Me.tbl_InventoryMovementDetails
                    Where time.col_MovementID = Me.col_ID).Single.col_ExpiryDate
            Dim timeSpanLeftUntilExpiry As TimeSpan = CType(DateTime.Now - expiryDate, TimeSpan)
            'If TimeSpan is short => probability of loss is high
            Return False

        End Get
    End Property

    Public ReadOnly Property AtRiskQuantity() As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property Ordered() As Decimal
        Get
            ' Adds the full ordered quantity of lines that are not flagged fulfilled and have
            ' received less than ordered; received amounts are not subtracted. Lines of 10 (4
            ' received, open) and 5 (5 received) give 10, since the second fails the quantity
            ' test.
            Dim sIn = Aggregate orderDetail In Me.tbl_InventoryPurchaseOrderDetails
                      Where orderDetail.col_IsFulfilled = False _
                      AndAlso (orderDetail.col_Quantity > orderDetail.col_ReceivedQuantity) Into Sum(orderDetail.col_Quantity)

            Return sIn
            'Get PurchaseQuantities that have not been fulfilled

        End Get
    End Property

    Public ReadOnly Property AvgDailyConsumption() As Decimal
        Get
            ' The first element of the collection supplies the start date, so the result depends
            ' on the order in which the details were loaded; an item with no details returns 0.
            Dim firstMovementDay = Me.tbl_InventoryMovementDetails.FirstOrDefault
            If firstMovementDay IsNot Nothing Then

                ' Counts as outflow each detail whose movement's type ID is greater than 1,
                ' summing col_MovementQuantity; every detail needs its movement and movement type
                ' reachable for this to run.
                Dim sumOfOutFlows = Aggregate outflow In Me.tbl_InventoryMovementDetails
                     Where outflow.tbl_InventoryMovement.tbl_InventoryMovementType.col_ID > 1
                     Into Sum(outflow.col_MovementQuantity)
                Dim totalNumberDaysBetweenFirstMovementDateAndToday = Date.Compare(firstMovementDay.tbl_InventoryMovement.col_Date, Now)

                ' Guards the division against a zero divisor; that case falls through to the final
                ' Return 0.
                If totalNumberDaysBetweenFirstMovementDateAndToday <> 0 Then
                    Return sumOfOutFlows / totalNumberDaysBetweenFirstMovementDateAndToday
                End If

            End If

            Return 0

        End Get
    End Property

    ''' <summary>
    ''' Stock divided by average daily consumption, e.g. 50 units at 5 per day gives 10. Zero
    ''' consumption, which includes items without movements, returns 0; a negative consumption is
    ''' still divided, unlike in AvgTurnoverRate.
    ''' </summary>
    Public ReadOnly Property ProjectedZero() As Decimal
        Get

            Dim dailyConsumption = Me.AvgDailyConsumption
            If dailyConsumption <> 0 Then
                Return Me.CurrentStock / Me.AvgDailyConsumption
            Else
                Return 0
            End If
        End Get

        'number of days to reduce stock
    End Property

    ''' <summary>
    ''' Half the maximum level divided by daily consumption: a max level of 100 at 5 per day gives
    ''' 50 / 5 = 10. Only positive consumption is divided; zero or negative returns 0.
    ''' </summary>
    Public ReadOnly Property AvgTurnoverRate() As Decimal
        Get
            Dim dailyConsumption = Me.AvgDailyConsumption
            If dailyConsumption > 0 Then
                Return (col_MaxLevel / 2) / Me.AvgDailyConsumption
            Else
                Return 0
            End If
        End Get
    End Property


    ''' <summary>
    ''' True when current stock is at or below the reorder level, e.g. stock 8 against a reorder
    ''' level of 10; the Decimal level is widened to Double? for the comparison.
    ''' </summary>
    Public ReadOnly Property StockLow() As Boolean
        Get
            Return Me.CurrentStock <= CType(Me.col_ReorderLevel, Double?)
        End Get
    End Property

    ''' <summary>
    ''' Reads the running total stored on the last movement detail instead of summing movements, so
    ''' it relies on the collection listing the newest detail last; an item with no details has
    ''' stock 0.
    ''' </summary>
    Public ReadOnly Property CurrentStock() As Double
        Get
            Dim lastCostMovement = Me.tbl_InventoryMovementDetails.LastOrDefault
            Dim stock As Double = 0
            If lastCostMovement IsNot Nothing Then
                stock = CType(lastCostMovement.col_ItemTotalStock, Double)
            End If
            Return stock
        End Get
    End Property

    ''' <summary>
    ''' Same last-detail lookup as CurrentStock, returning that detail's running stock cost, or 0
    ''' when the item has no movements.
    ''' </summary>
    Public ReadOnly Property CurrentStockValue() As Decimal
        Get
            Dim lastCostMovement = Me.tbl_InventoryMovementDetails.LastOrDefault
            If lastCostMovement IsNot Nothing Then
                Return lastCostMovement.col_ItemTotalStockCost
            End If
            Return 0

        End Get
    End Property
    ''' <summary>
    ''' Same last-detail lookup as CurrentStock but returned as Decimal, and it also returns 0 when
    ''' the last detail's running total is empty.
    ''' </summary>
    Public ReadOnly Property GlobalStock() As Decimal
        Get
            Dim lastMovement = Me.tbl_InventoryMovementDetails.LastOrDefault
            If lastMovement IsNot Nothing Then
                If lastMovement.col_ItemTotalStock IsNot Nothing Then
                    Return lastMovement.col_ItemTotalStock
                End If
            End If
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Picks the cost method from the first inventory settings row of the client that owns the
    ''' item's category, defaulting to FIFO when there is none; the group, category and client must
    ''' all be present. Only FIFO, LIFO and Average select a price; any other method string yields
    ''' 0.
    ''' </summary>
    Private ReadOnly Property CurrentCostPriceOnStock() As Decimal
        Get
            Dim clientSettings = Me.tbl_InventoryItemGroup.tbl_InventoryItemCategory.tbl_AccountClient.tbl_InventorySettingsByAccountingEntities.FirstOrDefault
            Dim calculationMethodString = "FIFO"
            If clientSettings IsNot Nothing Then

                calculationMethodString = clientSettings.tbl_InventorySettingsCalculationMethod.col_Method

            End If
            Select Case calculationMethodString
                Case "FIFO"
                    Return FirstInCostPrice
                Case "LIFO"
                    Return LastInCostPrice
                Case "Average"
                    Return AverageCostPrice
                Case Else
                    Return 0
            End Select


        End Get
    End Property

    Public ReadOnly Property FirstInCostPrice() As Double
        Get
            ' Projects every movement detail of the item, across all warehouses, into its ID, unit
            ' cost, location, signed quantity and batch for the grouping below.
            Dim aggregatedMovementsByUniversalID = From universalMove In Me.tbl_InventoryMovementDetails
                                            Select universalMove.col_ID,
                                            Cost = universalMove.col_MovementUnitCost,
                                            Shelf = universalMove.col_LocationID,
                                            dQty = universalMove.col_MovementQuantity,
                                            Batch = universalMove.col_BatchID

            ' Each cost, batch and location combination forms one layer, kept only while its
            ' quantities sum above zero and sorted by its newest movement ID, highest first. IDs 1
            ' (cost 5, +10), 2 (cost 6, +5) and 3 (cost 5, -10) in one batch and location leave
            ' only the cost-6 layer.
            Dim existingStockMovementsAggregatedByCostAndBatch = From selected In aggregatedMovementsByUniversalID
                        Group By selected.Cost, selected.Batch, selected.Shelf
                        Into g = Group
                        Where g.Sum(Function(p) p.dQty) > 0
                        Order By g.Max(Function(p) p.col_ID) Descending
                        Select MaxMovementID = g.Max(Function(p) p.col_ID),
                        Cost, Stock = g.Sum(Function(p) p.dQty),
                        Batch,
                        Shelf


            ' Each layer's Date is taken from Now when the layer is built, not from any movement
            ' date.
            Dim FIFOAggregatedPriceMovements = (From itemMovement In existingStockMovementsAggregatedByCostAndBatch
                Select New AggreagatedPriceMovement With {.Cost = CType(itemMovement.Cost, Double), _
                .Date = Now, _
            .Stock = CType(itemMovement.Stock, Double), .Location = itemMovement.Shelf, .Batch = itemMovement.Batch}).ToList

            ' The first layer in the sorted list supplies the cost, so the example above returns
            ' 6; an empty list, meaning no layer still holds stock, returns 0.
            If FIFOAggregatedPriceMovements.Count > 0 Then
                Return FIFOAggregatedPriceMovements(0).Cost
            Else
                Return 0
            End If


        End Get

    End Property
    ''' <summary>
    ''' Takes the last detail with a positive col_RemainingAtPrice and divides its warehouse running
    ''' cost by its running quantity, e.g. 300 over 60 gives 5; with no such detail the price is 0.
    ''' </summary>
    Public ReadOnly Property AverageCostPrice() As Double
        Get
            Dim lastCostMovement = (From move In Me.tbl_InventoryMovementDetails
                                Where move.col_RemainingAtPrice > 0 _
                                Select move).LastOrDefault
            If lastCostMovement IsNot Nothing Then
                Return (lastCostMovement.col_ItemTotalCostInWarehouse / lastCostMovement.col_ItemTotalQuantityInWarehouse)
            Else
                Return 0
            End If
        End Get

    End Property

    ''' <summary>
    ''' Same as AverageCostPrice but only looks at details for the given warehouse, so the running
    ''' totals come from that warehouse's latest priced movement.
    ''' </summary>
    Public Function AverageCostPriceInWarehouse(ByVal pWarehouseID As Integer) As Double

        Dim lastCostMovement = (From move In Me.tbl_InventoryMovementDetails
                            Where move.col_RemainingAtPrice > 0 _
                            AndAlso move.col_WarehouseID = pWarehouseID _
                            Select move).LastOrDefault
        If lastCostMovement IsNot Nothing Then
            Return (lastCostMovement.col_ItemTotalCostInWarehouse / lastCostMovement.col_ItemTotalQuantityInWarehouse)
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Returns every surviving cost layer for one warehouse rather than a single price, oldest
    ''' first; an empty list means the warehouse holds no layer with a positive quantity.
    ''' </summary>
    Public Function FIFOAggregatedPriceMovements(ByVal pWarehouseID As Integer, ByVal pContext As TorriTixDataContext) As List(Of AggreagatedPriceMovement)

        ' Details without a running total are excluded before grouping, whereas FirstInCostPrice
        ' groups every detail of the item.
        Dim aggregatedMovementsByUniversalID = From universalMove In Me.tbl_InventoryMovementDetails
                                            Where universalMove.col_WarehouseID = pWarehouseID _
                                                AndAlso universalMove.col_ItemTotalStock IsNot Nothing
                                            Select universalMove.col_ID,
                                            Cost = universalMove.col_MovementUnitCost,
                                            Shelf = universalMove.col_LocationID,
                                            dQty = universalMove.col_MovementQuantity,
                                            Batch = universalMove.col_BatchID

        Dim existingStockMovementsAggregatedByCostAndBatch = From selected In aggregatedMovementsByUniversalID
                    Group By selected.Cost, selected.Batch, selected.Shelf
                    Into g = Group
                    Where g.Sum(Function(p) p.dQty) > 0
                    Order By g.Max(Function(p) p.col_ID)
                    Select MaxMovementID = g.Max(Function(p) p.col_ID),
                    Cost, Stock = g.Sum(Function(p) p.dQty),
                    Batch,
                    Shelf

        ' Assigning to the function name sets the VB return value; the Return below hands back the
        ' same list.
        FIFOAggregatedPriceMovements = (From itemMovement In existingStockMovementsAggregatedByCostAndBatch
                Select New AggreagatedPriceMovement With {.Cost = CType(itemMovement.Cost, Double), _
                .Date = Now, _
            .Stock = CType(itemMovement.Stock, Double), .Location = itemMovement.Shelf, .Batch = itemMovement.Batch}).ToList

        Return FIFOAggregatedPriceMovements
    End Function
    ''' <summary>
    ''' Same filtering and grouping as FIFOAggregatedPriceMovements with layers sorted by newest
    ''' movement ID descending, so layers last moved at IDs 4 and 9 come back as 9 then 4.
    ''' </summary>
    Public Function LIFOAggregatedPriceMovements(ByVal pWarehouseID As Integer, ByVal pContext As TorriTixDataContext) As List(Of AggreagatedPriceMovement)


        Dim aggregatedMovementsByUniversalID = From universalMove In Me.tbl_InventoryMovementDetails _
                                   Where universalMove.col_WarehouseID = pWarehouseID _
                                        AndAlso universalMove.col_ItemTotalStock IsNot Nothing
                                   Select universalMove.col_ID,
                                   Cost = universalMove.col_MovementUnitCost,
                                   Shelf = universalMove.col_LocationID,
                                   dQty = universalMove.col_MovementQuantity,
                                   Batch = universalMove.col_BatchID

        Dim existingStockMovementsAggregatedByCostAndBatch = From selected In aggregatedMovementsByUniversalID
                    Group By selected.Cost, selected.Batch, selected.Shelf
                    Into g = Group
                    Where g.Sum(Function(p) p.dQty) > 0
                        Order By g.Max(Function(p) p.col_ID) Descending
                        Select MaxMovementID = g.Max(Function(p) p.col_ID),
                        Cost, Stock = g.Sum(Function(p) p.dQty),
                        Batch,
                        Shelf

        LIFOAggregatedPriceMovements = (From itemMovement In existingStockMovementsAggregatedByCostAndBatch
                Select New AggreagatedPriceMovement With {.Cost = CType(itemMovement.Cost, Double), .Date = Now, _
            .Stock = CType(itemMovement.Stock, Double), .Location = itemMovement.Shelf, .Batch = itemMovement.Batch}).ToList

        Return LIFOAggregatedPriceMovements
    End Function

    ''' <summary>
    ''' Wires each child collection to its attach/detach callbacks, so adding or removing a child
    ''' sets or clears that child's back-reference, and starts all seven single-parent references
    ''' empty and unloaded.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_InventoryAssemblies = New EntitySet(Of tbl_InventoryAssembly)(AddressOf Me.attach_tbl_InventoryAssemblies, AddressOf Me.detach_tbl_InventoryAssemblies)
        ' The second assembly collection gets its own callback pair, which targets the assembly's
        ' tbl_InventoryItem1 instead of tbl_InventoryItem.
        Me._tbl_InventoryAssemblies1 = New EntitySet(Of tbl_InventoryAssembly)(AddressOf Me.attach_tbl_InventoryAssemblies1, AddressOf Me.detach_tbl_InventoryAssemblies1)
        Me._tbl_InventoryMovementDetails = New EntitySet(Of tbl_inventoryMovementDetail)(AddressOf Me.attach_tbl_InventoryMovementDetails, AddressOf Me.detach_tbl_InventoryMovementDetails)
        Me._tbl_InventoryPurchaseOrderDetails = New EntitySet(Of tbl_InventoryPurchaseOrderDetail)(AddressOf Me.attach_tbl_InventoryPurchaseOrderDetails, AddressOf Me.detach_tbl_InventoryPurchaseOrderDetails)
        Me._tbl_InventorySupplierItems = New EntitySet(Of tbl_InventorySupplierItem)(AddressOf Me.attach_tbl_InventorySupplierItems, AddressOf Me.detach_tbl_InventorySupplierItems)
        Me._tbl_Account = CType(Nothing, EntityRef(Of tbl_Account))
        Me._tbl_AccountClient = CType(Nothing, EntityRef(Of tbl_AccountClient))
        Me._tbl_InventoryItemGroup = CType(Nothing, EntityRef(Of tbl_InventoryItemGroup))
        Me._tbl_InventoryItemPriceSettingMethod = CType(Nothing, EntityRef(Of tbl_InventoryItemPriceSettingMethod))
        Me._tbl_InventoryType = CType(Nothing, EntityRef(Of tbl_InventoryType))
        Me._tbl_TaxGroup = CType(Nothing, EntityRef(Of tbl_TaxGroup))
        Me._tbl_Unit = CType(Nothing, EntityRef(Of tbl_Unit))
    End Sub

    ''' <summary>
    ''' Identity primary key generated by the database; AutoSync.OnInsert copies the new value into
    ''' _col_ID after the insert, and GetID returns it from then on.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Events fire only when the value actually changes, so assigning the same value leaves
            ' the tracked state alone.
            If ((Me._col_ID = value) = False) Then
                ' PropertyChanging has to come before the write so the change tracker can record
                ' the original value first.
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Required name of up to 250 characters; the shared String.Equals compares ordinally and
    ''' treats two Nothing values as equal.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Name", DbType:="NVarChar(250) NOT NULL", CanBeNull:=False)> _
    Public Property col_Name() As String
        Get
            Return Me._col_Name
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Name, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Name = value
                Me.SendPropertyChanged("col_Name")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Optional part number of up to 50 characters, used as the first half of PartNoAndName.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PartNo", DbType:="NVarChar(50)")> _
    Public Property col_PartNo() As String
        Get
            Return Me._col_PartNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_PartNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PartNo = value
                Me.SendPropertyChanged("col_PartNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Optional barcode of up to 150 characters.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BarCode", DbType:="NVarChar(150)")> _
    Public Property col_BarCode() As String
        Get
            Return Me._col_BarCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_BarCode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_BarCode = value
                Me.SendPropertyChanged("col_BarCode")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Once the group reference has been loaded or assigned, changing this key throws
    ''' ForeignKeyReferenceAlreadyHasValueException; change the group through
    ''' tbl_InventoryItemGroup, whose setter updates this key itself.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ItemGroupID", DbType:="Int")> _
    Public Property col_ItemGroupID() As Nullable(Of Integer)
        Get
            Return Me._col_ItemGroupID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_ItemGroupID.Equals(value) = False) Then
                If Me._tbl_InventoryItemGroup.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ItemGroupID = value
                Me.SendPropertyChanged("col_ItemGroupID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Type key, guarded in the same way by the tbl_InventoryType reference.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TypeID", DbType:="Int")> _
    Public Property col_TypeID() As Nullable(Of Integer)
        Get
            Return Me._col_TypeID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_TypeID.Equals(value) = False) Then
                If Me._tbl_InventoryType.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_TypeID = value
                Me.SendPropertyChanged("col_TypeID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-null bit flags; these four and col_Discontinued follow the plain change-notification
    ''' pattern with no key guard.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsPerishable", DbType:="Bit NOT NULL")> _
    Public Property col_IsPerishable() As Boolean
        Get
            Return Me._col_IsPerishable
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_IsPerishable = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsPerishable = value
                Me.SendPropertyChanged("col_IsPerishable")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsPurchased", DbType:="Bit NOT NULL")> _
    Public Property col_IsPurchased() As Boolean
        Get
            Return Me._col_IsPurchased
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_IsPurchased = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsPurchased = value
                Me.SendPropertyChanged("col_IsPurchased")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsAssembled", DbType:="Bit NOT NULL")> _
    Public Property col_IsAssembled() As Boolean
        Get
            Return Me._col_IsAssembled
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_IsAssembled = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsAssembled = value
                Me.SendPropertyChanged("col_IsAssembled")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsSold", DbType:="Bit NOT NULL")> _
    Public Property col_IsSold() As Boolean
        Get
            Return Me._col_IsSold
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_IsSold = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsSold = value
                Me.SendPropertyChanged("col_IsSold")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(7,1) holds up to six integer digits and one decimal, e.g. 123456.7; AvgTurnoverRate
    ''' halves this value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MaxLevel", DbType:="Decimal(7,1)")> _
    Public Property col_MaxLevel() As Nullable(Of Decimal)
        Get
            Return Me._col_MaxLevel
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._col_MaxLevel.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MaxLevel = value
                Me.SendPropertyChanged("col_MaxLevel")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MinLevel", DbType:="Decimal(7,1)")> _
    Public Property col_MinLevel() As Nullable(Of Decimal)
        Get
            Return Me._col_MinLevel
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._col_MinLevel.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MinLevel = value
                Me.SendPropertyChanged("col_MinLevel")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Threshold compared against CurrentStock by StockLow.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ReorderLevel", DbType:="Decimal(7,1)")> _
    Public Property col_ReorderLevel() As Nullable(Of Decimal)
        Get
            Return Me._col_ReorderLevel
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._col_ReorderLevel.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ReorderLevel = value
                Me.SendPropertyChanged("col_ReorderLevel")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Discontinued", DbType:="Bit NOT NULL")> _
    Public Property col_Discontinued() As Boolean
        Get
            Return Me._col_Discontinued
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_Discontinued = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Discontinued = value
                Me.SendPropertyChanged("col_Discontinued")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Sales unit key, guarded by the tbl_Unit reference like the other foreign keys.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SalesUnit", DbType:="Int")> _
    Public Property col_SalesUnit() As Nullable(Of Integer)
        Get
            Return Me._col_SalesUnit
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_SalesUnit.Equals(value) = False) Then
                If Me._tbl_Unit.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_SalesUnit = value
                Me.SendPropertyChanged("col_SalesUnit")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Net price in a Money column; MarkupPrice, GlobalSalesPriceWithoutTax and the
    ''' GlobalSalesPriceWithTax setter write it, and the tax getter multiplies it.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_NetSalesPrice", DbType:="Money")> _
    Public Property col_NetSalesPrice() As Nullable(Of Decimal)
        Get
            Return Me._col_NetSalesPrice
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._col_NetSalesPrice.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_NetSalesPrice = value
                Me.SendPropertyChanged("col_NetSalesPrice")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Tax group key guarded by tbl_TaxGroup; the tax getter also matches periods on this value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TaxGroupID", DbType:="Int")> _
    Public Property col_TaxGroupID() As Nullable(Of Integer)
        Get
            Return Me._col_TaxGroupID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_TaxGroupID.Equals(value) = False) Then
                If Me._tbl_TaxGroup.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_TaxGroupID = value
                Me.SendPropertyChanged("col_TaxGroupID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(3,1) allows values up to 99.9; MarkupPrice resets it to 0.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Markup", DbType:="Decimal(3,1)")> _
    Public Property col_Markup() As Nullable(Of Decimal)
        Get
            Return Me._col_Markup
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._col_Markup.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Markup = value
                Me.SendPropertyChanged("col_Markup")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Account key guarded by the tbl_Account reference.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountID", DbType:="Int")> _
    Public Property col_AccountID() As Nullable(Of Integer)
        Get
            Return Me._col_AccountID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_AccountID.Equals(value) = False) Then
                If Me._tbl_Account.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AccountID = value
                Me.SendPropertyChanged("col_AccountID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Required key of the price setting method, guarded by its reference;
    ''' GlobalSalesPriceWithoutTax checks it against 2.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceSettingMethod", DbType:="Int NOT NULL")> _
    Public Property col_PriceSettingMethod() As Integer
        Get
            Return Me._col_PriceSettingMethod
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_PriceSettingMethod = value) = False) Then
                If Me._tbl_InventoryItemPriceSettingMethod.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_PriceSettingMethod = value
                Me.SendPropertyChanged("col_PriceSettingMethod")
            End If
        End Set
    End Property

    ''' <summary>
    ''' OnValidate and ContextOnSubmit call this setter during submit, replacing whatever a caller
    ''' stored.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int NOT NULL")> _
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

    ''' <summary>
    ''' Key to the account client; ContextOnSubmit sets it through tbl_AccountClient, whose setter
    ''' writes the field directly and so is not stopped by the guard below.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountingEntityID", DbType:="Int NOT NULL")> _
    Public Property col_AccountingEntityID() As Integer
        Get
            Return Me._col_AccountingEntityID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_AccountingEntityID = value) = False) Then
                If Me._tbl_AccountClient.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AccountingEntityID = value
                Me.SendPropertyChanged("col_AccountingEntityID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assemblies matched on col_ItemID; Assign replaces the collection's contents rather than the
    ''' EntitySet object, so the attach/detach callbacks stay wired.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryItem_tbl_InventoryAssembly", Storage:="_tbl_InventoryAssemblies", ThisKey:="col_ID", OtherKey:="col_ItemID")> _
    Public Property tbl_InventoryAssemblies() As EntitySet(Of tbl_InventoryAssembly)
        Get
            Return Me._tbl_InventoryAssemblies
        End Get
        Set(ByVal value As EntitySet(Of tbl_InventoryAssembly))
            Me._tbl_InventoryAssemblies.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Assemblies matched on col_PartItemID, kept in step through each child's tbl_InventoryItem1.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryItem_tbl_InventoryAssembly1", Storage:="_tbl_InventoryAssemblies1", ThisKey:="col_ID", OtherKey:="col_PartItemID")> _
    Public Property tbl_InventoryAssemblies1() As EntitySet(Of tbl_InventoryAssembly)
        Get
            Return Me._tbl_InventoryAssemblies1
        End Get
        Set(ByVal value As EntitySet(Of tbl_InventoryAssembly))
            Me._tbl_InventoryAssemblies1.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Movement details feeding the stock and cost calculations above; their enumeration order
    ''' decides what First and Last return there.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryItem_tbl_InventoryMovementDetail", Storage:="_tbl_InventoryMovementDetails", ThisKey:="col_ID", OtherKey:="col_ItemID")> _
    Public Property tbl_InventoryMovementDetails() As EntitySet(Of tbl_inventoryMovementDetail)
        Get
            Return Me._tbl_InventoryMovementDetails
        End Get
        Set(ByVal value As EntitySet(Of tbl_inventoryMovementDetail))
            Me._tbl_InventoryMovementDetails.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Purchase order lines summed by Ordered.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryItem_tbl_InventoryPurchaseOrderDetail", Storage:="_tbl_InventoryPurchaseOrderDetails", ThisKey:="col_ID", OtherKey:="col_ItemID")> _
    Public Property tbl_InventoryPurchaseOrderDetails() As EntitySet(Of tbl_InventoryPurchaseOrderDetail)
        Get
            Return Me._tbl_InventoryPurchaseOrderDetails
        End Get
        Set(ByVal value As EntitySet(Of tbl_InventoryPurchaseOrderDetail))
            Me._tbl_InventoryPurchaseOrderDetails.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Supplier items matched on col_InventoryItemID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryItem_tbl_InventorySupplierItem", Storage:="_tbl_InventorySupplierItems", ThisKey:="col_ID", OtherKey:="col_InventoryItemID")> _
    Public Property tbl_InventorySupplierItems() As EntitySet(Of tbl_InventorySupplierItem)
        Get
            Return Me._tbl_InventorySupplierItems
        End Get
        Set(ByVal value As EntitySet(Of tbl_InventorySupplierItem))
            Me._tbl_InventorySupplierItems.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Reassigns in a fixed order: clear the reference, remove this item from the old parent's
    ''' list, set the new reference, add to the new parent's list, then copy the key. Clearing first
    ''' means a re-entrant assignment of Nothing during Remove finds an equal, already-assigned
    ''' value and returns at once. The HasLoadedOrAssignedValue test lets a first assignment of
    ''' Nothing still mark the reference as assigned.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Account_tbl_InventoryItem", Storage:="_tbl_Account", ThisKey:="col_AccountID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Account() As tbl_Account
        Get
            Return Me._tbl_Account.Entity
        End Get
        Set(ByVal value As tbl_Account)
            Dim previousValue As tbl_Account = Me._tbl_Account.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Account.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Account.Entity = Nothing
                    previousValue.tbl_InventoryItems.Remove(Me)
                End If
                Me._tbl_Account.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_InventoryItems.Add(Me)
                    ' The key is written to the private field because the public key setter would
                    ' now throw, the reference being assigned.
                    Me._col_AccountID = value.col_ID
                Else
                    Me._col_AccountID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_Account")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same reassignment pattern as tbl_Account; ContextOnSubmit assigns this reference at submit
    ''' time.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_InventoryItem", Storage:="_tbl_AccountClient", ThisKey:="col_AccountingEntityID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_AccountClient() As tbl_AccountClient
        Get
            Return Me._tbl_AccountClient.Entity
        End Get
        Set(ByVal value As tbl_AccountClient)
            Dim previousValue As tbl_AccountClient = Me._tbl_AccountClient.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_AccountClient.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_AccountClient.Entity = Nothing
                    previousValue.tbl_InventoryItems.Remove(Me)
                End If
                Me._tbl_AccountClient.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_InventoryItems.Add(Me)
                    Me._col_AccountingEntityID = value.col_ID
                Else
                    ' The key column is not nullable, so clearing the client stores 0.
                    Me._col_AccountingEntityID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_AccountClient")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern; Group, Category and CurrentCostPriceOnStock all read through this reference.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryItemGroup_tbl_InventoryItem", Storage:="_tbl_InventoryItemGroup", ThisKey:="col_ItemGroupID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_InventoryItemGroup() As tbl_InventoryItemGroup
        Get
            Return Me._tbl_InventoryItemGroup.Entity
        End Get
        Set(ByVal value As tbl_InventoryItemGroup)
            Dim previousValue As tbl_InventoryItemGroup = Me._tbl_InventoryItemGroup.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_InventoryItemGroup.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_InventoryItemGroup.Entity = Nothing
                    previousValue.tbl_InventoryItems.Remove(Me)
                End If
                Me._tbl_InventoryItemGroup.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_InventoryItems.Add(Me)
                    Me._col_ItemGroupID = value.col_ID
                Else
                    Me._col_ItemGroupID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_InventoryItemGroup")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for the price setting method reference.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryItemPriceSettingMethod_tbl_InventoryItem", Storage:="_tbl_InventoryItemPriceSettingMethod", ThisKey:="col_PriceSettingMethod", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_InventoryItemPriceSettingMethod() As tbl_InventoryItemPriceSettingMethod
        Get
            Return Me._tbl_InventoryItemPriceSettingMethod.Entity
        End Get
        Set(ByVal value As tbl_InventoryItemPriceSettingMethod)
            Dim previousValue As tbl_InventoryItemPriceSettingMethod = Me._tbl_InventoryItemPriceSettingMethod.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_InventoryItemPriceSettingMethod.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_InventoryItemPriceSettingMethod.Entity = Nothing
                    previousValue.tbl_InventoryItems.Remove(Me)
                End If
                Me._tbl_InventoryItemPriceSettingMethod.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_InventoryItems.Add(Me)
                    Me._col_PriceSettingMethod = value.col_ID
                Else
                    ' Clearing stores 0 because this key is not nullable, which also makes
                    ' GlobalSalesPriceWithoutTax ignore new prices.
                    Me._col_PriceSettingMethod = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_InventoryItemPriceSettingMethod")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for the inventory type reference.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryType_tbl_InventoryItem", Storage:="_tbl_InventoryType", ThisKey:="col_TypeID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_InventoryType() As tbl_InventoryType
        Get
            Return Me._tbl_InventoryType.Entity
        End Get
        Set(ByVal value As tbl_InventoryType)
            Dim previousValue As tbl_InventoryType = Me._tbl_InventoryType.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_InventoryType.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_InventoryType.Entity = Nothing
                    previousValue.tbl_InventoryItems.Remove(Me)
                End If
                Me._tbl_InventoryType.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_InventoryItems.Add(Me)
                    Me._col_TypeID = value.col_ID
                Else
                    Me._col_TypeID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_InventoryType")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern; GlobalSalesPriceWithTax reads the periods of the group set here.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_TaxGroup_tbl_InventoryItem", Storage:="_tbl_TaxGroup", ThisKey:="col_TaxGroupID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_TaxGroup() As tbl_TaxGroup
        Get
            Return Me._tbl_TaxGroup.Entity
        End Get
        Set(ByVal value As tbl_TaxGroup)
            Dim previousValue As tbl_TaxGroup = Me._tbl_TaxGroup.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_TaxGroup.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_TaxGroup.Entity = Nothing
                    previousValue.tbl_InventoryItems.Remove(Me)
                End If
                Me._tbl_TaxGroup.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_InventoryItems.Add(Me)
                    Me._col_TaxGroupID = value.col_ID
                Else
                    Me._col_TaxGroupID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_TaxGroup")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for the sales unit, whose key is col_SalesUnit.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Unit_tbl_InventoryItem", Storage:="_tbl_Unit", ThisKey:="col_SalesUnit", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Unit() As tbl_Unit
        Get
            Return Me._tbl_Unit.Entity
        End Get
        Set(ByVal value As tbl_Unit)
            Dim previousValue As tbl_Unit = Me._tbl_Unit.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Unit.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Unit.Entity = Nothing
                    previousValue.tbl_InventoryItems.Remove(Me)
                End If
                Me._tbl_Unit.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_InventoryItems.Add(Me)
                    Me._col_SalesUnit = value.col_ID
                Else
                    Me._col_SalesUnit = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_Unit")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' PropertyChangingEvent is VB's hidden backing field for the event; testing it skips raising
    ''' when nothing is subscribed, and the shared nameless arguments are sent for every member.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Raised after a change with the member's name; association setters pass the association's
    ''' name, not the key column's.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Called by the EntitySet when an assembly is added; marks this item as changing and points
    ''' the child's tbl_InventoryItem back at it.
    ''' </summary>
    Private Sub attach_tbl_InventoryAssemblies(ByVal entity As tbl_InventoryAssembly)
        Me.SendPropertyChanging()
        entity.tbl_InventoryItem = Me
    End Sub

    ''' <summary>
    ''' Called when an assembly is removed; clears the child's back-reference.
    ''' </summary>
    Private Sub detach_tbl_InventoryAssemblies(ByVal entity As tbl_InventoryAssembly)
        Me.SendPropertyChanging()
        entity.tbl_InventoryItem = Nothing
    End Sub

    ''' <summary>
    ''' Callbacks for the second assembly collection, working on tbl_InventoryItem1 instead.
    ''' </summary>
    Private Sub attach_tbl_InventoryAssemblies1(ByVal entity As tbl_InventoryAssembly)
        Me.SendPropertyChanging()
        entity.tbl_InventoryItem1 = Me
    End Sub

    Private Sub detach_tbl_InventoryAssemblies1(ByVal entity As tbl_InventoryAssembly)
        Me.SendPropertyChanging()
        entity.tbl_InventoryItem1 = Nothing
    End Sub

    ''' <summary>
    ''' Keep each movement detail's tbl_InventoryItem pointing at the item whose collection holds
    ''' it.
    ''' </summary>
    Private Sub attach_tbl_InventoryMovementDetails(ByVal entity As tbl_inventoryMovementDetail)
        Me.SendPropertyChanging()
        entity.tbl_InventoryItem = Me
    End Sub

    Private Sub detach_tbl_InventoryMovementDetails(ByVal entity As tbl_inventoryMovementDetail)
        Me.SendPropertyChanging()
        entity.tbl_InventoryItem = Nothing
    End Sub

    ''' <summary>
    ''' Same attach pattern for purchase order lines.
    ''' </summary>
    Private Sub attach_tbl_InventoryPurchaseOrderDetails(ByVal entity As tbl_InventoryPurchaseOrderDetail)
        Me.SendPropertyChanging()
        entity.tbl_InventoryItem = Me
    End Sub

    Private Sub detach_tbl_InventoryPurchaseOrderDetails(ByVal entity As tbl_InventoryPurchaseOrderDetail)
        Me.SendPropertyChanging()
        entity.tbl_InventoryItem = Nothing
    End Sub

    ''' <summary>
    ''' Same attach pattern for supplier items.
    ''' </summary>
    Private Sub attach_tbl_InventorySupplierItems(ByVal entity As tbl_InventorySupplierItem)
        Me.SendPropertyChanging()
        entity.tbl_InventoryItem = Me
    End Sub

    Private Sub detach_tbl_InventorySupplierItems(ByVal entity As tbl_InventorySupplierItem)
        Me.SendPropertyChanging()
        entity.tbl_InventoryItem = Nothing
    End Sub
End Class
