' Maps rows of dbo.vie_ChangeLog for LINQ to SQL. Each row records a change to a named column,
' together with a user ID, a date, the table name, a row ID, and the old and new values in text or
' binary form. Unlike the table classes, this class implements no change notifications, and its
' setters only assign when the value differs. No column is marked as a primary key, so LINQ to SQL
' treats the type as read-only: rows can be queried, but inserts, updates and deletes through a
' DataContext fail.
Imports Microsoft.VisualBasic
Imports System
Imports System.Linq

Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' The row id is not directly referencing a row in the database.
''' A mapping must take place for this to be a real reference.
''' </summary>
<Table(Name:="dbo.vie_ChangeLog")>
Public Class vie_ChangeLog

    ''' <summary>
    ''' LINQ to SQL fills these fields directly through each Column's Storage when rows are read;
    ''' the setters run only when code assigns values.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_UserID As Integer?
    Private _col_ColumnName As String
    Private _col_Date As DateTime
    Private _col_OldValue As String
    Private _col_NewValue As String
    Private _col_OldBinaryValue As Binary
    Private _col_NewBinaryValue As Binary
    Private _col_RowID As Integer
    Private _col_TableName As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' col_ID is not marked IsPrimaryKey, which is why the whole type is read-only to LINQ to SQL.
    ''' </summary>
    <Column(Storage:="_col_ID", DbType:="Int NOT NULL")>
    Public Property col_ID() As Integer
        Get
            Return _col_ID
        End Get
        Set(ByVal value As Integer)
            If (_col_ID = value) = False Then
                _col_ID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Integer?
        Get
            Return _col_UserID
        End Get
        Set(ByVal value As Integer?)
            If _col_UserID.Equals(value) = False Then
                _col_UserID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_ColumnName", DbType:="NVarChar(100)")>
    Public Property col_ColumnName() As String
        Get
            Return _col_ColumnName
        End Get
        Set(ByVal value As String)
            If String.Equals(_col_ColumnName, value) = False Then
                _col_ColumnName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' A non-nullable DateTime matches the NOT NULL column, and a new object holds
    ''' DateTime.MinValue until it is set.
    ''' </summary>
    <Column(Storage:="_col_Date", DbType:="DateTime NOT NULL")>
    Public Property col_Date() As DateTime
        Get
            Return _col_Date
        End Get
        Set(ByVal value As DateTime)
            If (_col_Date = value) = False Then
                _col_Date = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is declared NVarChar(MAX), so the mapping sets no length limit, and Nothing
    ''' stands for a database NULL.
    ''' </summary>
    <Column(Storage:="_col_OldValue", DbType:="NVarChar(MAX)")>
    Public Property col_OldValue() As String
        Get
            Return _col_OldValue
        End Get
        Set(ByVal value As String)
            If String.Equals(_col_OldValue, value) = False Then
                _col_OldValue = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_NewValue", DbType:="NVarChar(MAX)")>
    Public Property col_NewValue() As String
        Get
            Return _col_NewValue
        End Get
        Set(ByVal value As String)
            If String.Equals(_col_NewValue, value) = False Then
                _col_NewValue = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.Never keeps the binary columns out of optimistic concurrency comparisons,
    ''' because Image values cannot be compared in a SQL WHERE clause.
    ''' </summary>
    <Column(Storage:="_col_OldBinaryValue", DbType:="Image", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_OldBinaryValue() As Binary
        Get
            Return _col_OldBinaryValue
        End Get
        Set(ByVal value As Binary)
            ' Object.Equals tolerates Nothing on either side before it calls the Binary instance's
            ' own Equals.
            If Object.Equals(_col_OldBinaryValue, value) = False Then
                _col_OldBinaryValue = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_NewBinaryValue", DbType:="Image", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_NewBinaryValue() As Binary
        Get
            Return _col_NewBinaryValue
        End Get
        Set(ByVal value As Binary)
            If Object.Equals(_col_NewBinaryValue, value) = False Then
                _col_NewBinaryValue = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column is not directly referencing a specific Id in the database.
    ''' A mapping from the Table Name must take place for this to be a real reference.
    ''' </summary>
    ''' <remarks></remarks>
    <Column(Storage:="_col_RowID", DbType:="Int NOT NULL")>
    Public Property col_RowID() As Integer
        Get
            Return _col_RowID
        End Get
        Set(ByVal value As Integer)
            ' The ID means something only together with col_TableName, so a query that joins this
            ' view to a real table must filter on both. The same number can appear for different
            ' tables.
            If (_col_RowID = value) = False Then
                _col_RowID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Calculated and used to track what table was the change done on.
    ''' </summary>
    ''' <remarks></remarks>
    <Column(Storage:="_col_TableName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property col_TableName() As String
        Get
            Return _col_TableName
        End Get
        Set(ByVal value As String)
            ' CanBeNull:=False declares the column non-null to LINQ to SQL, matching the NOT NULL
            ' in its DbType.
            If String.Equals(_col_TableName, value) = False Then
                _col_TableName = value
            End If
        End Set
    End Property

End Class
