Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_CollectionJournalReminder, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_CollectionJournalReminder")>
Partial Public Class tbl_CollectionJournalReminder
    Inherits EntityBase

    ''' <summary>
    ''' Both references start empty, so the getters return Nothing until the context loads the
    ''' parent or a setter assigns one.
    ''' </summary>
    Private _tbl_ReminderType As EntityRef(Of tbl_ReminderType)
    Private _tbl_CollectionJournal As EntityRef(Of tbl_CollectionJournal)

    ''' <summary>
    ''' Identity key; it stays 0 before the first insert writes the generated value back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    ''' <summary>
    ''' Holds the reminder type's col_ID, or Nothing when no type is linked.
    ''' </summary>
    <Column(DbType:="Int")>
    Public Property col_ReminderTypeID As Integer?

    <Column(DbType:="Int")>
    Public Property col_CollectionJournalID As Integer?

    <Association(Name:="tbl_ReminderType_tbl_CollectionJournalReminder", Storage:="_tbl_ReminderType", ThisKey:="col_ReminderTypeID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_ReminderType As tbl_ReminderType
        Get
            Return _tbl_ReminderType.Entity
        End Get
        Set(value As tbl_ReminderType)
            ' Passes the type's tbl_CollectionJournalReminders as the collection for this link. It
            ' also passes a callback that writes the type's col_ID, for example 3 for a type with
            ' col_ID 3, or Nothing when the type is cleared.
            EntityAssociation.AssignParent(Me, _tbl_ReminderType, value, Function(p) p.tbl_CollectionJournalReminders, Sub(p) If p IsNot Nothing Then col_ReminderTypeID = p.col_ID Else col_ReminderTypeID = Nothing)
        End Set
    End Property

    ''' <summary>
    ''' The parent journal is matched by col_CollectionJournalID against the journal's col_ID.
    ''' </summary>
    <Association(Name:="tbl_CollectionJournal_tbl_CollectionJournalReminder", Storage:="_tbl_CollectionJournal", ThisKey:="col_CollectionJournalID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_CollectionJournal As tbl_CollectionJournal
        Get
            Return _tbl_CollectionJournal.Entity
        End Get
        Set(value As tbl_CollectionJournal)
            ' The journal's tbl_CollectionJournalReminders is handed over, and the callback writes
            ' col_CollectionJournalID the same way.
            EntityAssociation.AssignParent(Me, _tbl_CollectionJournal, value, Function(p) p.tbl_CollectionJournalReminders, Sub(p) If p IsNot Nothing Then col_CollectionJournalID = p.col_ID Else col_CollectionJournalID = Nothing)
        End Set
    End Property
End Class
