''' <summary>
''' Holds one row of the dbo.vie_StockMovement view: a dated stock movement with PO and bill
''' references, item, warehouse, shelf and batch, and its quantity, unit cost and total. Each row
''' also carries running warehouse and batch figures, the item's max, min and reorder levels, and
''' its group and category. The view supplies every figure; nothing here computes Total or checks
''' stock against the levels. Date and Group are VB keywords and are bracketed, and
''' RemItemStock@Price is mapped by Name because @ cannot appear in an identifier.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.vie_StockMovement")>  _
Public Class vie_StockMovement
	
	Private _col_ID As Integer
	
	''' <summary>
	''' Non-nullable Date for a DateTime NOT NULL column; a new instance holds the default Date
	''' value until it is loaded.
	''' </summary>
	Private _Date As Date
	
	Private _PO As String
	
	Private _Bill As String
	
	Private _Movement As String
	
	Private _ItemNo As String
	
	Private _ItemName As String
	
	Private _Warehouse As String
	
	Private _Shelf As String
	
	Private _BatchNo As String
	
	''' <summary>
	''' BatchExpiry may be Nothing, while Date always holds a value.
	''' </summary>
	Private _BatchExpiry As System.Nullable(Of Date)
	
	''' <summary>
	''' Decimal(7,2) NOT NULL allows up to 99999.99 in magnitude; no range check is made here.
	''' </summary>
	Private _Qty As Decimal
	
	Private _Remarks As String
	
	''' <summary>
	''' UnitCost and Total come from separate Money columns, and this class never checks that Total
	''' equals Qty times UnitCost. For example, Qty 4 at 2.50 holds whatever Total the view
	''' returned, not a computed 10.00.
	''' </summary>
	Private _UnitCost As Decimal
	
	Private _Total As Decimal
	
	''' <summary>
	''' ItemQtyInWarehouse and ItemValueInWarehouse are NOT NULL figures read per row; the class
	''' does not sum movements to produce them.
	''' </summary>
	Private _ItemQtyInWarehouse As Decimal
	
	Private _ItemValueInWarehouse As Decimal
	
	Private _RemItemStock_Price As Decimal
	
	''' <summary>
	''' NOT NULL Decimal(7,2), so a NULL from the view could not be loaded into this non-nullable
	''' field.
	''' </summary>
	Private _RemBatchStock As Decimal
	
	Private _MaxLevel As System.Nullable(Of Decimal)
	
	Private _MinLevel As System.Nullable(Of Decimal)
	
	Private _ReorderLevel As System.Nullable(Of Decimal)
	
	Private _Group As String
	
	Private _Category As String
	
	''' <summary>
	''' LINQ to SQL creates each row object through this parameterless constructor.
	''' </summary>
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
	
	''' <summary>
	''' Name:="Date" ties the bracketed property to its column; the brackets let the VB keyword Date
	''' serve as the property name.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="Date", Storage:="_Date", DbType:="DateTime NOT NULL")>  _
	Public Property [Date]() As Date
		Get
			Return Me._Date
		End Get
		Set
			' Date equality compares ticks only, so a value that differs just in DateTimeKind is
			' treated as unchanged and is not stored.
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
			' String.Equals is ordinal and case-sensitive, so "po-1" over "PO-1" is stored as a
			' change.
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
	
	''' <summary>
	''' The database column is RemItemStock@Price. Name maps it, and the property uses an underscore
	''' in place of @, which a VB identifier cannot contain.
	''' </summary>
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
	
	''' <summary>
	''' The levels use Decimal(7,1), with one decimal place and up to 999999.9, unlike the two-place
	''' quantities; all three levels are nullable.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MaxLevel", DbType:="Decimal(7,1)")>  _
	Public Property MaxLevel() As System.Nullable(Of Decimal)
		Get
			Return Me._MaxLevel
		End Get
		Set
			' Nothing over Nothing counts as equal and is skipped, while Nothing over 5.0 stores
			' Nothing.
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
	
	''' <summary>
	''' Bracketed so that Group, a keyword in VB query syntax, can serve as the property name.
	''' </summary>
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
			' Category and Group are plain nullable text; no ID ties them to other records here.
			If (String.Equals(Me._Category, value) = false) Then
				Me._Category = value
			End If
		End Set
	End Property
End Class
