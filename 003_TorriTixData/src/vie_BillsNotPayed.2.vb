#Region " Imports "

Imports System.Data.Linq.Mapping

#End Region ' Imports

<Table(Name:="dbo.vie_BillsNotPayed")> _
Partial Public Class vie_BillsNotPayed

	#Region " Constructors "

	''' <summary>
	''' LINQ to SQL uses this parameterless constructor to create one object per row read from
	''' dbo.vie_BillsNotPayed.
	''' </summary>
	Public Sub New()

		MyBase.New()

	End Sub ' New

	#End Region ' Constructors

	#Region " Prperties "

	<Column(Storage:="_col_ID", DbType:="Int NOT NULL")> _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set(ByVal value As Integer)
			If ((Me._col_ID = value) _
						= False) Then
				Me._col_ID = value
			End If
		End Set
	End Property

	''' <summary>
	''' The DateTime column maps to Nullable(Of Date), so a row with a NULL date gives a value whose
	''' HasValue is False.
	''' </summary>
	<Column(Storage:="_col_AccountingDate", DbType:="DateTime")> _
	Public Property col_AccountingDate() As System.Nullable(Of Date)
		Get
			Return Me._col_AccountingDate
		End Get
		Set(ByVal value As System.Nullable(Of Date))
			' Nullable Equals treats Nothing and Nothing as equal, so clearing an empty date
			' is skipped.
			If (Me._col_AccountingDate.Equals(value) = False) Then
				Me._col_AccountingDate = value
			End If
		End Set
	End Property

	''' <summary>
	''' BillYear and BillNo are both nullable, so a row may have one, both or neither of them; read
	''' each with HasValue or GetValueOrDefault.
	''' </summary>
	<Column(Storage:="_col_BillYear", DbType:="Int")> _
	Public Property col_BillYear() As System.Nullable(Of Integer)
		Get
			Return Me._col_BillYear
		End Get
		Set(ByVal value As System.Nullable(Of Integer))
			If (Me._col_BillYear.Equals(value) = False) Then
				Me._col_BillYear = value
			End If
		End Set
	End Property

	<Column(Storage:="_col_BillNo", DbType:="Int")> _
	Public Property col_BillNo() As System.Nullable(Of Integer)
		Get
			Return Me._col_BillNo
		End Get
		Set(ByVal value As System.Nullable(Of Integer))
			' Example: with a current Nothing and a new 7, Equals is False and 7 is stored;
			' setting 7 again makes Equals True and nothing is written.
			If (Me._col_BillNo.Equals(value) = False) Then
				Me._col_BillNo = value
			End If
		End Set
	End Property

	''' <summary>
	''' CustomerID is NOT NULL and mapped to a plain Integer, so unlike BillYear and BillNo it never
	''' needs a HasValue check.
	''' </summary>
	<Column(Storage:="_col_CustomerID", DbType:="Int NOT NULL")> _
	Public Property col_CustomerID() As Integer
		Get
			Return Me._col_CustomerID
		End Get
		Set(ByVal value As Integer)
			If ((Me._col_CustomerID = value) _
						= False) Then
				Me._col_CustomerID = value
			End If
		End Set
	End Property

	''' <summary>
	''' The column type caps Customer at 30 characters. Nothing here trims or checks the value.
	''' </summary>
	<Column(Storage:="_col_Customer", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False)> _
	Public Property col_Customer() As String
		Get
			Return Me._col_Customer
		End Get
		Set(ByVal value As String)
			' The comparison is ordinal, so names that differ only in case or spacing are treated
			' as a change and written.
			If (String.Equals(Me._col_Customer, value) = False) Then
				Me._col_Customer = value
			End If
		End Set
	End Property

	#End Region ' Prperties

End Class
