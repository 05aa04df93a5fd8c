''' <summary>
''' Holds one row of the dbo.View_AccountsReceivables_Overview view: a customer ID and four overdue
''' sums that LINQ to SQL reads from Money columns into Decimal. LINQ to SQL writes the private
''' fields named by each Storage setting directly, so the setters run only when other code assigns.
''' No member is marked IsPrimaryKey, so LINQ to SQL cannot track these rows for update.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.View_AccountsReceivables_Overview")>  _
Public Class View_AccountsReceivables_Overview
	
	Private _col_CustomerID As Integer
	
	Private _OverDue30Days As Decimal
	
	Private _OverDue60Days As Decimal
	
	Private _OverDue90Days As Decimal
	
	Private _OverDueMoreThan90Days As Decimal
	
	''' <summary>
	''' LINQ to SQL creates instances through this parameterless constructor.
	''' </summary>
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CustomerID", DbType:="Int NOT NULL")>  _
	Public Property col_CustomerID() As Integer
		Get
			Return Me._col_CustomerID
		End Get
		Set
			' Decimal equality ignores scale, so assigning 10.00 over a stored 10.0 counts as
			' equal and is skipped; no change event is raised in either case.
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
