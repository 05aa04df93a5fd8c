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

    <Column(DbType:="Int")>
    Public Property col_UserID As Integer?

    <Association(Name:="tbl_User_tbl_WsLog", Storage:="_tbl_User", ThisKey:="col_UserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User As tbl_User
        Get
            Return _tbl_User.Entity
        End Get
        Set(value As tbl_User)
            Dim previousValue As tbl_User = _tbl_User.Entity
            If previousValue IsNot value OrElse Not _tbl_User.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    _tbl_User.Entity = Nothing
                    previousValue.tbl_WsLogs.Remove(Me)
                End If
                _tbl_User.Entity = value
                If value IsNot Nothing Then
                    value.tbl_WsLogs.Add(Me)
                    col_UserID = value.col_ID
                Else
                    col_UserID = Nothing
                End If
            End If
        End Set
    End Property
End Class
