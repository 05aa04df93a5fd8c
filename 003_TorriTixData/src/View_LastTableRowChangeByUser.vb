' Maps rows of the view dbo.View_LastTableRowChangeByUser. It has the same columns and types as
' View_LastTableChangeByUser, but the TableAttribute binds it to a different view, so the two
' classes read different data even though their shape is identical. Fields are filled directly by
' LINQ to SQL, and with no primary key mapped the class is for queries only.
Imports System.Data.Linq.Mapping

<global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.View_LastTableRowChangeByUser")>  _
Public Class View_LastTableRowChangeByUser
	
	Private _col_Date As Date
	
	Private _col_TableName As String
	
	Private _col_RowID As Integer
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Date", DbType:="DateTime NOT NULL")>  _
	Public Property col_Date() As Date
		Get
			Return Me._col_Date
		End Get
		Set
			If ((Me._col_Date = value)  _
						= false) Then
				Me._col_Date = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TableName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property col_TableName() As String
		Get
			Return Me._col_TableName
		End Get
		Set
			' The comparison is ordinal and case-sensitive and treats Nothing equal to Nothing.
			If (String.Equals(Me._col_TableName, value) = false) Then
				Me._col_TableName = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RowID", DbType:="Int NOT NULL")>  _
	Public Property col_RowID() As Integer
		Get
			Return Me._col_RowID
		End Get
		Set
			If ((Me._col_RowID = value)  _
						= false) Then
				Me._col_RowID = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
	Public Property col_UserID() As System.Nullable(Of Integer)
		Get
			Return Me._col_UserID
		End Get
		Set
			' Nullable.Equals compares presence first, then the held value, so Nothing and 0 count
			' as different.
			If (Me._col_UserID.Equals(value) = false) Then
				Me._col_UserID = value
			End If
		End Set
	End Property
	
End Class
