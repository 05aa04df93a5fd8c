Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_PayTerminalTransactionLog, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_PayTerminalTransactionLog")>
Partial Public Class tbl_PayTerminalTransactionLog
    Inherits EntityBase

    ''' <summary>
    ''' This is the only link, to one tbl_BillSub row. Its Entity is Nothing until that row is
    ''' loaded or assigned.
    ''' </summary>
    Private _tbl_BillSub As EntityRef(Of tbl_BillSub)

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    ''' <summary>
    ''' The key is nullable, so a log row may have no tbl_BillSub linked.
    ''' </summary>
    <Column(DbType:="Int")>
    Public Property col_BillSubID As Integer?

    <Association(Name:="tbl_BillSub_tbl_PayTerminalTransactionLog", Storage:="_tbl_BillSub", ThisKey:="col_BillSubID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_BillSub As tbl_BillSub
        Get
            Return _tbl_BillSub.Entity
        End Get
        Set(value As tbl_BillSub)
            ' The lambda copies the tbl_BillSub's col_ID into col_BillSubID (15 gives 15) and
            ' clears it for Nothing. p.tbl_PayTerminalTransactionLogs is the parent's side of the
            ' link.
            EntityAssociation.AssignParent(Me, _tbl_BillSub, value, Function(p) p.tbl_PayTerminalTransactionLogs, Sub(p) If p IsNot Nothing Then col_BillSubID = p.col_ID Else col_BillSubID = Nothing)
        End Set
    End Property
End Class
