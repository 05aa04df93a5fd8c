Imports System.Data.Linq.Mapping 

<Table(Name:="dbo.vie_Animal")> _
Partial Public Class vie_Animal

	''' <summary>
	''' Backing field for col_AnimalName, named by its Column Storage; it stays Nothing until a row
	''' is loaded or the setter runs.
	''' </summary>
	Private _col_AnimalName As String

	''' <summary>
	''' Backing field for LanguageCodeBreed, which LINQ to SQL also fills directly when a row is
	''' read.
	''' </summary>
	Private _LanguageCodeBreed As String

	''' <summary>
	''' LINQ to SQL uses this parameterless constructor when it materializes each row of
	''' dbo.vie_Animal.
	''' </summary>
	Public Sub New()
		MyBase.New()
	End Sub

	<Column(Storage:="_col_ID", DbType:="Int NOT NULL")> _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set(ByVal value As Integer)
			' Plain integer comparison: an equal value is left alone, and any other value, 0
			' included, is written.
			If ((Me._col_ID = value) _
						= False) Then
				Me._col_ID = value
			End If
		End Set
	End Property

	''' <summary>
	''' CanBeNull:=False tells LINQ to SQL that the column never holds NULL, but the setter below
	''' still stores Nothing if it is given Nothing.
	''' </summary>
	<Column(Storage:="_col_AnimalName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
	Public Property col_AnimalName() As String
		Get
			Return Me._col_AnimalName
		End Get
		Set(ByVal value As String)
			' Shared String.Equals accepts Nothing on either side, so setting Nothing never
			' throws.
			If (String.Equals(Me._col_AnimalName, value) = False) Then
				Me._col_AnimalName = value
			End If
		End Set
	End Property

	''' <summary>
	''' From here on every column allows NULL. Each of these properties may return Nothing, so
	''' callers must check before using the text.
	''' </summary>
	<Column(Storage:="_col_InactivatedText", DbType:="NVarChar(50)")> _
	Public Property col_InactivatedText() As String
		Get
			Return Me._col_InactivatedText
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._col_InactivatedText, value) = False) Then
				Me._col_InactivatedText = value
			End If
		End Set
	End Property

	<Column(Storage:="_col_Species", DbType:="NVarChar(50)")> _
	Public Property col_Species() As String
		Get
			Return Me._col_Species
		End Get
		Set(ByVal value As String)
			' String.Equals here is ordinal and case-sensitive, so changing "Cat" to "cat" counts
			' as a change and is written.
			If (String.Equals(Me._col_Species, value) = False) Then
				Me._col_Species = value
			End If
		End Set
	End Property

	<Column(Storage:="_col_Breed", DbType:="NVarChar(50)")> _
	Public Property col_Breed() As String
		Get
			Return Me._col_Breed
		End Get
		Set(ByVal value As String)
			' The comparison is exact, so trailing spaces make "Lab " differ from "Lab", and
			' either form reaches the field unchanged.
			If (String.Equals(Me._col_Breed, value) = False) Then
				Me._col_Breed = value
			End If
		End Set
	End Property

	''' <summary>
	''' The LanguageCode columns differ in width: Inactive allows 50 characters, while Species and
	''' Breed allow 30. Lengths aren't checked here.
	''' </summary>
	<Column(Storage:="_LanguageCodeInactive", DbType:="NVarChar(50)")> _
	Public Property LanguageCodeInactive() As String
		Get
			Return Me._LanguageCodeInactive
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._LanguageCodeInactive, value) = False) Then
				Me._LanguageCodeInactive = value
			End If
		End Set
	End Property

	<Column(Storage:="_LanguageCodeSpecies", DbType:="NVarChar(30)")> _
	Public Property LanguageCodeSpecies() As String
		Get
			Return Me._LanguageCodeSpecies
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._LanguageCodeSpecies, value) = False) Then
				Me._LanguageCodeSpecies = value
			End If
		End Set
	End Property

	<Column(Storage:="_LanguageCodeBreed", DbType:="NVarChar(30)")> _
	Public Property LanguageCodeBreed() As String
		Get
			Return Me._LanguageCodeBreed
		End Get
		Set(ByVal value As String)
			' String.Equals does not treat an empty string and Nothing as equal, so switching
			' between them is written.
			If (String.Equals(Me._LanguageCodeBreed, value) = False) Then
				Me._LanguageCodeBreed = value
			End If
		End Set
	End Property

End Class
