''' <summary>
''' Carries one row of a journal listing, combining journal, animal, customer, department, status
''' and responsible-user columns into flat properties. Each property's ColumnAttribute tells LINQ to
''' SQL which result column it reads and, through Storage, which private field to fill, so reading a
''' row writes the fields directly instead of going through the setters. The setters assign only
''' when the new value differs and raise no change events, so an instance is a plain data holder
''' with no shared state. Numeric and date columns marked NOT NULL use Integer or Date, while the
''' nullable ones use Nullable(Of ...); every NVarChar column is a String either way.
''' </summary>
Public Class usp_JournalsListResult
    ''' <summary>
    ''' These backing fields hold the row values. Until they are filled, Integer fields read 0,
    ''' _col_UDate reads Date.MinValue, strings read Nothing and Nullable fields have no value.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_UserID As Integer
    Private _col_UDate As Date
    ''' <summary>
    ''' This is the only date field that may be empty. Nothing here means the source column was
    ''' NULL.
    ''' </summary>
    Private _col_LeaveDate As Nullable(Of DateTime)
    Private _StandardRecordNo As String
    Private _NorwegianRecordNo As String
    Private _DepartmentID As Integer
    Private _DepartmentName As String
    Private _ClinicID As Integer
    Private _AnimalID As Integer
    Private _AnimalName As String
    Private _CustomerID As Integer
    Private _CustomerName As String
    ''' <summary>
    ''' The status IDs, status texts and their language columns are all nullable, so a row may carry
    ''' no journal or animal status at all.
    ''' </summary>
    Private _JournalStatusID As Nullable(Of Integer)
    Private _JournalStatusEnumID As Nullable(Of Integer)
    Private _JournalStatus As String
    Private _JournalStatusLanguage As String
    Private _AnimalStatusID As Nullable(Of Integer)
    Private _AnimalStatus As String
    Private _AnimalStatusLanguage As String
    Private _ResponsibleUser As String
    Private _ResponsibleUserID As Integer
    Private _AnimalBreed As String
    Private _AnimalSpecies As String
    ''' <summary>
    ''' Storage names the field that LINQ to SQL fills when it reads a row, and DbType records the
    ''' SQL type. Renaming a field without updating its Storage string breaks the mapping at run
    ''' time.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", DbType:="Int NOT NULL")>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' This writes only when the value changes. With _col_ID = 5, setting 5 makes (5 = 5) =
            ' False evaluate to False and skips the write, while setting 7 assigns it.
            If ((Me._col_ID = value) = False) Then
                Me._col_ID = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int NOT NULL")>
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_UserID = value) = False) Then
                Me._col_UserID = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UDate", DbType:="DateTime NOT NULL")>
    Public Property col_UDate() As Date
        Get
            Return Me._col_UDate
        End Get
        Set(ByVal value As Date)
            If ((Me._col_UDate = value) = False) Then
                Me._col_UDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' LeaveDate maps a nullable DateTime column, unlike col_UDate, so it uses Nullable(Of
    ''' DateTime) rather than Date.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LeaveDate", DbType:="DateTime")>
    Public Property col_LeaveDate() As Nullable(Of DateTime)
        Get
            Return Me._col_LeaveDate
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            ' Nullable Equals treats two empty values as equal and an empty value as unequal to
            ' any date. So Nothing over Nothing is skipped, and a date over Nothing is written.
            If (Me._col_LeaveDate.Equals(value) = False) Then
                Me._col_LeaveDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The NVarChar length is only metadata for the mapper. The setter accepts strings of any
    ''' length without trimming them.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StandardRecordNo", DbType:="NVarChar(54)")>
    Public Property StandardRecordNo() As String
        Get
            Return Me._StandardRecordNo
        End Get
        Set(ByVal value As String)
            ' Shared String.Equals accepts Nothing on either side and compares ordinally. So
            ' Nothing versus an empty string counts as a change, and so does a change of letter
            ' case alone.
            If (String.Equals(Me._StandardRecordNo, value) = False) Then
                Me._StandardRecordNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NorwegianRecordNo", DbType:="NVarChar(32)")>
    Public Property NorwegianRecordNo() As String
        Get
            Return Me._NorwegianRecordNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._NorwegianRecordNo, value) = False) Then
                Me._NorwegianRecordNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DepartmentID", DbType:="Int NOT NULL")>
    Public Property DepartmentID() As Integer
        Get
            Return Me._DepartmentID
        End Get
        Set(ByVal value As Integer)
            If ((Me._DepartmentID = value) = False) Then
                Me._DepartmentID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull:=False matches the NOT NULL type and tells LINQ to SQL the column should never be
    ''' null. The setter itself still accepts Nothing.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DepartmentName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property DepartmentName() As String
        Get
            Return Me._DepartmentName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._DepartmentName, value) = False) Then
                Me._DepartmentName = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ClinicID", DbType:="Int NOT NULL")>
    Public Property ClinicID() As Integer
        Get
            Return Me._ClinicID
        End Get
        Set(ByVal value As Integer)
            If ((Me._ClinicID = value) = False) Then
                Me._ClinicID = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AnimalID", DbType:="Int NOT NULL")>
    Public Property AnimalID() As Integer
        Get
            Return Me._AnimalID
        End Get
        Set(ByVal value As Integer)
            If ((Me._AnimalID = value) = False) Then
                Me._AnimalID = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AnimalName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property AnimalName() As String
        Get
            Return Me._AnimalName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._AnimalName, value) = False) Then
                Me._AnimalName = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerID", DbType:="Int NOT NULL")>
    Public Property CustomerID() As Integer
        Get
            Return Me._CustomerID
        End Get
        Set(ByVal value As Integer)
            If ((Me._CustomerID = value) = False) Then
                Me._CustomerID = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CustomerName() As String
        Get
            Return Me._CustomerName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CustomerName, value) = False) Then
                Me._CustomerName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike DepartmentID and ClinicID, the status IDs may be empty, so callers must check
    ''' HasValue before reading .Value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_JournalStatusID", DbType:="Int")>
    Public Property JournalStatusID() As Nullable(Of Integer)
        Get
            Return Me._JournalStatusID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' This follows the same skip-if-equal rule as col_LeaveDate. An empty JournalStatusID
            ' replaced by 3 is written, and 3 replaced by 3 is not.
            If (Me._JournalStatusID.Equals(value) = False) Then
                Me._JournalStatusID = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_JournalStatusEnumID", DbType:="Int")>
    Public Property JournalStatusEnumID() As Nullable(Of Integer)
        Get
            Return Me._JournalStatusEnumID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._JournalStatusEnumID.Equals(value) = False) Then
                Me._JournalStatusEnumID = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_JournalStatus", DbType:="NVarChar(50)")>
    Public Property JournalStatus() As String
        Get
            Return Me._JournalStatus
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._JournalStatus, value) = False) Then
                Me._JournalStatus = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column holds up to five characters alongside JournalStatus and may be NULL
    ''' independently of it.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_JournalStatusLanguage", DbType:="NVarChar(5)")>
    Public Property JournalStatusLanguage() As String
        Get
            Return Me._JournalStatusLanguage
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._JournalStatusLanguage, value) = False) Then
                Me._JournalStatusLanguage = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AnimalStatusID", DbType:="Int")>
    Public Property AnimalStatusID() As Nullable(Of Integer)
        Get
            Return Me._AnimalStatusID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._AnimalStatusID.Equals(value) = False) Then
                Me._AnimalStatusID = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AnimalStatus", DbType:="NVarChar(50)")>
    Public Property AnimalStatus() As String
        Get
            Return Me._AnimalStatus
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._AnimalStatus, value) = False) Then
                Me._AnimalStatus = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AnimalStatusLanguage", DbType:="NVarChar(5)")>
    Public Property AnimalStatusLanguage() As String
        Get
            Return Me._AnimalStatusLanguage
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._AnimalStatusLanguage, value) = False) Then
                Me._AnimalStatusLanguage = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The responsible user's name may be NULL even though ResponsibleUserID is declared NOT NULL,
    ''' so an ID can arrive without a name.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ResponsibleUser", DbType:="NVarChar(100)")>
    Public Property ResponsibleUser() As String
        Get
            Return Me._ResponsibleUser
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ResponsibleUser, value) = False) Then
                Me._ResponsibleUser = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ResponsibleUserID", DbType:="Int NOT NULL")>
    Public Property ResponsibleUserID() As Integer
        Get
            Return Me._ResponsibleUserID
        End Get
        Set(ByVal value As Integer)
            If ((Me._ResponsibleUserID = value) = False) Then
                Me._ResponsibleUserID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Breed and species are required strings, both NOT NULL with CanBeNull:=False like AnimalName,
    ''' though the setters do not enforce this.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AnimalBreed", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property AnimalBreed() As String
        Get
            Return Me._AnimalBreed
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._AnimalBreed, value) = False) Then
                Me._AnimalBreed = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AnimalSpecies", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property AnimalSpecies() As String
        Get
            Return Me._AnimalSpecies
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._AnimalSpecies, value) = False) Then
                Me._AnimalSpecies = value
            End If
        End Set
    End Property

End Class
