Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_CollectionJournalTerminateReminderGroup, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_CollectionJournalTerminateReminderGroup")>
Partial Public Class tbl_CollectionJournalTerminateReminderGroup
    Inherits EntityBase

    ''' <summary>
    ''' Empty at first, so tbl_CollectionJournal is Nothing until the journal is loaded or assigned.
    ''' </summary>
    Private _tbl_CollectionJournal As EntityRef(Of tbl_CollectionJournal)

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    ''' <summary>
    ''' The journal's col_ID, or Nothing when the group has no journal.
    ''' </summary>
    <Column(DbType:="Int")>
    Public Property col_CollectionJournalID As Integer?

    <Association(Name:="tbl_CollectionJournal_tbl_CollectionJournalTerminateReminderGroup", Storage:="_tbl_CollectionJournal", ThisKey:="col_CollectionJournalID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_CollectionJournal As tbl_CollectionJournal
        Get
            Return _tbl_CollectionJournal.Entity
        End Get
        Set(value As tbl_CollectionJournal)
            ' Hands over the journal's tbl_CollectionJournalTerminateReminderGroups and a
            ' callback. The callback writes the journal's col_ID into col_CollectionJournalID, or
            ' Nothing when the journal passed is Nothing.
            EntityAssociation.AssignParent(Me, _tbl_CollectionJournal, value, Function(p) p.tbl_CollectionJournalTerminateReminderGroups, Sub(p) If p IsNot Nothing Then col_CollectionJournalID = p.col_ID Else col_CollectionJournalID = Nothing)
        End Set
    End Property
End Class
