Imports System.Data.Linq.Mapping 

<Table(Name:="dbo.vie_BillBillSubTreeview")> _
Partial Public Class vie_BillBillSubTreeview

	''' <summary>
	''' Backing field for col_CollectionJournalType; Nullable(Of Integer) lets a NULL in the Int
	''' column arrive as a value without HasValue.
	''' </summary>
	Private _col_CollectionJournalType As Nullable(Of Integer)

	''' <summary>
	''' LINQ to SQL calls this parameterless constructor once per row of dbo.vie_BillBillSubTreeview
	''' before it fills the fields.
	''' </summary>
	Public Sub New()
		MyBase.New()
	End Sub

	<Column(Storage:="_my_BillColID", DbType:="Int NOT NULL")> _
	Public Property my_BillColID() As Integer
		Get
			Return Me._my_BillColID
		End Get
		Set(ByVal value As Integer)
			If ((Me._my_BillColID = value) _
						= False) Then
				Me._my_BillColID = value
			End If
		End Set
	End Property

	''' <summary>
	''' The column is declared NOT NULL and mapped to a plain Integer, which has no empty state, so
	''' 0 here is an ordinary value.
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

	<Column(Storage:="_col_BillID", DbType:="Int NOT NULL")> _
	Public Property col_BillID() As Integer
		Get
			Return Me._col_BillID
		End Get
		Set(ByVal value As Integer)
			If ((Me._col_BillID = value) _
						= False) Then
				Me._col_BillID = value
			End If
		End Set
	End Property

	''' <summary>
	''' Text allows NULL and up to 250 characters, so it may come back as Nothing.
	''' </summary>
	<Column(Storage:="_col_Text", DbType:="NVarChar(250)")> _
	Public Property col_Text() As String
		Get
			Return Me._col_Text
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._col_Text, value) = False) Then
				Me._col_Text = value
			End If
		End Set
	End Property

	''' <summary>
	''' The remaining two columns are nullable and come back as Nothing for rows that lack them.
	''' Read HasValue first.
	''' </summary>
	<Column(Storage:="_col_CollectionJournalType", DbType:="Int")> _
	Public Property col_CollectionJournalType() As Nullable(Of Integer)
		Get
			Return Me._col_CollectionJournalType
		End Get
		Set(ByVal value As Nullable(Of Integer))
			' Nullable Equals compares presence and then value: a current Nothing and a new 3
			' differ, so 3 is written, while a current 3 and a new 3 are equal, so nothing is
			' written.
			If (Me._col_CollectionJournalType.Equals(value) = False) Then
				Me._col_CollectionJournalType = value
			End If
		End Set
	End Property

	<Column(Storage:="_col_AccountingDate", DbType:="DateTime")> _
	Public Property col_AccountingDate() As Nullable(Of Date)
		Get
			Return Me._col_AccountingDate
		End Get
		Set(ByVal value As Nullable(Of Date))
			' Date equality compares ticks only, so two values that differ just in DateTimeKind
			' count as equal and the new Kind is not stored.
			If (Me._col_AccountingDate.Equals(value) = False) Then
				Me._col_AccountingDate = value
			End If
		End Set
	End Property

End Class
