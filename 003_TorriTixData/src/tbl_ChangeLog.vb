Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_ChangeLog, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_ChangeLog")>
Partial Public Class tbl_ChangeLog
    Inherits EntityBase

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    <Column(DbType:="NVarChar(100)")>
    Public Property col_TableName As String

    <Column(DbType:="NVarChar(100)")>
    Public Property col_ColumnName As String

    <Column(DbType:="Int")>
    Public Property col_RowID As Integer?
End Class
