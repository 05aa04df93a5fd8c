Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_ReminderPriceJournal, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_ReminderPriceJournal")>
Partial Public Class tbl_ReminderPriceJournal
    Inherits EntityBase

    ''' <summary>
    ''' Parent links for the two nullable keys. Each row points at one reminder type and one price
    ''' journal, and either key can be null.
    ''' </summary>
    Private _tbl_ReminderType As EntityRef(Of tbl_ReminderType)
    Private _tbl_PriceJournal As EntityRef(Of tbl_PriceJournal)

    ''' <summary>
    ''' Returns col_ID, which is 0 before the row is inserted.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    <Column(DbType:="Int")>
    Public Property col_ReminderTypeID As Integer?

    <Column(DbType:="Int")>
    Public Property col_PriceJournalID As Integer?

    <Association(Name:="tbl_ReminderType_tbl_ReminderPriceJournal", Storage:="_tbl_ReminderType", ThisKey:="col_ReminderTypeID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_ReminderType As tbl_ReminderType
        Get
            Return _tbl_ReminderType.Entity
        End Get
        Set(value As tbl_ReminderType)
            ' Hands AssignParent the type's tbl_ReminderPriceJournals set. Linking copies the
            ' type's col_ID into col_ReminderTypeID, and clearing stores null because the key is
            ' nullable.
            EntityAssociation.AssignParent(Me, _tbl_ReminderType, value, Function(p) p.tbl_ReminderPriceJournals, Sub(p) If p IsNot Nothing Then col_ReminderTypeID = p.col_ID Else col_ReminderTypeID = Nothing)
        End Set
    End Property

    <Association(Name:="tbl_PriceJournal_tbl_ReminderPriceJournal", Storage:="_tbl_PriceJournal", ThisKey:="col_PriceJournalID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_PriceJournal As tbl_PriceJournal
        Get
            Return _tbl_PriceJournal.Entity
        End Get
        Set(value As tbl_PriceJournal)
            ' Follows the same pattern against tbl_PriceJournal. The two links are independent, so
            ' setting one leaves the other key untouched, and a row can hold a journal without a
            ' type.
            EntityAssociation.AssignParent(Me, _tbl_PriceJournal, value, Function(p) p.tbl_ReminderPriceJournals, Sub(p) If p IsNot Nothing Then col_PriceJournalID = p.col_ID Else col_PriceJournalID = Nothing)
        End Set
    End Property
End Class
