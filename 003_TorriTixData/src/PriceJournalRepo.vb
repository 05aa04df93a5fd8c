' Reads price journal rows through a caller-supplied data context; sale items are the rows with
' visibility type id 2, optionally reloaded from the database first.
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Public Class PriceJournalRepo

    Private ReadOnly Context As TorriTixDataContext

    Public Sub New(ByVal DbContext As TorriTixDataContext)
        Me.Context = DbContext
    End Sub

    Public Function GetPriceJournalById(ByVal pId As Integer) As tbl_PriceJournal
        ' Returns Nothing when no row has this id.
        Return Context.tbl_PriceJournals.Where(Function(e) e.col_ID = pId).FirstOrDefault
    End Function

    Public Function GetSaleItemById(ByVal pId As Integer) As tbl_PriceJournal
        Return Context.tbl_PriceJournals.Where(Function(e) e.col_VisibilityTypeEnumID = 2 AndAlso e.col_ID = pId).FirstOrDefault
    End Function

    Public Function GetSaleItems(Optional pRefresh As Boolean = False) As IQueryable(Of tbl_PriceJournal)
        If pRefresh Then
            ' Overwrites in-memory values of loaded sale rows with database values, discarding
            ' unsubmitted edits to them.
            Context.Refresh(RefreshMode.OverwriteCurrentValues, Context.tbl_PriceJournals.Where(Function(e) e.col_VisibilityTypeEnumID = 2))
        End If
        Return Context.tbl_PriceJournals.Where(Function(e) e.col_VisibilityTypeEnumID = 2)
    End Function

End Class
