Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_UserApplicationState, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_UserApplicationState")>
Partial Public Class tbl_UserApplicationState
    Inherits EntityBase

    ''' <summary>
    ''' There are two independent parent links, one to a user and one to a department, and either
    ''' may be null.
    ''' </summary>
    Private _tbl_User As EntityRef(Of tbl_User)
    Private _tbl_Department As EntityRef(Of tbl_Department)

    Public Overrides Function GetID() As Integer
        ' Returns 0 until the row has been inserted.
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    ''' <summary>
    ''' The column is nullable, so a state row can exist without a user; a database null loads as
    ''' Nothing.
    ''' </summary>
    <Column(DbType:="Int")>
    Public Property col_StateUserID As Integer?

    <Column(DbType:="Int")>
    Public Property col_StateUserDepartmentID As Integer?

    ''' <summary>
    ''' Both parents expose a collection named tbl_UserApplicationStates, one on tbl_User and one on
    ''' tbl_Department, and each setter passes AssignParent the matching one.
    ''' </summary>
    <Association(Name:="tbl_User_tbl_UserApplicationState", Storage:="_tbl_User", ThisKey:="col_StateUserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User As tbl_User
        Get
            Return _tbl_User.Entity
        End Get
        Set(value As tbl_User)
            EntityAssociation.AssignParent(Me, _tbl_User, value, Function(p) p.tbl_UserApplicationStates, Sub(p) If p IsNot Nothing Then col_StateUserID = p.col_ID Else col_StateUserID = Nothing)
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_UserApplicationState", Storage:="_tbl_Department", ThisKey:="col_StateUserDepartmentID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Department As tbl_Department
        Get
            Return _tbl_Department.Entity
        End Get
        Set(value As tbl_Department)
            ' The user and the department are set separately; assigning one leaves the other's key
            ' as it was.
            EntityAssociation.AssignParent(Me, _tbl_Department, value, Function(p) p.tbl_UserApplicationStates, Sub(p) If p IsNot Nothing Then col_StateUserDepartmentID = p.col_ID Else col_StateUserDepartmentID = Nothing)
        End Set
    End Property
End Class
