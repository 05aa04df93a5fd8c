' Carries one result row of user and department columns, mapped through Column attributes that
' name the private fields. It has no key, no Table attribute and no change events, so LINQ to SQL
' only fills it and tracks no edits.
Imports System.Data.Linq.Mapping

Public Class usp_RosterGetUsersWithDepartmentsResult

    ''' <summary>
    ''' Has no Column attribute, so it is never filled from the result. Every row starts False until
    ''' code sets it.
    ''' </summary>
    Public Property ImportThisUser As Boolean = False

    Private _col_ID As Integer

    Private _col_Name As String

    Private _col_FirstName As String

    Private _col_LastName As String

    ''' <summary>
    ''' A NULL department column arrives as Nothing rather than 0.
    ''' </summary>
    Private _col_DepartmentID As Nullable(Of Integer)

    <Column(Storage:="_col_ID", DbType:="Int NOT NULL")>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' The check only skips a redundant write, because no events exist here to suppress.
            If ((Me._col_ID = value) = False) Then
                Me._col_ID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Name", DbType:="NVarChar(100)")>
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

    <Column(Storage:="_col_FirstName", DbType:="NVarChar(100)")>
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

    <Column(Storage:="_col_LastName", DbType:="NVarChar(100)")>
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

    <Column(Storage:="_col_DepartmentID", DbType:="Int")>
    Public Property col_DepartmentID() As Nullable(Of Integer)
        Get
            Return Me._col_DepartmentID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable Equals makes Nothing against Nothing equal, so no write happens in that
            ' case.
            If (Me._col_DepartmentID.Equals(value) = False) Then
                Me._col_DepartmentID = value
            End If
        End Set
    End Property

End Class
