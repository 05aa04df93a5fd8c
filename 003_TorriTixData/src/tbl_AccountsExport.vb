Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_AccountsExport by its key; the context lists the table. Its date, col_RDate, is read by the
''' exporter's own SQL only (the newest one is the accounting lock date).
''' </summary>
<Table(Name:="dbo.tbl_AccountsExport")>
Partial Public Class tbl_AccountsExport

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer
End Class
