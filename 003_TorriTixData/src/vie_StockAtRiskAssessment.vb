''' <summary>
''' Holds one row of the dbo.vie_StockAtRiskAssessment view: an item with its batch, part number,
''' current stock and average daily consumption, plus the estimated duration and the at-risk
''' quantity and value that the view returns. The class computes none of these figures. They arrive
''' already worked out, and LINQ to SQL stores them straight into the private fields named by
''' Storage. Only ItemID, ItemName and Stock are NOT NULL, so the estimates may be Nothing.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.vie_StockAtRiskAssessment")>  _
Public Class vie_StockAtRiskAssessment
	
	Private _ItemID As Integer
	
	Private _BatchID As String
	
	Private _PartNo As String
	
	Private _ItemName As String
	
	''' <summary>
	''' Decimal(7,2) holds at most 99999.99 in magnitude; the Decimal field itself has no such
	''' limit.
	''' </summary>
	Private _Stock As Decimal
	
	Private _DailyAvgConsumption As System.Nullable(Of Decimal)
	
	''' <summary>
	''' An Int rather than a decimal, so the duration is a whole number of days; it is Nothing when
	''' the view yields NULL.
	''' </summary>
	Private _EstStockDurationDays As System.Nullable(Of Integer)
	
	Private _StockQuantityAtRisk As System.Nullable(Of Decimal)
	
	Private _StockValueAtRisk As System.Nullable(Of Decimal)
	
	''' <summary>
	''' Parameterless constructor that LINQ to SQL uses before filling the Storage fields.
	''' </summary>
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
	
	''' <summary>
	''' CanBeNull:=false marks the name as always present in the view, but a new instance starts
	''' with Nothing.
	''' </summary>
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
			' Nullable Decimal Equals also ignores scale: 2.5 over a stored 2.50 is skipped, while
			' Nothing over 2.50 is stored as Nothing.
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
