' Carries one flat result row combining record, animal, customer, department, amount and diagnosis
' columns for LINQ to SQL. Every property is tied by ColumnAttribute.Storage to a private field,
' so loading a result writes the fields directly and bypasses the setters. The setters serve
' manual construction and store a value only when it differs from the current one. Columns without
' NOT NULL become nullable value types or plain Strings. The three NOT NULL text columns are
' flagged with CanBeNull:=False.
Imports System.Data.Linq

Public Class usp_BusinessAnalytics_PatientResult
	''' <summary>
	''' _ID is the only non-nullable value-type field and reads 0 on a new instance. Every nullable
	''' field reads Nothing until filled.
	''' </summary>
	Private _ID As Integer
	Private _RecordDate As System.Nullable(Of Date)
	Private _Prefix As String
	Private _RecordNo As String
	''' <summary>
	''' Birth year and month arrive as two separate nullable integers rather than one date, so
	''' either can be missing on its own. Nothing here limits the month to 1 through 12.
	''' </summary>
	Private _BirthYear As System.Nullable(Of Integer)
	Private _BirthMonth As System.Nullable(Of Integer)
	Private _AnimalRegistrationDate As System.Nullable(Of Date)
	Private _Responsible As String
	Private _Department As String
	Private _AnimalName As String
	Private _Customer As String
	''' <summary>
	''' The Money column maps to a nullable Decimal, so a missing amount stays Nothing and is not
	''' confused with an amount of 0.
	''' </summary>
	Private _Amount As System.Nullable(Of Decimal)
	Private _LeaveDate As System.Nullable(Of Date)
	Private _RecordStatus As String
	Private _Breed As String
	Private _Species As String
	Private _AnimalStatus As String
	Private _DiagnosisCode As String
	Private _Diagnosis As String

	Public Sub New()
		MyBase.New
	End Sub

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", DbType:="Int NOT NULL")> _
	Public Property ID() As Integer
		Get
			Return Me._ID
		End Get
		Set
			' The Set block declares no parameter, so Visual Basic supplies an implicit value of
			' the property's type, here Integer.
			If ((Me._ID = value) = False) Then
				Me._ID = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RecordDate", DbType:="DateTime")> _
	Public Property RecordDate() As System.Nullable(Of Date)
		Get
			Return Me._RecordDate
		End Get
		Set
			' Nullable(Of Date).Equals compares presence and then the full date and time. For
			' example, the same day at 10:00 instead of 09:00 counts as a change and is stored.
			If (Me._RecordDate.Equals(value) = False) Then
				Me._RecordDate = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Prefix", DbType:="NVarChar(10)")> _
	Public Property Prefix() As String
		Get
			Return Me._Prefix
		End Get
		Set
			If (String.Equals(Me._Prefix, value) = False) Then
				Me._Prefix = value
			End If
		End Set
	End Property

	''' <summary>
	''' This column is typed VarChar rather than NVarChar, unlike the other text columns. That
	''' difference lies only in the database type; the property is an ordinary String either way.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RecordNo", DbType:="VarChar(152)")> _
	Public Property RecordNo() As String
		Get
			Return Me._RecordNo
		End Get
		Set
			If (String.Equals(Me._RecordNo, value) = False) Then
				Me._RecordNo = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BirthYear", DbType:="Int")> _
	Public Property BirthYear() As System.Nullable(Of Integer)
		Get
			Return Me._BirthYear
		End Get
		Set
			If (Me._BirthYear.Equals(value) = False) Then
				Me._BirthYear = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BirthMonth", DbType:="Int")> _
	Public Property BirthMonth() As System.Nullable(Of Integer)
		Get
			Return Me._BirthMonth
		End Get
		Set
			If (Me._BirthMonth.Equals(value) = False) Then
				Me._BirthMonth = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AnimalRegistrationDate", DbType:="DateTime")> _
	Public Property AnimalRegistrationDate() As System.Nullable(Of Date)
		Get
			Return Me._AnimalRegistrationDate
		End Get
		Set
			If (Me._AnimalRegistrationDate.Equals(value) = False) Then
				Me._AnimalRegistrationDate = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Responsible", DbType:="NVarChar(100)")> _
	Public Property Responsible() As String
		Get
			Return Me._Responsible
		End Get
		Set
			If (String.Equals(Me._Responsible, value) = False) Then
				Me._Responsible = value
			End If
		End Set
	End Property

	''' <summary>
	''' Department, AnimalName and Customer carry CanBeNull:=False to match their NOT NULL columns.
	''' Each setter still accepts Nothing, since only the mapping uses the flag.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Department", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
	Public Property Department() As String
		Get
			Return Me._Department
		End Get
		Set
			If (String.Equals(Me._Department, value) = False) Then
				Me._Department = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AnimalName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
	Public Property AnimalName() As String
		Get
			Return Me._AnimalName
		End Get
		Set
			If (String.Equals(Me._AnimalName, value) = False) Then
				Me._AnimalName = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Customer", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)> _
	Public Property Customer() As String
		Get
			Return Me._Customer
		End Get
		Set
			If (String.Equals(Me._Customer, value) = False) Then
				Me._Customer = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Amount", DbType:="Money")> _
	Public Property Amount() As System.Nullable(Of Decimal)
		Get
			Return Me._Amount
		End Get
		Set
			If (Me._Amount.Equals(value) = False) Then
				Me._Amount = value
			End If
		End Set
	End Property

	''' <summary>
	''' LeaveDate is nullable, so a row whose column is null comes through as Nothing rather than a
	''' default date.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LeaveDate", DbType:="DateTime")> _
	Public Property LeaveDate() As System.Nullable(Of Date)
		Get
			Return Me._LeaveDate
		End Get
		Set
			If (Me._LeaveDate.Equals(value) = False) Then
				Me._LeaveDate = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RecordStatus", DbType:="NVarChar(50)")> _
	Public Property RecordStatus() As String
		Get
			Return Me._RecordStatus
		End Get
		Set
			' Status text is compared ordinally and case-sensitively, so "Open" replacing "open"
			' is treated as a change.
			If (String.Equals(Me._RecordStatus, value) = False) Then
				Me._RecordStatus = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Breed", DbType:="NVarChar(50)")> _
	Public Property Breed() As String
		Get
			Return Me._Breed
		End Get
		Set
			If (String.Equals(Me._Breed, value) = False) Then
				Me._Breed = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Species", DbType:="NVarChar(50)")> _
	Public Property Species() As String
		Get
			Return Me._Species
		End Get
		Set
			If (String.Equals(Me._Species, value) = False) Then
				Me._Species = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AnimalStatus", DbType:="NVarChar(50)")> _
	Public Property AnimalStatus() As String
		Get
			Return Me._AnimalStatus
		End Get
		Set
			If (String.Equals(Me._AnimalStatus, value) = False) Then
				Me._AnimalStatus = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DiagnosisCode", DbType:="NVarChar(50)")> _
	Public Property DiagnosisCode() As String
		Get
			Return Me._DiagnosisCode
		End Get
		Set
			If (String.Equals(Me._DiagnosisCode, value) = False) Then
				Me._DiagnosisCode = value
			End If
		End Set
	End Property

	''' <summary>
	''' The DbType allows up to 1000 characters, but the setter stores a string of any length
	''' without checking.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Diagnosis", DbType:="NVarChar(1000)")> _
	Public Property Diagnosis() As String
		Get
			Return Me._Diagnosis
		End Get
		Set
			If (String.Equals(Me._Diagnosis, value) = False) Then
				Me._Diagnosis = value
			End If
		End Set
	End Property
End Class
