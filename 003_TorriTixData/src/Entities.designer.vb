Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.vie_SaleSearch")>  _
Partial Public Class vie_SaleSearch
	
	Private _col_ID As Integer
	
	Private _col_SaleNo As System.Nullable(Of Integer)
	
	Private _col_SaleYear As System.Nullable(Of Integer)
	
	Private _col_RDate As Date
	
	Private _col_UserID As Integer
	
	Private _col_TimeOfDay As Date
	
	Private _col_UDate As System.Nullable(Of Date)
	
	Private _col_CustomerID As Integer
	
	Private _col_BillStatusEnumID As System.Nullable(Of Integer)
	
	Private _col_BillNo As System.Nullable(Of Integer)
	
	Private _col_BillYear As System.Nullable(Of Integer)
	
	Private _col_AccountNo As String
	
	Private _col_SaleItemID As System.Nullable(Of Integer)
	
	Private _col_Customer As String
	
	Private _col_SalePrefix As String
	
	Private _col_SaleNumberDisplayed As String
	
	Private _col_BillNumberDisplayed As String
	
	Private _col_Price As System.Nullable(Of Decimal)
	
	Private _TotalSum As System.Nullable(Of Decimal)
	
	Private _col_RefID As System.Nullable(Of Integer)
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", DbType:="Int NOT NULL")>  _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set
			If ((Me._col_ID = value)  _
						= false) Then
				Me._col_ID = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SaleNo", DbType:="Int")>  _
	Public Property col_SaleNo() As System.Nullable(Of Integer)
		Get
			Return Me._col_SaleNo
		End Get
		Set
			If (Me._col_SaleNo.Equals(value) = false) Then
				Me._col_SaleNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SaleYear", DbType:="Int")>  _
	Public Property col_SaleYear() As System.Nullable(Of Integer)
		Get
			Return Me._col_SaleYear
		End Get
		Set
			If (Me._col_SaleYear.Equals(value) = false) Then
				Me._col_SaleYear = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime NOT NULL")>  _
	Public Property col_RDate() As Date
		Get
			Return Me._col_RDate
		End Get
		Set
			If ((Me._col_RDate = value)  _
						= false) Then
				Me._col_RDate = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int NOT NULL")>  _
	Public Property col_UserID() As Integer
		Get
			Return Me._col_UserID
		End Get
		Set
			If ((Me._col_UserID = value)  _
						= false) Then
				Me._col_UserID = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TimeOfDay", DbType:="DateTime NOT NULL")>  _
	Public Property col_TimeOfDay() As Date
		Get
			Return Me._col_TimeOfDay
		End Get
		Set
			If ((Me._col_TimeOfDay = value)  _
						= false) Then
				Me._col_TimeOfDay = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UDate", DbType:="DateTime")>  _
	Public Property col_UDate() As System.Nullable(Of Date)
		Get
			Return Me._col_UDate
		End Get
		Set
			If (Me._col_UDate.Equals(value) = false) Then
				Me._col_UDate = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CustomerID", DbType:="Int NOT NULL")>  _
	Public Property col_CustomerID() As Integer
		Get
			Return Me._col_CustomerID
		End Get
		Set
			If ((Me._col_CustomerID = value)  _
						= false) Then
				Me._col_CustomerID = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BillStatusEnumID", DbType:="Int")>  _
	Public Property col_BillStatusEnumID() As System.Nullable(Of Integer)
		Get
			Return Me._col_BillStatusEnumID
		End Get
		Set
			If (Me._col_BillStatusEnumID.Equals(value) = false) Then
				Me._col_BillStatusEnumID = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BillNo", DbType:="Int")>  _
	Public Property col_BillNo() As System.Nullable(Of Integer)
		Get
			Return Me._col_BillNo
		End Get
		Set
			If (Me._col_BillNo.Equals(value) = false) Then
				Me._col_BillNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BillYear", DbType:="Int")>  _
	Public Property col_BillYear() As System.Nullable(Of Integer)
		Get
			Return Me._col_BillYear
		End Get
		Set
			If (Me._col_BillYear.Equals(value) = false) Then
				Me._col_BillYear = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountNo", DbType:="NVarChar(10)")>  _
	Public Property col_AccountNo() As String
		Get
			Return Me._col_AccountNo
		End Get
		Set
			If (String.Equals(Me._col_AccountNo, value) = false) Then
				Me._col_AccountNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SaleItemID", DbType:="Int")>  _
	Public Property col_SaleItemID() As System.Nullable(Of Integer)
		Get
			Return Me._col_SaleItemID
		End Get
		Set
			If (Me._col_SaleItemID.Equals(value) = false) Then
				Me._col_SaleItemID = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Customer", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property col_Customer() As String
		Get
			Return Me._col_Customer
		End Get
		Set
			If (String.Equals(Me._col_Customer, value) = false) Then
				Me._col_Customer = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SalePrefix", DbType:="NVarChar(10)")>  _
	Public Property col_SalePrefix() As String
		Get
			Return Me._col_SalePrefix
		End Get
		Set
			If (String.Equals(Me._col_SalePrefix, value) = false) Then
				Me._col_SalePrefix = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SaleNumberDisplayed", DbType:="VarChar(152)")>  _
	Public Property col_SaleNumberDisplayed() As String
		Get
			Return Me._col_SaleNumberDisplayed
		End Get
		Set
			If (String.Equals(Me._col_SaleNumberDisplayed, value) = false) Then
				Me._col_SaleNumberDisplayed = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BillNumberDisplayed", DbType:="VarChar(152)")>  _
	Public Property col_BillNumberDisplayed() As String
		Get
			Return Me._col_BillNumberDisplayed
		End Get
		Set
			If (String.Equals(Me._col_BillNumberDisplayed, value) = false) Then
				Me._col_BillNumberDisplayed = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Price", DbType:="Money")>  _
	Public Property col_Price() As System.Nullable(Of Decimal)
		Get
			Return Me._col_Price
		End Get
		Set
			If (Me._col_Price.Equals(value) = false) Then
				Me._col_Price = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalSum", DbType:="Decimal(38,8)")>  _
	Public Property TotalSum() As System.Nullable(Of Decimal)
		Get
			Return Me._TotalSum
		End Get
		Set
			If (Me._TotalSum.Equals(value) = false) Then
				Me._TotalSum = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RefID", DbType:="Int")>  _
	Public Property col_RefID() As System.Nullable(Of Integer)
		Get
			Return Me._col_RefID
		End Get
		Set
			If (Me._col_RefID.Equals(value) = false) Then
				Me._col_RefID = value
			End If
		End Set
	End Property
End Class

#If False Then ' left out of the build: these pieces lack their fields; vie_StockAtRiskAssessment.vb, vie_StockBalance.vb, vie_StockMovement.vb and View_AccountsReceivables_Overview.vb are built
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.vie_StockAtRiskAssessment")>  _
Partial Public Class vie_StockAtRiskAssessment
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemID", DbType:="Int NOT NULL")>  _
	Public Property ItemID() As Integer
		Get
			Return Me._ItemID
		End Get
		Set
			If ((Me._ItemID = value)  _
						= false) Then
				Me._ItemID = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BatchID", DbType:="NVarChar(150)")>  _
	Public Property BatchID() As String
		Get
			Return Me._BatchID
		End Get
		Set
			If (String.Equals(Me._BatchID, value) = false) Then
				Me._BatchID = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PartNo", DbType:="NVarChar(50)")>  _
	Public Property PartNo() As String
		Get
			Return Me._PartNo
		End Get
		Set
			If (String.Equals(Me._PartNo, value) = false) Then
				Me._PartNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemName", DbType:="NVarChar(250) NOT NULL", CanBeNull:=false)>  _
	Public Property ItemName() As String
		Get
			Return Me._ItemName
		End Get
		Set
			If (String.Equals(Me._ItemName, value) = false) Then
				Me._ItemName = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Stock", DbType:="Decimal(7,2) NOT NULL")>  _
	Public Property Stock() As Decimal
		Get
			Return Me._Stock
		End Get
		Set
			If ((Me._Stock = value)  _
						= false) Then
				Me._Stock = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DailyAvgConsumption", DbType:="Decimal(7,2)")>  _
	Public Property DailyAvgConsumption() As System.Nullable(Of Decimal)
		Get
			Return Me._DailyAvgConsumption
		End Get
		Set
			If (Me._DailyAvgConsumption.Equals(value) = false) Then
				Me._DailyAvgConsumption = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EstStockDurationDays", DbType:="Int")>  _
	Public Property EstStockDurationDays() As System.Nullable(Of Integer)
		Get
			Return Me._EstStockDurationDays
		End Get
		Set
			If (Me._EstStockDurationDays.Equals(value) = false) Then
				Me._EstStockDurationDays = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StockQuantityAtRisk", DbType:="Decimal(7,2)")>  _
	Public Property StockQuantityAtRisk() As System.Nullable(Of Decimal)
		Get
			Return Me._StockQuantityAtRisk
		End Get
		Set
			If (Me._StockQuantityAtRisk.Equals(value) = false) Then
				Me._StockQuantityAtRisk = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StockValueAtRisk", DbType:="Decimal(7,2)")>  _
	Public Property StockValueAtRisk() As System.Nullable(Of Decimal)
		Get
			Return Me._StockValueAtRisk
		End Get
		Set
			If (Me._StockValueAtRisk.Equals(value) = false) Then
				Me._StockValueAtRisk = value
			End If
		End Set
	End Property
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.vie_StockBalance")>  _
Partial Public Class vie_StockBalance
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemId", DbType:="Int NOT NULL")>  _
	Public Property ItemId() As Integer
		Get
			Return Me._ItemId
		End Get
		Set
			If ((Me._ItemId = value)  _
						= false) Then
				Me._ItemId = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Item", DbType:="NVarChar(250)")>  _
	Public Property Item() As String
		Get
			Return Me._Item
		End Get
		Set
			If (String.Equals(Me._Item, value) = false) Then
				Me._Item = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemTotalQuantity", DbType:="Decimal(38,2)")>  _
	Public Property ItemTotalQuantity() As System.Nullable(Of Decimal)
		Get
			Return Me._ItemTotalQuantity
		End Get
		Set
			If (Me._ItemTotalQuantity.Equals(value) = false) Then
				Me._ItemTotalQuantity = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemTotalCost", DbType:="Money")>  _
	Public Property ItemTotalCost() As System.Nullable(Of Decimal)
		Get
			Return Me._ItemTotalCost
		End Get
		Set
			If (Me._ItemTotalCost.Equals(value) = false) Then
				Me._ItemTotalCost = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MovementType", DbType:="Int")>  _
	Public Property MovementType() As System.Nullable(Of Integer)
		Get
			Return Me._MovementType
		End Get
		Set
			If (Me._MovementType.Equals(value) = false) Then
				Me._MovementType = value
			End If
		End Set
	End Property
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.vie_StockMovement")>  _
Partial Public Class vie_StockMovement
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", DbType:="Int NOT NULL")>  _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set
			If ((Me._col_ID = value)  _
						= false) Then
				Me._col_ID = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="Date", Storage:="_Date", DbType:="DateTime NOT NULL")>  _
	Public Property [Date]() As Date
		Get
			Return Me._Date
		End Get
		Set
			If ((Me._Date = value)  _
						= false) Then
				Me._Date = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PO", DbType:="NVarChar(50)")>  _
	Public Property PO() As String
		Get
			Return Me._PO
		End Get
		Set
			If (String.Equals(Me._PO, value) = false) Then
				Me._PO = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Bill", DbType:="NVarChar(32)")>  _
	Public Property Bill() As String
		Get
			Return Me._Bill
		End Get
		Set
			If (String.Equals(Me._Bill, value) = false) Then
				Me._Bill = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Movement", DbType:="NVarChar(50)")>  _
	Public Property Movement() As String
		Get
			Return Me._Movement
		End Get
		Set
			If (String.Equals(Me._Movement, value) = false) Then
				Me._Movement = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemNo", DbType:="NVarChar(50)")>  _
	Public Property ItemNo() As String
		Get
			Return Me._ItemNo
		End Get
		Set
			If (String.Equals(Me._ItemNo, value) = false) Then
				Me._ItemNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemName", DbType:="NVarChar(250)")>  _
	Public Property ItemName() As String
		Get
			Return Me._ItemName
		End Get
		Set
			If (String.Equals(Me._ItemName, value) = false) Then
				Me._ItemName = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Warehouse", DbType:="NVarChar(150)")>  _
	Public Property Warehouse() As String
		Get
			Return Me._Warehouse
		End Get
		Set
			If (String.Equals(Me._Warehouse, value) = false) Then
				Me._Warehouse = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Shelf", DbType:="NVarChar(50)")>  _
	Public Property Shelf() As String
		Get
			Return Me._Shelf
		End Get
		Set
			If (String.Equals(Me._Shelf, value) = false) Then
				Me._Shelf = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BatchNo", DbType:="NVarChar(150)")>  _
	Public Property BatchNo() As String
		Get
			Return Me._BatchNo
		End Get
		Set
			If (String.Equals(Me._BatchNo, value) = false) Then
				Me._BatchNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BatchExpiry", DbType:="DateTime")>  _
	Public Property BatchExpiry() As System.Nullable(Of Date)
		Get
			Return Me._BatchExpiry
		End Get
		Set
			If (Me._BatchExpiry.Equals(value) = false) Then
				Me._BatchExpiry = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Qty", DbType:="Decimal(7,2) NOT NULL")>  _
	Public Property Qty() As Decimal
		Get
			Return Me._Qty
		End Get
		Set
			If ((Me._Qty = value)  _
						= false) Then
				Me._Qty = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Remarks", DbType:="NVarChar(500)")>  _
	Public Property Remarks() As String
		Get
			Return Me._Remarks
		End Get
		Set
			If (String.Equals(Me._Remarks, value) = false) Then
				Me._Remarks = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UnitCost", DbType:="Money NOT NULL")>  _
	Public Property UnitCost() As Decimal
		Get
			Return Me._UnitCost
		End Get
		Set
			If ((Me._UnitCost = value)  _
						= false) Then
				Me._UnitCost = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Total", DbType:="Money NOT NULL")>  _
	Public Property Total() As Decimal
		Get
			Return Me._Total
		End Get
		Set
			If ((Me._Total = value)  _
						= false) Then
				Me._Total = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemQtyInWarehouse", DbType:="Decimal(7,2) NOT NULL")>  _
	Public Property ItemQtyInWarehouse() As Decimal
		Get
			Return Me._ItemQtyInWarehouse
		End Get
		Set
			If ((Me._ItemQtyInWarehouse = value)  _
						= false) Then
				Me._ItemQtyInWarehouse = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemValueInWarehouse", DbType:="Money NOT NULL")>  _
	Public Property ItemValueInWarehouse() As Decimal
		Get
			Return Me._ItemValueInWarehouse
		End Get
		Set
			If ((Me._ItemValueInWarehouse = value)  _
						= false) Then
				Me._ItemValueInWarehouse = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="RemItemStock@Price", Storage:="_RemItemStock_Price", DbType:="Decimal(7,2) NOT NULL")>  _
	Public Property RemItemStock_Price() As Decimal
		Get
			Return Me._RemItemStock_Price
		End Get
		Set
			If ((Me._RemItemStock_Price = value)  _
						= false) Then
				Me._RemItemStock_Price = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RemBatchStock", DbType:="Decimal(7,2) NOT NULL")>  _
	Public Property RemBatchStock() As Decimal
		Get
			Return Me._RemBatchStock
		End Get
		Set
			If ((Me._RemBatchStock = value)  _
						= false) Then
				Me._RemBatchStock = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MaxLevel", DbType:="Decimal(7,1)")>  _
	Public Property MaxLevel() As System.Nullable(Of Decimal)
		Get
			Return Me._MaxLevel
		End Get
		Set
			If (Me._MaxLevel.Equals(value) = false) Then
				Me._MaxLevel = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MinLevel", DbType:="Decimal(7,1)")>  _
	Public Property MinLevel() As System.Nullable(Of Decimal)
		Get
			Return Me._MinLevel
		End Get
		Set
			If (Me._MinLevel.Equals(value) = false) Then
				Me._MinLevel = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReorderLevel", DbType:="Decimal(7,1)")>  _
	Public Property ReorderLevel() As System.Nullable(Of Decimal)
		Get
			Return Me._ReorderLevel
		End Get
		Set
			If (Me._ReorderLevel.Equals(value) = false) Then
				Me._ReorderLevel = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Group", DbType:="NVarChar(50)")>  _
	Public Property [Group]() As String
		Get
			Return Me._Group
		End Get
		Set
			If (String.Equals(Me._Group, value) = false) Then
				Me._Group = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Category", DbType:="NVarChar(50)")>  _
	Public Property Category() As String
		Get
			Return Me._Category
		End Get
		Set
			If (String.Equals(Me._Category, value) = false) Then
				Me._Category = value
			End If
		End Set
	End Property
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.View_AccountsReceivables_Overview")>  _
Partial Public Class View_AccountsReceivables_Overview
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CustomerID", DbType:="Int NOT NULL")>  _
	Public Property col_CustomerID() As Integer
		Get
			Return Me._col_CustomerID
		End Get
		Set
			If ((Me._col_CustomerID = value)  _
						= false) Then
				Me._col_CustomerID = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OverDue30Days", DbType:="Money NOT NULL")>  _
	Public Property OverDue30Days() As Decimal
		Get
			Return Me._OverDue30Days
		End Get
		Set
			If ((Me._OverDue30Days = value)  _
						= false) Then
				Me._OverDue30Days = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OverDue60Days", DbType:="Money NOT NULL")>  _
	Public Property OverDue60Days() As Decimal
		Get
			Return Me._OverDue60Days
		End Get
		Set
			If ((Me._OverDue60Days = value)  _
						= false) Then
				Me._OverDue60Days = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OverDue90Days", DbType:="Money NOT NULL")>  _
	Public Property OverDue90Days() As Decimal
		Get
			Return Me._OverDue90Days
		End Get
		Set
			If ((Me._OverDue90Days = value)  _
						= false) Then
				Me._OverDue90Days = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OverDueMoreThan90Days", DbType:="Money NOT NULL")>  _
	Public Property OverDueMoreThan90Days() As Decimal
		Get
			Return Me._OverDueMoreThan90Days
		End Get
		Set
			If ((Me._OverDueMoreThan90Days = value)  _
						= false) Then
				Me._OverDueMoreThan90Days = value
			End If
		End Set
	End Property
End Class
#End If
