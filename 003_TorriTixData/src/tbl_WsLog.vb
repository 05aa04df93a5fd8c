Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_WsLog, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_WsLog")>
Partial Public Class tbl_WsLog
    Inherits EntityBase

    Private _tbl_User As EntityRef(Of tbl_User)

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    ''' <summary>
    ''' Null means the log entry has no user. The user's tbl_WsLogs collection lists the entries
    ''' where this column equals that user's col_ID.
    ''' </summary>
    <Column(DbType:="Int")>
    Public Property col_UserID As Integer?

    <Association(Name:="tbl_User_tbl_WsLog", Storage:="_tbl_User", ThisKey:="col_UserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User As tbl_User
        Get
            Return _tbl_User.Entity
        End Get
        Set(value As tbl_User)
            ' Example: for a user whose col_ID is 12, col_UserID becomes 12, and the log is passed
            ' to AssignParent together with that user's tbl_WsLogs.
            EntityAssociation.AssignParent(Me, _tbl_User, value, Function(p) p.tbl_WsLogs, Sub(p) If p IsNot Nothing Then col_UserID = p.col_ID Else col_UserID = Nothing)
        End Set
    End Property
End Class
