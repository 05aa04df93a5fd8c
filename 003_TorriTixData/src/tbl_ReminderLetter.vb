Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_ReminderLetter, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_ReminderLetter")>
Partial Public Class tbl_ReminderLetter
    Inherits EntityBase

    Private _tbl_ReminderTypes As EntitySet(Of tbl_ReminderType)

    Public Sub New()
        ' The callbacks keep each tbl_ReminderType's tbl_ReminderLetter in step as rows are added
        ' to or removed from the set. The set is built here so the property never returns Nothing.
        _tbl_ReminderTypes = New EntitySet(Of tbl_ReminderType)(Sub(e) e.tbl_ReminderLetter = Me, Sub(e) e.tbl_ReminderLetter = Nothing)
    End Sub

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    ''' <summary>
    ''' Children match on col_ReminderLetterID against col_ID. The setter fills the existing set
    ''' rather than swapping it, so the callbacks stay attached.
    ''' </summary>
    <Association(Name:="tbl_ReminderLetter_tbl_ReminderType", Storage:="_tbl_ReminderTypes", ThisKey:="col_ID", OtherKey:="col_ReminderLetterID")>
    Public Property tbl_ReminderTypes As EntitySet(Of tbl_ReminderType)
        Get
            Return _tbl_ReminderTypes
        End Get
        Set(value As EntitySet(Of tbl_ReminderType))
            _tbl_ReminderTypes.Assign(value)
        End Set
    End Property
End Class
