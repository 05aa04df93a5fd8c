' Holds LINQ to SQL result shapes for stored procedures. The data context partial class here adds
' nothing, and each class after it is a plain row holder whose private fields are named in
' ColumnAttribute Storage values. When a procedure runs, LINQ to SQL builds one instance per
' returned row and writes each column into the field named by Storage, matching columns by member
' name. Field names, property names and DbType nullability must therefore stay in step with what
' each procedure returns. The property setters serve code that builds or edits rows afterwards,
' and they raise no change events.
Partial Public Class TorritixDatabaseDataContext


#Region "TorritixDatabaseDataContext Models"

#Region "TorritixDatabaseDataContext Models"
#End Region

#End Region

End Class


#Region "Return Models For StoredProcs"
Partial Public Class usp_PatientRecordsListResult
  ''' <summary>
  ''' Each field here is the backing store named by a Storage value below, and LINQ to SQL writes
  ''' into it directly when reading a row. Renaming a field without updating its Storage string
  ''' breaks the mapping at run time, not at compile time.
  ''' </summary>
  Private _col_ID As Integer
  Private _col_JournalStatus As String
  Private _col_Species As String
  Private _col_AnimalStatus As String
  Private _col_Culturename As String
  Private _col_Breed As String
  Private _col_Customer As String
  Private _col_Department As String
  Private _col_AnimalName As String
  ''' <summary>
  ''' Nullable fields match columns whose DbType lacks NOT NULL, so a database NULL arrives as an
  ''' empty Nullable rather than as 0.
  ''' </summary>
  Private _col_AnimalStatusEnumID As System.Nullable(Of Integer)
  Private _col_JournalStatusEnumID As System.Nullable(Of Integer)
  Private _col_JournalNo As String
  Private _col_SvJournalNo As String
  Private _col_DkJournalNo As String
  Private _col_Date As System.Nullable(Of Date)
  Private _col_UserID As Integer
  Private _col_ResponsibleUserID As System.Nullable(Of Integer)
  Private _col_Responsible As String
  Private _col_DepartmentID As Integer
  ''' <summary>
  ''' This is the only BigInt column in the class, so it maps to Long, which holds values past the
  ''' Integer range.
  ''' </summary>
  Private _countbig As System.Nullable(Of Long)
  Private _col_Color As System.Nullable(Of Integer)
  Private _col_FirstName As String
  Private _col_LastName As String

  ''' <summary>
  ''' A non-nullable Integer is paired with "Int NOT NULL", and LINQ to SQL cannot put a NULL into a
  ''' non-nullable value type. If the procedure ever returned NULL here, reading the row would throw
  ''' instead of defaulting to 0.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", DbType:="Int NOT NULL")>
  Public Property col_ID() As Integer
    Get
      Return Me._col_ID
    End Get
    Set(value As Integer)
      ' The setter compares before assigning. Because the class raises no change notifications,
      ' the check only skips a write that would not change anything.
      If ((Me._col_ID = value) = False) Then
        Me._col_ID = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' String is a reference type, so CanBeNull:=False is the only place that records this column as
  ''' required. Code can still assign Nothing through the setter, which does not check.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalStatus", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
  Public Property col_JournalStatus() As String
    Get
      Return Me._col_JournalStatus
    End Get
    Set(value As String)
      ' The shared String.Equals overload accepts Nothing on either side without throwing. Two
      ' Nothing values compare equal, so assigning Nothing over Nothing is skipped.
      If (String.Equals(Me._col_JournalStatus, value) = False) Then
        Me._col_JournalStatus = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Species", DbType:="NVarChar(50)")>
  Public Property col_Species() As String
    Get
      Return Me._col_Species
    End Get
    Set(value As String)
      If (String.Equals(Me._col_Species, value) = False) Then
        Me._col_Species = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AnimalStatus", DbType:="NVarChar(50)")>
  Public Property col_AnimalStatus() As String
    Get
      Return Me._col_AnimalStatus
    End Get
    Set(value As String)
      If (String.Equals(Me._col_AnimalStatus, value) = False) Then
        Me._col_AnimalStatus = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' The five-character limit exists only in DbType. The setter does not enforce it, so a longer
  ''' value set in code stays in memory as given.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Culturename", DbType:="NVarChar(5) NOT NULL", CanBeNull:=False)>
  Public Property col_Culturename() As String
    Get
      Return Me._col_Culturename
    End Get
    Set(value As String)
      If (String.Equals(Me._col_Culturename, value) = False) Then
        Me._col_Culturename = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Breed", DbType:="NVarChar(50)")>
  Public Property col_Breed() As String
    Get
      Return Me._col_Breed
    End Get
    Set(value As String)
      If (String.Equals(Me._col_Breed, value) = False) Then
        Me._col_Breed = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Customer", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)>
  Public Property col_Customer() As String
    Get
      Return Me._col_Customer
    End Get
    Set(value As String)
      If (String.Equals(Me._col_Customer, value) = False) Then
        Me._col_Customer = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Department", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
  Public Property col_Department() As String
    Get
      Return Me._col_Department
    End Get
    Set(value As String)
      If (String.Equals(Me._col_Department, value) = False) Then
        Me._col_Department = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AnimalName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
  Public Property col_AnimalName() As String
    Get
      Return Me._col_AnimalName
    End Get
    Set(value As String)
      If (String.Equals(Me._col_AnimalName, value) = False) Then
        Me._col_AnimalName = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AnimalStatusEnumID", DbType:="Int")>
  Public Property col_AnimalStatusEnumID() As System.Nullable(Of Integer)
    Get
      Return Me._col_AnimalStatusEnumID
    End Get
    Set(value As System.Nullable(Of Integer))
      ' Nullable(Of Integer).Equals is true when both sides lack a value or both hold the same
      ' number. For example, an empty field set to 5 compares unequal and is assigned, while empty
      ' set to empty is skipped.
      If (Me._col_AnimalStatusEnumID.Equals(value) = False) Then
        Me._col_AnimalStatusEnumID = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalStatusEnumID", DbType:="Int")>
  Public Property col_JournalStatusEnumID() As System.Nullable(Of Integer)
    Get
      Return Me._col_JournalStatusEnumID
    End Get
    Set(value As System.Nullable(Of Integer))
      If (Me._col_JournalStatusEnumID.Equals(value) = False) Then
        Me._col_JournalStatusEnumID = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' This column and the two that follow each declare their own NVarChar width. All three are
  ''' nullable, so any of them can be Nothing for a row.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalNo", DbType:="NVarChar(72)")>
  Public Property col_JournalNo() As String
    Get
      Return Me._col_JournalNo
    End Get
    Set(value As String)
      If (String.Equals(Me._col_JournalNo, value) = False) Then
        Me._col_JournalNo = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SvJournalNo", DbType:="NVarChar(81)")>
  Public Property col_SvJournalNo() As String
    Get
      Return Me._col_SvJournalNo
    End Get
    Set(value As String)
      If (String.Equals(Me._col_SvJournalNo, value) = False) Then
        Me._col_SvJournalNo = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DkJournalNo", DbType:="NVarChar(65)")>
  Public Property col_DkJournalNo() As String
    Get
      Return Me._col_DkJournalNo
    End Get
    Set(value As String)
      If (String.Equals(Me._col_DkJournalNo, value) = False) Then
        Me._col_DkJournalNo = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' Nullable(Of Date).Equals compares the underlying tick counts, so two dates for the same
  ''' instant with different Kind values count as equal, and the assignment is skipped.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Date", DbType:="DateTime")>
  Public Property col_Date() As System.Nullable(Of Date)
    Get
      Return Me._col_Date
    End Get
    Set(value As System.Nullable(Of Date))
      If (Me._col_Date.Equals(value) = False) Then
        Me._col_Date = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' This user ID is required. The responsible-user ID below is nullable, so a row can carry a user
  ''' without a responsible user.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int NOT NULL")>
  Public Property col_UserID() As Integer
    Get
      Return Me._col_UserID
    End Get
    Set(value As Integer)
      If ((Me._col_UserID = value) = False) Then
        Me._col_UserID = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ResponsibleUserID", DbType:="Int")>
  Public Property col_ResponsibleUserID() As System.Nullable(Of Integer)
    Get
      Return Me._col_ResponsibleUserID
    End Get
    Set(value As System.Nullable(Of Integer))
      If (Me._col_ResponsibleUserID.Equals(value) = False) Then
        Me._col_ResponsibleUserID = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' The name text is declared NOT NULL even though its ID column above is nullable. Callers should
  ''' not infer one from the other.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Responsible", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
  Public Property col_Responsible() As String
    Get
      Return Me._col_Responsible
    End Get
    Set(value As String)
      If (String.Equals(Me._col_Responsible, value) = False) Then
        Me._col_Responsible = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DepartmentID", DbType:="Int NOT NULL")>
  Public Property col_DepartmentID() As Integer
    Get
      Return Me._col_DepartmentID
    End Get
    Set(value As Integer)
      If ((Me._col_DepartmentID = value) = False) Then
        Me._col_DepartmentID = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' Every row is read into its own instance, so this value repeats per row rather than living once
  ''' on a collection.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_countbig", DbType:="BigInt")>
  Public Property countbig() As System.Nullable(Of Long)
    Get
      Return Me._countbig
    End Get
    Set(value As System.Nullable(Of Long))
      If (Me._countbig.Equals(value) = False) Then
        Me._countbig = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' The color is stored as a nullable integer code. An empty value means the column came back
  ''' NULL, which is distinct from 0.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Color", DbType:="Int")>
  Public Property col_Color() As System.Nullable(Of Integer)
    Get
      Return Me._col_Color
    End Get
    Set(value As System.Nullable(Of Integer))
      If (Me._col_Color.Equals(value) = False) Then
        Me._col_Color = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_FirstName", DbType:="NVarChar(50)")>
  Public Property col_FirstName() As String
    Get
      Return Me._col_FirstName
    End Get
    Set(value As String)
      If (String.Equals(Me._col_FirstName, value) = False) Then
        Me._col_FirstName = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LastName", DbType:="NVarChar(50)")>
  Public Property col_LastName() As String
    Get
      Return Me._col_LastName
    End Get
    Set(value As String)
      If (String.Equals(Me._col_LastName, value) = False) Then
        Me._col_LastName = value
      End If
    End Set
  End Property

End Class

Partial Public Class usp_GetVisitsOpenBillsResult
  ''' <summary>
  ''' Both columns in this result are nullable, including the ID, so callers must check HasValue
  ''' before using Value. Reading Value on an empty Nullable throws InvalidOperationException.
  ''' </summary>
  Private _BillCount As System.Nullable(Of Integer)
  Private _col_VisitID As System.Nullable(Of Integer)

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BillCount", DbType:="Int")>
  Public Property BillCount() As System.Nullable(Of Integer)
    Get
      Return Me._BillCount
    End Get
    Set(value As System.Nullable(Of Integer))
      If (Me._BillCount.Equals(value) = False) Then
        Me._BillCount = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_VisitID", DbType:="Int")>
  Public Property col_VisitID() As System.Nullable(Of Integer)
    Get
      Return Me._col_VisitID
    End Get
    Set(value As System.Nullable(Of Integer))
      If (Me._col_VisitID.Equals(value) = False) Then
        Me._col_VisitID = value
      End If
    End Set
  End Property


End Class

Partial Public Class usp_GetLastSalesByCustomerResult
  Private _col_PriceJournalID As Integer
  ''' <summary>
  ''' Decimal(38,2) keeps two places after the point. The value is nullable, so a NULL sum or
  ''' quantity arrives as an empty Nullable, not 0.
  ''' </summary>
  Private _TotalQuantity As System.Nullable(Of Decimal)
  Private _PriceName As String
  Private _Period As System.Nullable(Of Date)

  ''' <summary>
  ''' The ID is required here, unlike the quantity and period beside it, so every row carries one.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceJournalID", DbType:="Int NOT NULL")>
  Public Property col_PriceJournalID() As Integer
    Get
      Return Me._col_PriceJournalID
    End Get
    Set(value As Integer)
      If ((Me._col_PriceJournalID = value) = False) Then
        Me._col_PriceJournalID = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalQuantity", DbType:="Decimal(38,2)")>
  Public Property TotalQuantity() As System.Nullable(Of Decimal)
    Get
      Return Me._TotalQuantity
    End Get
    Set(value As System.Nullable(Of Decimal))
      If (Me._TotalQuantity.Equals(value) = False) Then
        Me._TotalQuantity = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' The name allows up to 250 characters and is marked required through CanBeNull:=False, for the
  ''' same reason as the other required strings.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PriceName", DbType:="NVarChar(250) NOT NULL", CanBeNull:=False)>
  Public Property PriceName() As String
    Get
      Return Me._PriceName
    End Get
    Set(value As String)
      If (String.Equals(Me._PriceName, value) = False) Then
        Me._PriceName = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' Period is a nullable DateTime. Rows without a value arrive empty, and equality in the setter
  ''' follows Nullable(Of Date).Equals.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Period", DbType:="DateTime")>
  Public Property Period() As System.Nullable(Of Date)
    Get
      Return Me._Period
    End Get
    Set(value As System.Nullable(Of Date))
      If (Me._Period.Equals(value) = False) Then
        Me._Period = value
      End If
    End Set
  End Property
End Class

Partial Public Class usp_GetAnimalsAppointmentsWithSubjectResult
  ''' <summary>
  ''' This class has the same three members as the future-appointments class below. LINQ to SQL
  ''' binds each procedure to its own result type, so a change to one class does not carry over to
  ''' the other.
  ''' </summary>
  Private _col_StartDate As Date
  Private _colAppointmentID As Integer
  Private _col_Subject As String

  ''' <summary>
  ''' SmallDateTime stores time to the minute, so dates read back through this column always have
  ''' zero seconds.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_StartDate", DbType:="SmallDateTime NOT NULL")>
  Public Property col_StartDate() As Date
    Get
      Return Me._col_StartDate
    End Get
    Set(value As Date)
      ' Date equality with = compares tick counts. A value differing only in seconds is still
      ' assigned, even though the column could not have produced it.
      If ((Me._col_StartDate = value) = False) Then
        Me._col_StartDate = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_colAppointmentID", DbType:="Int NOT NULL")>
  Public Property colAppointmentID() As Integer
    Get
      Return Me._colAppointmentID
    End Get
    Set(value As Integer)
      If ((Me._colAppointmentID = value) = False) Then
        Me._colAppointmentID = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' NVarChar(MAX) sets no length limit, and the column is nullable, so the subject may be Nothing.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Subject", DbType:="NVarChar(MAX)")>
  Public Property col_Subject() As String
    Get
      Return Me._col_Subject
    End Get
    Set(value As String)
      If (String.Equals(Me._col_Subject, value) = False) Then
        Me._col_Subject = value
      End If
    End Set
  End Property
End Class

Partial Public Class usp_GetAnimalsFutureAppointmentsResult
  ''' <summary>
  ''' These fields repeat the layout of the class above, with the same Storage names and DbTypes.
  ''' </summary>
  Private _col_StartDate As Date
  Private _colAppointmentID As Integer
  Private _col_Subject As String

  ''' <summary>
  ''' This date is likewise SmallDateTime NOT NULL mapped to a non-nullable Date. A NULL start date
  ''' from the procedure would make reading the row throw.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_StartDate", DbType:="SmallDateTime NOT NULL")>
  Public Property col_StartDate() As Date
    Get
      Return Me._col_StartDate
    End Get
    Set(value As Date)
      If ((Me._col_StartDate = value) = False) Then
        Me._col_StartDate = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_colAppointmentID", DbType:="Int NOT NULL")>
  Public Property colAppointmentID() As Integer
    Get
      Return Me._colAppointmentID
    End Get
    Set(value As Integer)
      If ((Me._colAppointmentID = value) = False) Then
        Me._colAppointmentID = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' Like the subject above, this is an unbounded nullable string, and String.Equals in the setter
  ''' tolerates Nothing on either side.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Subject", DbType:="NVarChar(MAX)")>
  Public Property col_Subject() As String
    Get
      Return Me._col_Subject
    End Get
    Set(value As String)
      If (String.Equals(Me._col_Subject, value) = False) Then
        Me._col_Subject = value
      End If
    End Set
  End Property
End Class
#End Region
