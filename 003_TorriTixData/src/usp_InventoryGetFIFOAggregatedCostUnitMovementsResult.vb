' Holds the rows returned by inventory stored procedures and table functions as plain typed
' objects that LINQ to SQL fills column by column. Each class matches one result shape: unit cost
' and stock count with a date; aggregated cost movements that add batch and location; stock per
' day against maximum, minimum and reorder levels; and per-item balances, totals and movements.
' Values arrive through the backing fields named by Storage. Nothing here raises change events, so
' these rows are read results, not tracked entities. Setters only skip assignments equal to the
' current value.
Imports System.Data.Linq.Mapping

Partial Public Class usp_InventoryGetLIFOCurrentUnitCostAndCountResult

    ''' <summary>
    ''' DateTime column without NOT NULL, so a row with no date gives Nothing.
    ''' </summary>
    Private _Date As Nullable(Of DateTime)
    ''' <summary>
    ''' Cost is NOT NULL Money and is therefore a plain Decimal. Stock allows NULL and stays
    ''' nullable.
    ''' </summary>
    Private _Cost As Decimal
    Private _Stock As Nullable(Of Decimal)

    ''' <summary>
    ''' LINQ to SQL creates each row through this parameterless constructor and then sets the
    ''' fields.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The property name needs brackets because Date is a Visual Basic keyword. Name ties it
    ''' explicitly to the result column called Date.
    ''' </summary>
    <Column(Name:="Date", Storage:="_Date", DbType:="DateTime")>
    Public Property [Date]() As Nullable(Of DateTime)
        Get
            Return Me._Date
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            ' With no change events in these classes, the equality test only skips a redundant
            ' write. Nullable.Equals treats two Nothing values as equal.
            If (Me._Date.Equals(value) = False) Then
                Me._Date = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money carries four decimal places, for example 12.3456, which Decimal holds exactly.
    ''' </summary>
    <Column(Storage:="_Cost", DbType:="Money NOT NULL")>
    Public Property Cost() As Decimal
        Get
            Return Me._Cost
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality ignores trailing zeros, so 1.5 and 1.50 count as equal and the
            ' write is skipped.
            If ((Me._Cost = value) = False) Then
                Me._Cost = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(38,2) gives two decimal places and up to 36 digits before the point.
    ''' </summary>
    <Column(Storage:="_Stock", DbType:="Decimal(38,2)")>
    Public Property Stock() As Nullable(Of Decimal)
        Get
            Return Me._Stock
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._Stock.Equals(value) = False) Then
                Me._Stock = value
            End If
        End Set
    End Property

End Class

Partial Public Class usp_InventoryGetFIFOCurrentUnitCostAndCountResult

    ''' <summary>
    ''' Same three columns and types as the LIFO current-cost result above.
    ''' </summary>
    Private _Date As Nullable(Of DateTime)
    Private _Cost As Decimal
    Private _Stock As Nullable(Of Decimal)

    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Name:="Date", Storage:="_Date", DbType:="DateTime")>
    Public Property [Date]() As Nullable(Of DateTime)
        Get
            Return Me._Date
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            If (Me._Date.Equals(value) = False) Then
                Me._Date = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Cost is NOT NULL Money here as well, so it is a plain Decimal and never Nothing.
    ''' </summary>
    <Column(Storage:="_Cost", DbType:="Money NOT NULL")>
    Public Property Cost() As Decimal
        Get
            Return Me._Cost
        End Get
        Set(ByVal value As Decimal)
            If ((Me._Cost = value) = False) Then
                Me._Cost = value
            End If
        End Set
    End Property

    <Column(Storage:="_Stock", DbType:="Decimal(38,2)")>
    Public Property Stock() As Nullable(Of Decimal)
        Get
            Return Me._Stock
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._Stock.Equals(value) = False) Then
                Me._Stock = value
            End If
        End Set
    End Property

End Class

Partial Public Class usp_InventoryGetFIFOAggregatedCostUnitMovementsResult

    ''' <summary>
    ''' Aggregated movements carry the date, cost and stock columns of the current-cost results plus
    ''' a batch label and a location key.
    ''' </summary>
    Private _Date As Nullable(Of DateTime)
    Private _Cost As Decimal
    Private _Stock As Nullable(Of Decimal)
    ''' <summary>
    ''' Batch is NVarChar(150) text, with Nothing for NULL. Location is a nullable Int.
    ''' </summary>
    Private _Batch As String
    Private _Location As Nullable(Of Integer)

    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Name:="Date", Storage:="_Date", DbType:="DateTime")>
    Public Property [Date]() As Nullable(Of DateTime)
        Get
            Return Me._Date
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            If (Me._Date.Equals(value) = False) Then
                Me._Date = value
            End If
        End Set
    End Property

    <Column(Storage:="_Cost", DbType:="Money NOT NULL")>
    Public Property Cost() As Decimal
        Get
            Return Me._Cost
        End Get
        Set(ByVal value As Decimal)
            If ((Me._Cost = value) = False) Then
                Me._Cost = value
            End If
        End Set
    End Property

    <Column(Storage:="_Stock", DbType:="Decimal(38,2)")>
    Public Property Stock() As Nullable(Of Decimal)
        Get
            Return Me._Stock
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._Stock.Equals(value) = False) Then
                Me._Stock = value
            End If
        End Set
    End Property

    <Column(Storage:="_Batch", DbType:="NVarChar(150)")>
    Public Property Batch() As String
        Get
            Return Me._Batch
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals handles Nothing on either side without an exception and
            ' compares ordinally, so "a" and "A" differ.
            If (String.Equals(Me._Batch, value) = False) Then
                Me._Batch = value
            End If
        End Set
    End Property

    <Column(Storage:="_Location", DbType:="Int")>
    Public Property Location() As Nullable(Of Integer)
        Get
            Return Me._Location
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._Location.Equals(value) = False) Then
                Me._Location = value
            End If
        End Set
    End Property

End Class

Partial Public Class usp_InventoryGetStockLevelsPerDayResult

    ''' <summary>
    ''' Per-day stock result: the row's date, a stock quantity, and three level columns that may be
    ''' NULL.
    ''' </summary>
    Private _MoveDate As Nullable(Of DateTime)
    ''' <summary>
    ''' Stock is NOT NULL Decimal(7,2), so values stay within -99999.99 to 99999.99 and arrive as a
    ''' plain Decimal.
    ''' </summary>
    Private _Stock As Decimal
    ''' <summary>
    ''' The three level columns are Decimal(7,1): one decimal place, at most 999999.9 in size, and
    ''' Nothing where the source has no value.
    ''' </summary>
    Private _MaxLevel As Nullable(Of Decimal)
    Private _MinLevel As Nullable(Of Decimal)
    Private _ReorderLevel As Nullable(Of Decimal)

    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Storage:="_MoveDate", DbType:="DateTime")>
    Public Property MoveDate() As Nullable(Of DateTime)
        Get
            Return Me._MoveDate
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            ' The comparison includes the time part, so two values on the same day at different
            ' times are different.
            If (Me._MoveDate.Equals(value) = False) Then
                Me._MoveDate = value
            End If
        End Set
    End Property

    <Column(Storage:="_Stock", DbType:="Decimal(7,2) NOT NULL")>
    Public Property Stock() As Decimal
        Get
            Return Me._Stock
        End Get
        Set(ByVal value As Decimal)
            If ((Me._Stock = value) = False) Then
                Me._Stock = value
            End If
        End Set
    End Property

    <Column(Storage:="_MaxLevel", DbType:="Decimal(7,1)")>
    Public Property MaxLevel() As Nullable(Of Decimal)
        Get
            Return Me._MaxLevel
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._MaxLevel.Equals(value) = False) Then
                Me._MaxLevel = value
            End If
        End Set
    End Property

    <Column(Storage:="_MinLevel", DbType:="Decimal(7,1)")>
    Public Property MinLevel() As Nullable(Of Decimal)
        Get
            Return Me._MinLevel
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._MinLevel.Equals(value) = False) Then
                Me._MinLevel = value
            End If
        End Set
    End Property

    <Column(Storage:="_ReorderLevel", DbType:="Decimal(7,1)")>
    Public Property ReorderLevel() As Nullable(Of Decimal)
        Get
            Return Me._ReorderLevel
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._ReorderLevel.Equals(value) = False) Then
                Me._ReorderLevel = value
            End If
        End Set
    End Property

End Class

Partial Public Class usp_InventoryGetLIFOAggregatedCostUnitMovementsResult

    ''' <summary>
    ''' Same five columns and types as the FIFO aggregated result.
    ''' </summary>
    Private _Date As Nullable(Of DateTime)
    Private _Cost As Decimal
    Private _Stock As Nullable(Of Decimal)
    Private _Batch As String
    Private _Location As Nullable(Of Integer)

    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Name:="Date", Storage:="_Date", DbType:="DateTime")>
    Public Property [Date]() As Nullable(Of DateTime)
        Get
            Return Me._Date
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            If (Me._Date.Equals(value) = False) Then
                Me._Date = value
            End If
        End Set
    End Property

    <Column(Storage:="_Cost", DbType:="Money NOT NULL")>
    Public Property Cost() As Decimal
        Get
            Return Me._Cost
        End Get
        Set(ByVal value As Decimal)
            If ((Me._Cost = value) = False) Then
                Me._Cost = value
            End If
        End Set
    End Property

    <Column(Storage:="_Stock", DbType:="Decimal(38,2)")>
    Public Property Stock() As Nullable(Of Decimal)
        Get
            Return Me._Stock
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._Stock.Equals(value) = False) Then
                Me._Stock = value
            End If
        End Set
    End Property

    <Column(Storage:="_Batch", DbType:="NVarChar(150)")>
    Public Property Batch() As String
        Get
            Return Me._Batch
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Batch, value) = False) Then
                Me._Batch = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Location is an Int key only; nothing here resolves it to a location row.
    ''' </summary>
    <Column(Storage:="_Location", DbType:="Int")>
    Public Property Location() As Nullable(Of Integer)
        Get
            Return Me._Location
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._Location.Equals(value) = False) Then
                Me._Location = value
            End If
        End Set
    End Property

End Class

Partial Public Class usp_InventoryGetAverageAggregatedCostUnitMovementsResult

    ''' <summary>
    ''' Unlike the FIFO and LIFO results, Cost here is a nullable Decimal(29,12), so rows with no
    ''' cost give Nothing.
    ''' </summary>
    Private _Date As Nullable(Of DateTime)
    Private _Cost As Nullable(Of Decimal)
    Private _Stock As Nullable(Of Decimal)
    Private _Batch As String
    Private _Location As Nullable(Of Integer)

    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Name:="Date", Storage:="_Date", DbType:="DateTime")>
    Public Property [Date]() As Nullable(Of DateTime)
        Get
            Return Me._Date
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            If (Me._Date.Equals(value) = False) Then
                Me._Date = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Twelve decimal places, against the four of Money used for Cost in the other cost results.
    ''' </summary>
    <Column(Storage:="_Cost", DbType:="Decimal(29,12)")>
    Public Property Cost() As Nullable(Of Decimal)
        Get
            Return Me._Cost
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            ' Nullable.Equals compares both HasValue and the value, so Nothing replaced by 0
            ' counts as a change.
            If (Me._Cost.Equals(value) = False) Then
                Me._Cost = value
            End If
        End Set
    End Property

    <Column(Storage:="_Stock", DbType:="Decimal(38,2)")>
    Public Property Stock() As Nullable(Of Decimal)
        Get
            Return Me._Stock
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._Stock.Equals(value) = False) Then
                Me._Stock = value
            End If
        End Set
    End Property

    <Column(Storage:="_Batch", DbType:="NVarChar(150)")>
    Public Property Batch() As String
        Get
            Return Me._Batch
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Batch, value) = False) Then
                Me._Batch = value
            End If
        End Set
    End Property

    <Column(Storage:="_Location", DbType:="Int")>
    Public Property Location() As Nullable(Of Integer)
        Get
            Return Me._Location
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._Location.Equals(value) = False) Then
                Me._Location = value
            End If
        End Set
    End Property

End Class

Partial Public Class ufn_GetStockBalanceOnPeriodResult

    ''' <summary>
    ''' Per-item balance for a period: an opening balance, seven further amounts and an ending
    ''' balance, all nullable.
    ''' </summary>
    Private _ItemId As Nullable(Of Integer)
    Private _Item As String
    ''' <summary>
    ''' Every amount column is Decimal(7,2), limited to two decimal places and absolute values below
    ''' 100000.
    ''' </summary>
    Private _OpeningBalance As Nullable(Of Decimal)
    Private _Procurement As Nullable(Of Decimal)
    Private _Movement As Nullable(Of Decimal)
    Private _Losses As Nullable(Of Decimal)
    Private _Sale As Nullable(Of Decimal)
    Private _Return As Nullable(Of Decimal)
    Private _Withdrawals As Nullable(Of Decimal)
    Private _Obsolescence As Nullable(Of Decimal)
    Private _EndingBalance As Nullable(Of Decimal)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' ItemId is nullable, so a function row without an item id is still materialized.
    ''' </summary>
    <Column(Storage:="_ItemId", DbType:="Int")>
    Public Property ItemId() As Nullable(Of Integer)
        Get
            Return Me._ItemId
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._ItemId.Equals(value) = False) Then
                Me._ItemId = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Item text of up to 250 characters, with Nothing for NULL.
    ''' </summary>
    <Column(Storage:="_Item", DbType:="NVarChar(250)")>
    Public Property Item() As String
        Get
            Return Me._Item
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Item, value) = False) Then
                Me._Item = value
            End If
        End Set
    End Property

    <Column(Storage:="_OpeningBalance", DbType:="Decimal(7,2)")>
    Public Property OpeningBalance() As Nullable(Of Decimal)
        Get
            Return Me._OpeningBalance
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            ' Nothing and 0 differ here, so an opening balance of NULL stays distinguishable from
            ' a zero balance.
            If (Me._OpeningBalance.Equals(value) = False) Then
                Me._OpeningBalance = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Procurement through Obsolescence follow the same nullable Decimal(7,2) mapping; nothing here
    ''' totals them.
    ''' </summary>
    <Column(Storage:="_Procurement", DbType:="Decimal(7,2)")>
    Public Property Procurement() As Nullable(Of Decimal)
        Get
            Return Me._Procurement
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._Procurement.Equals(value) = False) Then
                Me._Procurement = value
            End If
        End Set
    End Property

    <Column(Storage:="_Movement", DbType:="Decimal(7,2)")>
    Public Property Movement() As Nullable(Of Decimal)
        Get
            Return Me._Movement
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._Movement.Equals(value) = False) Then
                Me._Movement = value
            End If
        End Set
    End Property

    <Column(Storage:="_Losses", DbType:="Decimal(7,2)")>
    Public Property Losses() As Nullable(Of Decimal)
        Get
            Return Me._Losses
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._Losses.Equals(value) = False) Then
                Me._Losses = value
            End If
        End Set
    End Property

    <Column(Storage:="_Sale", DbType:="Decimal(7,2)")>
    Public Property Sale() As Nullable(Of Decimal)
        Get
            Return Me._Sale
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._Sale.Equals(value) = False) Then
                Me._Sale = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Return is a Visual Basic keyword, hence the brackets. With no Name given, the column name
    ''' defaults to the member name Return.
    ''' </summary>
    <Column(Storage:="_Return", DbType:="Decimal(7,2)")>
    Public Property [Return]() As Nullable(Of Decimal)
        Get
            Return Me._Return
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._Return.Equals(value) = False) Then
                Me._Return = value
            End If
        End Set
    End Property

    <Column(Storage:="_Withdrawals", DbType:="Decimal(7,2)")>
    Public Property Withdrawals() As Nullable(Of Decimal)
        Get
            Return Me._Withdrawals
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._Withdrawals.Equals(value) = False) Then
                Me._Withdrawals = value
            End If
        End Set
    End Property

    <Column(Storage:="_Obsolescence", DbType:="Decimal(7,2)")>
    Public Property Obsolescence() As Nullable(Of Decimal)
        Get
            Return Me._Obsolescence
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._Obsolescence.Equals(value) = False) Then
                Me._Obsolescence = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' EndingBalance is mapped independently; nothing here checks it against the opening balance
    ''' and the other amounts.
    ''' </summary>
    <Column(Storage:="_EndingBalance", DbType:="Decimal(7,2)")>
    Public Property EndingBalance() As Nullable(Of Decimal)
        Get
            Return Me._EndingBalance
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._EndingBalance.Equals(value) = False) Then
                Me._EndingBalance = value
            End If
        End Set
    End Property

End Class

Partial Public Class ufn_GetStockBalanceOnDateResult

    ''' <summary>
    ''' Balance on a single date: each row gives an item's id and text with a total quantity and a
    ''' total cost.
    ''' </summary>
    Private _ItemId As Nullable(Of Integer)
    Private _Item As String
    Private _ItemTotalQuantity As Nullable(Of Decimal)
    Private _ItemTotalCost As Nullable(Of Decimal)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' ItemId and Item use the same types as the item columns of the period result.
    ''' </summary>
    <Column(Storage:="_ItemId", DbType:="Int")>
    Public Property ItemId() As Nullable(Of Integer)
        Get
            Return Me._ItemId
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._ItemId.Equals(value) = False) Then
                Me._ItemId = value
            End If
        End Set
    End Property

    <Column(Storage:="_Item", DbType:="NVarChar(250)")>
    Public Property Item() As String
        Get
            Return Me._Item
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Item, value) = False) Then
                Me._Item = value
            End If
        End Set
    End Property

    <Column(Storage:="_ItemTotalQuantity", DbType:="Decimal(7,2)")>
    Public Property ItemTotalQuantity() As Nullable(Of Decimal)
        Get
            Return Me._ItemTotalQuantity
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._ItemTotalQuantity.Equals(value) = False) Then
                Me._ItemTotalQuantity = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' ItemTotalCost is declared with two decimal places, whereas the procedure results above use
    ''' Money with four.
    ''' </summary>
    <Column(Storage:="_ItemTotalCost", DbType:="Decimal(7,2)")>
    Public Property ItemTotalCost() As Nullable(Of Decimal)
        Get
            Return Me._ItemTotalCost
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._ItemTotalCost.Equals(value) = False) Then
                Me._ItemTotalCost = value
            End If
        End Set
    End Property

End Class

Partial Public Class ufn_GetStockMovementsInPeriodResult

    ''' <summary>
    ''' Movements in a period: each row adds a nullable Int MovementType to an item's movement
    ''' quantity and cost.
    ''' </summary>
    Private _ItemId As Nullable(Of Integer)
    Private _Item As String
    Private _ItemMovementQuantity As Nullable(Of Decimal)
    Private _ItemMovementCost As Nullable(Of Decimal)
    Private _MovementType As Nullable(Of Integer)

    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Storage:="_ItemId", DbType:="Int")>
    Public Property ItemId() As Nullable(Of Integer)
        Get
            Return Me._ItemId
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._ItemId.Equals(value) = False) Then
                Me._ItemId = value
            End If
        End Set
    End Property

    <Column(Storage:="_Item", DbType:="NVarChar(250)")>
    Public Property Item() As String
        Get
            Return Me._Item
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Item, value) = False) Then
                Me._Item = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The quantity and cost of a movement both use Decimal(7,2), so each lies within ±99999.99.
    ''' </summary>
    <Column(Storage:="_ItemMovementQuantity", DbType:="Decimal(7,2)")>
    Public Property ItemMovementQuantity() As Nullable(Of Decimal)
        Get
            Return Me._ItemMovementQuantity
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._ItemMovementQuantity.Equals(value) = False) Then
                Me._ItemMovementQuantity = value
            End If
        End Set
    End Property

    <Column(Storage:="_ItemMovementCost", DbType:="Decimal(7,2)")>
    Public Property ItemMovementCost() As Nullable(Of Decimal)
        Get
            Return Me._ItemMovementCost
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._ItemMovementCost.Equals(value) = False) Then
                Me._ItemMovementCost = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' MovementType is read as a raw Int; no enumeration is applied to it here.
    ''' </summary>
    <Column(Storage:="_MovementType", DbType:="Int")>
    Public Property MovementType() As Nullable(Of Integer)
        Get
            Return Me._MovementType
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._MovementType.Equals(value) = False) Then
                Me._MovementType = value
            End If
        End Set
    End Property

End Class
