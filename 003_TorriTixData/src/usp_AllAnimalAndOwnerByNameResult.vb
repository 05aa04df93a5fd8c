' Holds one row returned by a stored procedure and filled by LINQ to SQL. Each property carries a
' ColumnAttribute whose Storage names its private field, so when rows are loaded the values go
' straight into the fields and skip the setters. The setters only matter for code that builds or
' edits an instance by hand, and each one writes its field only when the new value differs from
' the stored one. The members share no other state and need no call order.
Imports System.Data.Linq

Public Class usp_AllAnimalAndOwnerByNameResult
    ''' <summary>
    ''' These are the fields named by each Storage argument. The Integer field reads 0 and the
    ''' String fields read Nothing until a row is loaded or a setter runs.
    ''' </summary>
    Private _col_ID As Integer
    Private _JournalNo As String
    Private _AnimalAndOwner As String
    Private _Address As String
    Private _PostalCode As String
    Private _City As String
    Private _StatusID As System.Nullable(Of Integer)

    Public Sub New()
        MyBase.New
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", DbType:="Int NOT NULL")> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' An equal value skips the write: setting 5 over a stored 5 leaves the field
            ' untouched. No change notification is raised either way.
            If ((Me._col_ID = value) = False) Then
                Me._col_ID = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_JournalNo", DbType:="NVarChar(9)")> _
    Public Property JournalNo() As String
        Get
            Return Me._JournalNo
        End Get
        Set(ByVal value As String)
            ' String.Equals here is ordinal and case-sensitive and treats two Nothing values as
            ' equal. So "ab" replacing "AB" is stored, while Nothing over Nothing is skipped. The
            ' NVarChar length in DbType is not checked by the setter.
            If (String.Equals(Me._JournalNo, value) = False) Then
                Me._JournalNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AnimalAndOwner", DbType:="NVarChar(153)")> _
    Public Property AnimalAndOwner() As String
        Get
            Return Me._AnimalAndOwner
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._AnimalAndOwner, value) = False) Then
                Me._AnimalAndOwner = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Address", DbType:="NVarChar(200)")> _
    Public Property Address() As String
        Get
            Return Me._Address
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Address, value) = False) Then
                Me._Address = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull:=False marks the column as non-null for the mapping only. The field still starts
    ''' as Nothing, and the setter still accepts Nothing.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PostalCode", DbType:="NVarChar(10) NOT NULL", CanBeNull:=False)> _
    Public Property PostalCode() As String
        Get
            Return Me._PostalCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PostalCode, value) = False) Then
                Me._PostalCode = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_City", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False)> _
    Public Property City() As String
        Get
            Return Me._City
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._City, value) = False) Then
                Me._City = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StatusID", DbType:="Int")> _
    Public Property StatusID() As System.Nullable(Of Integer)
        Get
            Return Me._StatusID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Nullable.Equals treats two empty values as equal and otherwise compares the held
            ' integers. So Nothing over Nothing, or 3 over 3, is skipped, while Nothing over 3 is
            ' stored.
            If (Me._StatusID.Equals(value) = False) Then
                Me._StatusID = value
            End If
        End Set
    End Property
End Class
