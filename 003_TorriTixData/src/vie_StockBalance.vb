''' <summary>
''' Holds one row of the dbo.vie_StockBalance view: an item ID and name, a total quantity, a total
''' cost read from a Money column, and a movement type number. Every column except ItemId may be
''' NULL, so the totals and the type are nullable. The class only stores what LINQ to SQL loads
''' through the Storage fields.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.vie_StockBalance")>  _
Public Class vie_StockBalance
	
	Private _ItemId As Integer
	
	Private _Item As String
	
	Private _ItemTotalQuantity As System.Nullable(Of Decimal)
	
	Private _ItemTotalCost As System.Nullable(Of Decimal)
	
	Private _MovementType As System.Nullable(Of Integer)
	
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
	
	''' <summary>
	''' Decimal(38,2) uses the widest SQL Server decimal precision, so this total allows far more
	''' digits than the Decimal(7,2) quantities in the other stock views.
	''' </summary>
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
