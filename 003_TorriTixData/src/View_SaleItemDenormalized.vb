' Maps rows of the view dbo.View_SaleItemDenormalized, which returns item names, numbers, group
' texts and a selling price together with department, account and user IDs in one row. LINQ to SQL
' fills each Storage field directly during a query. The setters matter only to code that edits an
' instance, and they skip writes when the value is unchanged. No member is marked IsPrimaryKey, so
' the class is used for reading, not for submitting changes.
Imports System.Data.Linq.Mapping

<global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.View_SaleItemDenormalized")>  _
Public Class View_SaleItemDenormalized
	
	Private _col_ID As Integer
	
	''' <summary>
	''' This ID and the two that follow are nullable because the view may return NULL for them,
	''' whereas col_ID is a plain Integer.
	''' </summary>
	Private _col_DepartmentID As System.Nullable(Of Integer)
	
	Private _col_AccountID As System.Nullable(Of Integer)
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	''' <summary>
	''' The barcode is stored as text of up to 20 characters, so leading zeros survive: "0042" stays
	''' "0042" rather than becoming 42.
	''' </summary>
	Private _col_Barcode As String
	
	Private _col_Comment As String
	
	Private _col_ItemName As String
	
	Private _col_ItemNo As String
	
	''' <summary>
	''' The field keeps the Integer the view returns. Nothing here converts it to Boolean, so
	''' callers compare it against numbers themselves.
	''' </summary>
	Private _col_IsInactive As Integer
	
	Private _col_ArticleGroup As String
	
	Private _col_PriceGroup As String
	
	''' <summary>
	''' Money NOT NULL maps to a non-nullable Decimal, so a NULL from the view would throw during
	''' materialization.
	''' </summary>
	Private _col_SellingPrice As Decimal
	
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DepartmentID", DbType:="Int")>  _
	Public Property col_DepartmentID() As System.Nullable(Of Integer)
		Get
			Return Me._col_DepartmentID
		End Get
		Set
			' Nullable.Equals treats Nothing and Nothing as equal, so clearing an already empty
			' department ID writes nothing.
			If (Me._col_DepartmentID.Equals(value) = false) Then
				Me._col_DepartmentID = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountID", DbType:="Int")>  _
	Public Property col_AccountID() As System.Nullable(Of Integer)
		Get
			Return Me._col_AccountID
		End Get
		Set
			If (Me._col_AccountID.Equals(value) = false) Then
				Me._col_AccountID = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
	Public Property col_UserID() As System.Nullable(Of Integer)
		Get
			Return Me._col_UserID
		End Get
		Set
			If (Me._col_UserID.Equals(value) = false) Then
				Me._col_UserID = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Barcode", DbType:="NVarChar(20)")>  _
	Public Property col_Barcode() As String
		Get
			Return Me._col_Barcode
		End Get
		Set
			If (String.Equals(Me._col_Barcode, value) = false) Then
				Me._col_Barcode = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Comment", DbType:="NVarChar(MAX)")>  _
	Public Property col_Comment() As String
		Get
			Return Me._col_Comment
		End Get
		Set
			If (String.Equals(Me._col_Comment, value) = false) Then
				Me._col_Comment = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' CanBeNull:=false marks the column as never NULL for LINQ to SQL. The setter neither rejects
	''' Nothing nor shortens text to 100 characters.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ItemName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property col_ItemName() As String
		Get
			Return Me._col_ItemName
		End Get
		Set
			If (String.Equals(Me._col_ItemName, value) = false) Then
				Me._col_ItemName = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ItemNo", DbType:="NVarChar(50)")>  _
	Public Property col_ItemNo() As String
		Get
			Return Me._col_ItemNo
		End Get
		Set
			If (String.Equals(Me._col_ItemNo, value) = false) Then
				Me._col_ItemNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsInactive", DbType:="Int NOT NULL")>  _
	Public Property col_IsInactive() As Integer
		Get
			Return Me._col_IsInactive
		End Get
		Set
			If ((Me._col_IsInactive = value)  _
						= false) Then
				Me._col_IsInactive = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ArticleGroup", DbType:="NVarChar(200)")>  _
	Public Property col_ArticleGroup() As String
		Get
			Return Me._col_ArticleGroup
		End Get
		Set
			If (String.Equals(Me._col_ArticleGroup, value) = false) Then
				Me._col_ArticleGroup = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceGroup", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property col_PriceGroup() As String
		Get
			Return Me._col_PriceGroup
		End Get
		Set
			' The comparison is ordinal and case-sensitive, so changing only the letter case of a
			' group name counts as a change.
			If (String.Equals(Me._col_PriceGroup, value) = false) Then
				Me._col_PriceGroup = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SellingPrice", DbType:="Money NOT NULL")>  _
	Public Property col_SellingPrice() As Decimal
		Get
			Return Me._col_SellingPrice
		End Get
		Set
			' The = test compares numerically, so assigning 10.00 over a stored 10.0 is skipped
			' and the stored scale remains.
			If ((Me._col_SellingPrice = value)  _
						= false) Then
				Me._col_SellingPrice = value
			End If
		End Set
	End Property
	
End Class
