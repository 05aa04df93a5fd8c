Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_VarForm, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_VarForm")>
Partial Public Class tbl_VarForm
    Inherits EntityBase

    Private _tbl_JournalAttachmentTypes As EntitySet(Of tbl_JournalAttachmentType)
    Private _tbl_VarFormControls As EntitySet(Of tbl_VarFormControl)

    Public Sub New()
        ' Both sets are built here, so a form created in code starts with empty collections that
        ' are not Nothing. Their callbacks point each added item's tbl_VarForm at this form and
        ' clear it on removal.
        _tbl_JournalAttachmentTypes = New EntitySet(Of tbl_JournalAttachmentType)(Sub(e) e.tbl_VarForm = Me, Sub(e) e.tbl_VarForm = Nothing)
        _tbl_VarFormControls = New EntitySet(Of tbl_VarFormControl)(Sub(e) e.tbl_VarForm = Me, Sub(e) e.tbl_VarForm = Nothing)
    End Sub

    ''' <summary>
    ''' Returns 0 for a form that has not been inserted yet.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    ''' <summary>
    ''' Attachment types and controls both join on a child column named col_VarFormID, matched
    ''' against this form's col_ID.
    ''' </summary>
    <Association(Name:="tbl_VarForm_tbl_JournalAttachmentType", Storage:="_tbl_JournalAttachmentTypes", ThisKey:="col_ID", OtherKey:="col_VarFormID")>
    Public Property tbl_JournalAttachmentTypes As EntitySet(Of tbl_JournalAttachmentType)
        Get
            Return _tbl_JournalAttachmentTypes
        End Get
        Set(value As EntitySet(Of tbl_JournalAttachmentType))
            ' Assign keeps the same EntitySet instance, so the callbacks set in the constructor
            ' still run for the members it adds and removes.
            _tbl_JournalAttachmentTypes.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_VarForm_tbl_VarFormControl", Storage:="_tbl_VarFormControls", ThisKey:="col_ID", OtherKey:="col_VarFormID")>
    Public Property tbl_VarFormControls As EntitySet(Of tbl_VarFormControl)
        Get
            Return _tbl_VarFormControls
        End Get
        Set(value As EntitySet(Of tbl_VarFormControl))
            _tbl_VarFormControls.Assign(value)
        End Set
    End Property
End Class
