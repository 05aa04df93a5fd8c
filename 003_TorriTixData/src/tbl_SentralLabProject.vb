Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_SentralLabProject, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_SentralLabProject")>
Partial Public Class tbl_SentralLabProject
    Inherits EntityBase

    Private _tbl_AccountClient As EntityRef(Of tbl_AccountClient)

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' The database assigns col_ID, and AutoSync.OnInsert has LINQ to SQL read it back after the
    ''' insert. Before SubmitChanges it stays 0, so GetID also returns 0.
    ''' </summary>
    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    <Column(DbType:="Int")>
    Public Property col_AccountClientID As Integer?

    <Association(Name:="tbl_AccountClient_tbl_SentralLabProject", Storage:="_tbl_AccountClient", ThisKey:="col_AccountClientID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_AccountClient As tbl_AccountClient
        Get
            Return _tbl_AccountClient.Entity
        End Get
        Set(value As tbl_AccountClient)
            ' Passes AssignParent the storage, the new client, the client's
            ' tbl_SentralLabProjects, and a callback that copies the client's col_ID into
            ' col_AccountClientID. When the client is cleared, the callback sets the key to
            ' Nothing, which is SQL NULL for this Integer? column.
            EntityAssociation.AssignParent(Me, _tbl_AccountClient, value, Function(p) p.tbl_SentralLabProjects, Sub(p) If p IsNot Nothing Then col_AccountClientID = p.col_ID Else col_AccountClientID = Nothing)
        End Set
    End Property
End Class
