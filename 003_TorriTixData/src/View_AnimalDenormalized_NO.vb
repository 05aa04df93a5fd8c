''' <summary>
''' Holds one row of the dbo.View_AnimalDenormalized_NO view. Text columns such as Customer,
''' InsuredBy, PaidForBy, Breed, Species, Gender, Color, Status and InactiveDueTo stand beside the
''' col_ columns. Each property wraps a private field that LINQ to SQL fills directly through its
''' Storage setting, so loading a row never runs the setters. Only col_ID, col_CustomerID, Customer
''' and col_Name are declared NOT NULL, and every other column may come back as NULL, which is why
''' the dates, numbers and flags use Nullable types. No member is marked IsPrimaryKey, so LINQ to
''' SQL cannot track these rows for update.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.View_AnimalDenormalized_NO")>  _
Public Class View_AnimalDenormalized_NO
	
	''' <summary>
	''' Int NOT NULL, so it maps to a plain Integer; a NULL from the view could not be stored in it.
	''' </summary>
	Private _col_ID As Integer
	
	Private _Customer As String
	
	Private _InsuredBy As String
	
	''' <summary>
	''' The birth date exists both whole and as separate year, month and day parts. All four are
	''' nullable and nothing here keeps them consistent, so a row may carry a year with no full
	''' date.
	''' </summary>
	Private _col_BirthDate As System.Nullable(Of Date)
	
	Private _col_BirthYear As System.Nullable(Of Integer)
	
	Private _col_BirthMonth As System.Nullable(Of Integer)
	
	Private _col_BirthDay As System.Nullable(Of Integer)
	
	''' <summary>
	''' The column allows up to 500 characters, but the setter does no length check.
	''' </summary>
	Private _col_Comment As String
	
	Private _col_IDChipDate As System.Nullable(Of Date)
	
	Private _col_IDChipNo As String
	
	Private _col_InactiveDate As System.Nullable(Of Date)
	
	''' <summary>
	''' Nullable Boolean gives a Bit column three states: True, False, or Nothing for NULL.
	''' </summary>
	Private _col_IsRemovedFromList As System.Nullable(Of Boolean)
	
	Private _col_IsVerifiedDB As System.Nullable(Of Boolean)
	
	Private _col_Name As String
	
	Private _col_PedigreeName As String
	
	Private _col_Passport As String
	
	Private _col_RegNo As String
	
	Private _col_SentDB As System.Nullable(Of Date)
	
	Private _col_RDate As System.Nullable(Of Date)
	
	''' <summary>
	''' NChar(2) is fixed length, so SQL Server returns a one-character value padded with a trailing
	''' space.
	''' </summary>
	Private _col_RYear As String
	
	''' <summary>
	''' Numeric value stored beside col_RYear; the class does not derive one from the other.
	''' </summary>
	Private _col_RYearId As System.Nullable(Of Integer)
	
	Private _PaidForBy As String
	
	Private _col_InsuranceNo As String
	
	Private _col_StatusID As System.Nullable(Of Integer)
	
	Private _Breed As String
	
	Private _Species As String
	
	Private _Gender As String
	
	Private _Color As String
	
	Private _Status As String
	
	Private _InactiveDueTo As String
	
	''' <summary>
	''' Second NOT NULL Int in the view; a new instance holds 0 here until LINQ to SQL fills it.
	''' </summary>
	Private _col_CustomerID As Integer
	
	Private _AnnualID As String
	
	''' <summary>
	''' Nullable Int; holds Nothing when the view yields NULL.
	''' </summary>
	Private _col_UserID As System.Nullable(Of Integer)
	
	''' <summary>
	''' LINQ to SQL creates each row object through this parameterless constructor and then writes
	''' the Storage fields.
	''' </summary>
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", DbType:="Int NOT NULL")>  _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set
			' Integer = comparison: assigning the value already held is skipped. Neither branch
			' raises a change event, so the check saves only the redundant write.
			If ((Me._col_ID = value)  _
						= false) Then
				Me._col_ID = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' CanBeNull:=false tells LINQ to SQL the column is never NULL, yet a new instance still holds
	''' Nothing until a row is loaded.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Customer", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property Customer() As String
		Get
			Return Me._Customer
		End Get
		Set
			' Shared String.Equals is ordinal and case-sensitive and accepts Nothing on either
			' side. "Rex" over "rex" counts as a change and is stored, while Nothing over Nothing
			' is skipped.
			If (String.Equals(Me._Customer, value) = false) Then
				Me._Customer = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' Nullable text column; the property accepts Nothing, in line with the missing NOT NULL in its
	''' DbType.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_InsuredBy", DbType:="NVarChar(100)")>  _
	Public Property InsuredBy() As String
		Get
			Return Me._InsuredBy
		End Get
		Set
			If (String.Equals(Me._InsuredBy, value) = false) Then
				Me._InsuredBy = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BirthDate", DbType:="DateTime")>  _
	Public Property col_BirthDate() As System.Nullable(Of Date)
		Get
			Return Me._col_BirthDate
		End Get
		Set
			' Nullable(Of Date).Equals compares ticks and ignores DateTimeKind, so a date that
			' differs only in Kind is treated as unchanged. Nothing equals only an empty field.
			If (Me._col_BirthDate.Equals(value) = false) Then
				Me._col_BirthDate = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BirthYear", DbType:="Int")>  _
	Public Property col_BirthYear() As System.Nullable(Of Integer)
		Get
			Return Me._col_BirthYear
		End Get
		Set
			' Example: the field holds 2015 and value is Nothing, so Equals returns False and the
			' field becomes Nothing.
			If (Me._col_BirthYear.Equals(value) = false) Then
				Me._col_BirthYear = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BirthMonth", DbType:="Int")>  _
	Public Property col_BirthMonth() As System.Nullable(Of Integer)
		Get
			Return Me._col_BirthMonth
		End Get
		Set
			If (Me._col_BirthMonth.Equals(value) = false) Then
				Me._col_BirthMonth = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BirthDay", DbType:="Int")>  _
	Public Property col_BirthDay() As System.Nullable(Of Integer)
		Get
			Return Me._col_BirthDay
		End Get
		Set
			If (Me._col_BirthDay.Equals(value) = false) Then
				Me._col_BirthDay = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Comment", DbType:="NVarChar(500)")>  _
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
	''' Both the chip date and the chip number are nullable, so either can be present without the
	''' other.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IDChipDate", DbType:="DateTime")>  _
	Public Property col_IDChipDate() As System.Nullable(Of Date)
		Get
			Return Me._col_IDChipDate
		End Get
		Set
			If (Me._col_IDChipDate.Equals(value) = false) Then
				Me._col_IDChipDate = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IDChipNo", DbType:="NVarChar(20)")>  _
	Public Property col_IDChipNo() As String
		Get
			Return Me._col_IDChipNo
		End Get
		Set
			If (String.Equals(Me._col_IDChipNo, value) = false) Then
				Me._col_IDChipNo = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' The inactive date and the InactiveDueTo text are independent nullable values; nothing here
	''' requires one when the other is set.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InactiveDate", DbType:="DateTime")>  _
	Public Property col_InactiveDate() As System.Nullable(Of Date)
		Get
			Return Me._col_InactiveDate
		End Get
		Set
			If (Me._col_InactiveDate.Equals(value) = false) Then
				Me._col_InactiveDate = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsRemovedFromList", DbType:="Bit")>  _
	Public Property col_IsRemovedFromList() As System.Nullable(Of Boolean)
		Get
			Return Me._col_IsRemovedFromList
		End Get
		Set
			' Nothing over a stored True compares unequal and clears the flag, while Nothing over
			' Nothing is skipped.
			If (Me._col_IsRemovedFromList.Equals(value) = false) Then
				Me._col_IsRemovedFromList = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsVerifiedDB", DbType:="Bit")>  _
	Public Property col_IsVerifiedDB() As System.Nullable(Of Boolean)
		Get
			Return Me._col_IsVerifiedDB
		End Get
		Set
			If (Me._col_IsVerifiedDB.Equals(value) = false) Then
				Me._col_IsVerifiedDB = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' Second string declared NOT NULL with CanBeNull:=false, limited to 50 characters in the
	''' column.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Name", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property col_Name() As String
		Get
			Return Me._col_Name
		End Get
		Set
			If (String.Equals(Me._col_Name, value) = false) Then
				Me._col_Name = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PedigreeName", DbType:="NVarChar(40)")>  _
	Public Property col_PedigreeName() As String
		Get
			Return Me._col_PedigreeName
		End Get
		Set
			If (String.Equals(Me._col_PedigreeName, value) = false) Then
				Me._col_PedigreeName = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Passport", DbType:="NVarChar(50)")>  _
	Public Property col_Passport() As String
		Get
			Return Me._col_Passport
		End Get
		Set
			If (String.Equals(Me._col_Passport, value) = false) Then
				Me._col_Passport = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RegNo", DbType:="NVarChar(50)")>  _
	Public Property col_RegNo() As String
		Get
			Return Me._col_RegNo
		End Get
		Set
			If (String.Equals(Me._col_RegNo, value) = false) Then
				Me._col_RegNo = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' Nullable DateTime; Nothing stands for NULL in the view.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SentDB", DbType:="DateTime")>  _
	Public Property col_SentDB() As System.Nullable(Of Date)
		Get
			Return Me._col_SentDB
		End Get
		Set
			If (Me._col_SentDB.Equals(value) = false) Then
				Me._col_SentDB = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime")>  _
	Public Property col_RDate() As System.Nullable(Of Date)
		Get
			Return Me._col_RDate
		End Get
		Set
			If (Me._col_RDate.Equals(value) = false) Then
				Me._col_RDate = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RYear", DbType:="NChar(2)")>  _
	Public Property col_RYear() As String
		Get
			Return Me._col_RYear
		End Get
		Set
			If (String.Equals(Me._col_RYear, value) = false) Then
				Me._col_RYear = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RYearId", DbType:="Int")>  _
	Public Property col_RYearId() As System.Nullable(Of Integer)
		Get
			Return Me._col_RYearId
		End Get
		Set
			If (Me._col_RYearId.Equals(value) = false) Then
				Me._col_RYearId = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PaidForBy", DbType:="NVarChar(100)")>  _
	Public Property PaidForBy() As String
		Get
			Return Me._PaidForBy
		End Get
		Set
			If (String.Equals(Me._PaidForBy, value) = false) Then
				Me._PaidForBy = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InsuranceNo", DbType:="NVarChar(50)")>  _
	Public Property col_InsuranceNo() As String
		Get
			Return Me._col_InsuranceNo
		End Get
		Set
			If (String.Equals(Me._col_InsuranceNo, value) = false) Then
				Me._col_InsuranceNo = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' Numeric status column stored beside the Status text; this class keeps no link between them.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_StatusID", DbType:="Int")>  _
	Public Property col_StatusID() As System.Nullable(Of Integer)
		Get
			Return Me._col_StatusID
		End Get
		Set
			If (Me._col_StatusID.Equals(value) = false) Then
				Me._col_StatusID = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' Breed, Species, Gender, Color, Status and InactiveDueTo are all nullable NVarChar(50) text
	''' with the same ordinal setter check.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Breed", DbType:="NVarChar(50)")>  _
	Public Property Breed() As String
		Get
			Return Me._Breed
		End Get
		Set
			If (String.Equals(Me._Breed, value) = false) Then
				Me._Breed = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Species", DbType:="NVarChar(50)")>  _
	Public Property Species() As String
		Get
			Return Me._Species
		End Get
		Set
			If (String.Equals(Me._Species, value) = false) Then
				Me._Species = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Gender", DbType:="NVarChar(50)")>  _
	Public Property Gender() As String
		Get
			Return Me._Gender
		End Get
		Set
			If (String.Equals(Me._Gender, value) = false) Then
				Me._Gender = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Color", DbType:="NVarChar(50)")>  _
	Public Property Color() As String
		Get
			Return Me._Color
		End Get
		Set
			If (String.Equals(Me._Color, value) = false) Then
				Me._Color = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Status", DbType:="NVarChar(50)")>  _
	Public Property Status() As String
		Get
			Return Me._Status
		End Get
		Set
			If (String.Equals(Me._Status, value) = false) Then
				Me._Status = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_InactiveDueTo", DbType:="NVarChar(50)")>  _
	Public Property InactiveDueTo() As String
		Get
			Return Me._InactiveDueTo
		End Get
		Set
			If (String.Equals(Me._InactiveDueTo, value) = false) Then
				Me._InactiveDueTo = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' Kept independently of the Customer text column; the class does not relate the two.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CustomerID", DbType:="Int NOT NULL")>  _
	Public Property col_CustomerID() As Integer
		Get
			Return Me._col_CustomerID
		End Get
		Set
			If ((Me._col_CustomerID = value)  _
						= false) Then
				Me._col_CustomerID = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' The column is NVarChar(33), but the setter does no length check, so the object accepts a
	''' string of any length.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AnnualID", DbType:="NVarChar(33)")>  _
	Public Property AnnualID() As String
		Get
			Return Me._AnnualID
		End Get
		Set
			If (String.Equals(Me._AnnualID, value) = false) Then
				Me._AnnualID = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
	Public Property col_UserID() As System.Nullable(Of Integer)
		Get
			Return Me._col_UserID
		End Get
		Set
			' Same nullable comparison: 7 over a stored 7 is skipped, and Nothing over 7 stores
			' Nothing.
			If (Me._col_UserID.Equals(value) = false) Then
				Me._col_UserID = value
			End If
		End Set
	End Property
End Class
