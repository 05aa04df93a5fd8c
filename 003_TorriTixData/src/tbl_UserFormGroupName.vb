Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_UserFormGroupName, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_UserFormGroupName")>
Partial Public Class tbl_UserFormGroupName
    Inherits EntityBase

    Private _tbl_UserRoles As EntitySet(Of tbl_UserRole)

    Public Sub New()
        ' Creating the set in the constructor means it is never Nothing. Adding a role sets its
        ' tbl_UserFormGroupName to this group, and removing it clears that.
        _tbl_UserRoles = New EntitySet(Of tbl_UserRole)(Sub(e) e.tbl_UserFormGroupName = Me, Sub(e) e.tbl_UserFormGroupName = Nothing)
    End Sub

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    ''' <summary>
    ''' Roles match this row's col_ID through their col_UserFormGroupNameID column.
    ''' </summary>
    <Association(Name:="tbl_UserFormGroupName_tbl_UserRole", Storage:="_tbl_UserRoles", ThisKey:="col_ID", OtherKey:="col_UserFormGroupNameID")>
    Public Property tbl_UserRoles As EntitySet(Of tbl_UserRole)
        Get
            Return _tbl_UserRoles
        End Get
        Set(value As EntitySet(Of tbl_UserRole))
            ' Assign replaces the set's contents in place instead of swapping the field, so the
            ' callbacks from the constructor stay attached.
            _tbl_UserRoles.Assign(value)
        End Set
    End Property
End Class
