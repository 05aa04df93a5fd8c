Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_AutomaticDebitationControl, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_AutomaticDebitationControl")>
Partial Public Class tbl_AutomaticDebitationControl
    Inherits EntityBase

    ''' <summary>
    ''' Price-journal rows whose col_AutomaticDebitationControlID equals this record's col_ID.
    ''' </summary>
    Private _tbl_AutomaticDebitationPriceJournals As EntitySet(Of tbl_AutomaticDebitationPriceJournal)

    ''' <summary>
    ''' Creates the set once, with callbacks that point each added row's
    ''' tbl_AutomaticDebitationControl at this record and clear it on removal. The getter has no
    ''' Nothing check, so it relies on this constructor having run.
    ''' </summary>
    Public Sub New()
        _tbl_AutomaticDebitationPriceJournals = New EntitySet(Of tbl_AutomaticDebitationPriceJournal)(Sub(e) e.tbl_AutomaticDebitationControl = Me, Sub(e) e.tbl_AutomaticDebitationControl = Nothing)
    End Sub

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    <Association(Name:="tbl_AutomaticDebitationControl_tbl_AutomaticDebitationPriceJournal", Storage:="_tbl_AutomaticDebitationPriceJournals", ThisKey:="col_ID", OtherKey:="col_AutomaticDebitationControlID")>
    Public Property tbl_AutomaticDebitationPriceJournals As EntitySet(Of tbl_AutomaticDebitationPriceJournal)
        Get
            Return _tbl_AutomaticDebitationPriceJournals
        End Get
        Set(value As EntitySet(Of tbl_AutomaticDebitationPriceJournal))
            ' Assign replaces the set's contents, not the field, so the callbacks wired in the
            ' constructor stay attached.
            _tbl_AutomaticDebitationPriceJournals.Assign(value)
        End Set
    End Property
End Class
