Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_Media by its key; the context lists the table, no code reads its other columns.
''' </summary>
<Table(Name:="dbo.tbl_Media")>
Partial Public Class tbl_Media

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer
End Class
