Imports System.Data.Linq.Mapping

''' <summary>
''' Result row of the roster query. ImportThisUser has no column mapping, so it is never filled
''' from the database. It starts False, and only code outside this class changes it.
''' </summary>
Public Class usp_RosterGetUsersWithDepartmentsResult

    Private m_ImportThisUser As Boolean = False

    ''' <summary>
    ''' Plain flag with no change check, unlike the mapped properties below, so assigning its
    ''' current value just writes the field again.
    ''' </summary>
    Public Property ImportThisUser() As Boolean
        Get
            Return m_ImportThisUser
        End Get
        Set(ByVal value As Boolean)
            m_ImportThisUser = value
        End Set
    End Property

    ''' <summary>
    ''' Every field below is filled from a mapped column of the result.
    ''' </summary>
    Private _col_ID As Integer

    Private _col_Name As String

    Private _col_FirstName As String

    Private _col_LastName As String

    ''' <summary>
    ''' Nullable, so a NULL end date comes through as no value instead of a default Date.
    ''' </summary>
    Private _col_EndDate As System.Nullable(Of Date)

    Private _col_DepartmentID As System.Nullable(Of Integer)

    ''' <summary>
    ''' Sets nothing, so until a row fills them the mapped fields hold 0, Nothing or no value.
    ''' </summary>
    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' Storage names the private field, so LINQ to SQL writes _col_ID directly when it builds a row
    ''' and skips this setter.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", DbType:="Int NOT NULL")> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Assigns only when the value differs: if the field holds 5, setting 5 leaves it as
            ' is.
            If ((Me._col_ID = value) _
                        = False) Then
                Me._col_ID = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Name", DbType:="NVarChar(100)")> _
    Public Property col_Name() As String
        Get
            Return Me._col_Name
        End Get
        Set(ByVal value As String)
            ' Shared String.Equals takes Nothing on either side and compares ordinally: Nothing
            ' and Nothing are equal, Nothing and "" are not, and "ann" differs from "Ann".
            If (String.Equals(Me._col_Name, value) = False) Then
                Me._col_Name = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_FirstName", DbType:="NVarChar(100)")> _
    Public Property col_FirstName() As String
        Get
            Return Me._col_FirstName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_FirstName, value) = False) Then
                Me._col_FirstName = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LastName", DbType:="NVarChar(100)")> _
    Public Property col_LastName() As String
        Get
            Return Me._col_LastName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_LastName, value) = False) Then
                Me._col_LastName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' EndDate and DepartmentID may both be null; check HasValue before reading Value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_EndDate", DbType:="DateTime")> _
    Public Property col_EndDate() As System.Nullable(Of Date)
        Get
            Return Me._col_EndDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            ' Nullable.Equals does not throw when the field has no value: it is true only if value
            ' also has none, so Nothing replaced by a date is assigned.
            If Not Me._col_EndDate.Equals(value) Then
                Me._col_EndDate = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DepartmentID", DbType:="Int")> _
    Public Property col_DepartmentID() As System.Nullable(Of Integer)
        Get
            Return Me._col_DepartmentID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Same rule as EndDate: Nothing versus 3 assigns, while Nothing versus Nothing leaves
            ' the field alone.
            If Not Me._col_DepartmentID.Equals(value) Then
                Me._col_DepartmentID = value
            End If
        End Set
    End Property
End Class
