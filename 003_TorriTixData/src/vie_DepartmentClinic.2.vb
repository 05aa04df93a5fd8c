#Region " Imports "

Imports System.Data.Linq.Mapping

#End Region ' Imports

<Table(Name:="dbo.vie_DepartmentClinic")> _
Partial Public Class vie_DepartmentClinic

	#Region " Constructors "

	''' <summary>
	''' LINQ to SQL relies on this parameterless constructor to create an object for each row of
	''' dbo.vie_DepartmentClinic.
	''' </summary>
	Public Sub New()

		MyBase.New()

	End Sub ' New

	#End Region ' Constructors

	#Region " Prperties "

	''' <summary>
	''' Name allows up to 100 characters and Department allows 50, and neither limit is checked
	''' before the value is stored.
	''' </summary>
	<Column(Storage:="_col_Name", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)>
	Public Property col_Name() As String
		Get
			Return Me._col_Name
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._col_Name, value) = False) Then
				Me._col_Name = value
			End If
		End Set
	End Property

	''' <summary>
	''' col_ID isn't marked as a key here, so nothing in this class keeps it unique.
	''' </summary>
	<Column(Storage:="_col_ID", DbType:="Int NOT NULL")>
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set(ByVal value As Integer)
			' Any differing integer is written, negatives and 0 included, while LINQ to SQL fills
			' _col_ID through Storage without calling this setter.
			If ((Me._col_ID = value) _
						= False) Then
				Me._col_ID = value
			End If
		End Set
	End Property

	<Column(Storage:="_col_Department", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
	Public Property col_Department() As String
		Get
			Return Me._col_Department
		End Get
		Set(ByVal value As String)
			' The comparison is case-sensitive, so changing "ABC" to "abc" counts as a change and
			' is written.
			If (String.Equals(Me._col_Department, value) = False) Then
				Me._col_Department = value
			End If
		End Set
	End Property

	#End Region ' Prperties

End Class
