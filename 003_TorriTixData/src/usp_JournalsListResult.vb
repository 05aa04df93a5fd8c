' Represents one row of a journal list result mapped by LINQ to SQL. The row combines the
' journal's own ids and dates with department, clinic, animal, customer, responsible user and
' status details. Each ColumnAttribute names a private field in Storage, so loaded rows fill the
' fields directly and never pass through the setters. The setters serve code that builds or edits
' rows and only write a value that differs from the stored one. Journal and animal status each
' arrive as separate fields that nothing here keeps consistent, and members share no other state
' or call order.
Imports System.Data.Linq

Public Class usp_JournalsListResult
    ''' <summary>
    ''' Ids declared Int NOT NULL map to plain Integer fields that read 0 on a new instance. An id
    ''' of 0 therefore cannot be told apart from an unset one before a row is loaded.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_UserID As Integer
    ''' <summary>
    ''' col_UDate is non-nullable, so a fresh instance holds the default Date value until a row
    ''' fills it.
    ''' </summary>
    Private _col_UDate As DateTime
    Private _col_LeaveDate As System.Nullable(Of Date)
    ''' <summary>
    ''' Two record-number strings sit side by side with different column lengths, 54 and 32. No code
    ''' here derives one from the other.
    ''' </summary>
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
    ''' The journal status id, enum id, text and language are filled separately from their own
    ''' columns. A row may hold an id with a null text, and nothing here reconciles them.
    ''' </summary>
    Private _JournalStatusID As System.Nullable(Of Integer)
    Private _JournalStatusEnumID As System.Nullable(Of Integer)
    Private _JournalStatus As String
    Private _JournalStatusLanguage As String
    Private _AnimalStatusID As System.Nullable(Of Integer)
    Private _AnimalStatus As String
    Private _AnimalStatusLanguage As String
    Private _ResponsibleUser As String
    ''' <summary>
    ''' ResponsibleUserID is non-null while ResponsibleUser is nullable text, so a row can have an
    ''' id with no name.
    ''' </summary>
    Private _ResponsibleUserID As Integer
    Private _AnimalBreed As String
    Private _AnimalSpecies As String

    Public Sub New()
        MyBase.New
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", DbType:="Int NOT NULL")> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' An equal id is a no-op. On a new instance, assigning 0 is also skipped because it
            ' already matches the default.
            If ((Me._col_ID = value) = False) Then
                Me._col_ID = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int NOT NULL")> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UDate", DbType:="DateTime NOT NULL")> _
    Public Property col_UDate() As DateTime
        Get
            Return Me._col_UDate
        End Get
        Set(ByVal value As DateTime)
            ' DateTime equality compares ticks only and ignores Kind. So the same clock value
            ' marked Utc and then Local counts as equal, and the second set is skipped.
            If ((Me._col_UDate = value) = False) Then
                Me._col_UDate = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LeaveDate", DbType:="DateTime")> _
    Public Property col_LeaveDate() As System.Nullable(Of Date)
        Get
            Return Me._col_LeaveDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            ' An empty leave date equals another empty one. A value replacing Nothing, or Nothing
            ' replacing a value, is stored.
            If (Me._col_LeaveDate.Equals(value) = False) Then
                Me._col_LeaveDate = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StandardRecordNo", DbType:="NVarChar(54)")> _
    Public Property StandardRecordNo() As String
        Get
            Return Me._StandardRecordNo
        End Get
        Set(ByVal value As String)
            ' Ordinal comparison means record numbers differing only in case count as different
            ' and are stored.
            If (String.Equals(Me._StandardRecordNo, value) = False) Then
                Me._StandardRecordNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NorwegianRecordNo", DbType:="NVarChar(32)")> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DepartmentID", DbType:="Int NOT NULL")> _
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
    ''' DepartmentName, AnimalName, CustomerName, AnimalBreed and AnimalSpecies carry
    ''' CanBeNull:=False to match NOT NULL columns. Each setter still accepts Nothing.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DepartmentName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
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

    ''' <summary>
    ''' ClinicID is a required Integer next to DepartmentID. Nothing here checks that the department
    ''' belongs to that clinic.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ClinicID", DbType:="Int NOT NULL")> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AnimalID", DbType:="Int NOT NULL")> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AnimalName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerID", DbType:="Int NOT NULL")> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_JournalStatusID", DbType:="Int")> _
    Public Property JournalStatusID() As System.Nullable(Of Integer)
        Get
            Return Me._JournalStatusID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' A status id of Nothing is a valid state, separate from any numeric id such as 0.
            If (Me._JournalStatusID.Equals(value) = False) Then
                Me._JournalStatusID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The enum id is kept apart from JournalStatusID, and both are nullable. Either can be set or
    ''' empty independently of the other.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_JournalStatusEnumID", DbType:="Int")> _
    Public Property JournalStatusEnumID() As System.Nullable(Of Integer)
        Get
            Return Me._JournalStatusEnumID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._JournalStatusEnumID.Equals(value) = False) Then
                Me._JournalStatusEnumID = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_JournalStatus", DbType:="NVarChar(50)")> _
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
    ''' The column type limits the language code to 5 characters, but the setter accepts any length.
    ''' It compares ordinally, so "en" and "EN" count as different.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_JournalStatusLanguage", DbType:="NVarChar(5)")> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AnimalStatusID", DbType:="Int")> _
    Public Property AnimalStatusID() As System.Nullable(Of Integer)
        Get
            Return Me._AnimalStatusID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Animal status mirrors the journal status trio of id, text and language, and is just
            ' as unlinked.
            If (Me._AnimalStatusID.Equals(value) = False) Then
                Me._AnimalStatusID = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AnimalStatus", DbType:="NVarChar(50)")> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AnimalStatusLanguage", DbType:="NVarChar(5)")> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ResponsibleUser", DbType:="NVarChar(100)")> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ResponsibleUserID", DbType:="Int NOT NULL")> _
    Public Property ResponsibleUserID() As Integer
        Get
            Return Me._ResponsibleUserID
        End Get
        Set(ByVal value As Integer)
            ' Like every Integer id here, assigning the stored number again leaves the field
            ' unchanged.
            If ((Me._ResponsibleUserID = value) = False) Then
                Me._ResponsibleUserID = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AnimalBreed", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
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

    ''' <summary>
    ''' AnimalBreed and AnimalSpecies are required here, while the same kinds of columns are
    ''' nullable in the analytics patient row. Callers cannot assume one rule across result types.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AnimalSpecies", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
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
