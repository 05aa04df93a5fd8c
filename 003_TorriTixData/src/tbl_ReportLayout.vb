Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_ReportLayout, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_ReportLayout")>
Partial Public Class tbl_ReportLayout
    Inherits EntityBase

    ''' <summary>
    ''' Five child sets. The account-client and department tables each reference this layout twice,
    ''' through a heading key and a bottom key, so each of those tables gets two sets.
    ''' </summary>
    Private _tbl_JournalAttachmentTypes As EntitySet(Of tbl_JournalAttachmentType)
    Private _tbl_AccountClients As EntitySet(Of tbl_AccountClient)
    Private _tbl_AccountClients1 As EntitySet(Of tbl_AccountClient)
    Private _tbl_Departments As EntitySet(Of tbl_Department)
    Private _tbl_Departments1 As EntitySet(Of tbl_Department)

    ''' <summary>
    ''' Each set's callbacks write its own back-reference: the unsuffixed sets set tbl_ReportLayout,
    ''' and the sets ending in 1 set tbl_ReportLayout1. So adding a client to tbl_AccountClients1
    ''' leaves its tbl_ReportLayout untouched.
    ''' </summary>
    Public Sub New()
        _tbl_JournalAttachmentTypes = New EntitySet(Of tbl_JournalAttachmentType)(Sub(e) e.tbl_ReportLayout = Me, Sub(e) e.tbl_ReportLayout = Nothing)
        _tbl_AccountClients = New EntitySet(Of tbl_AccountClient)(Sub(e) e.tbl_ReportLayout = Me, Sub(e) e.tbl_ReportLayout = Nothing)
        _tbl_AccountClients1 = New EntitySet(Of tbl_AccountClient)(Sub(e) e.tbl_ReportLayout1 = Me, Sub(e) e.tbl_ReportLayout1 = Nothing)
        _tbl_Departments = New EntitySet(Of tbl_Department)(Sub(e) e.tbl_ReportLayout = Me, Sub(e) e.tbl_ReportLayout = Nothing)
        _tbl_Departments1 = New EntitySet(Of tbl_Department)(Sub(e) e.tbl_ReportLayout1 = Me, Sub(e) e.tbl_ReportLayout1 = Nothing)
    End Sub

    ''' <summary>
    ''' Returns col_ID, which is 0 until insert fills in the IDENTITY value.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    ''' <summary>
    ''' Matches attachment types on col_ReportLayoutID; this is the only one of the five
    ''' associations that the other table holds through a single key.
    ''' </summary>
    <Association(Name:="tbl_ReportLayout_tbl_JournalAttachmentType", Storage:="_tbl_JournalAttachmentTypes", ThisKey:="col_ID", OtherKey:="col_ReportLayoutID")>
    Public Property tbl_JournalAttachmentTypes As EntitySet(Of tbl_JournalAttachmentType)
        Get
            Return _tbl_JournalAttachmentTypes
        End Get
        Set(value As EntitySet(Of tbl_JournalAttachmentType))
            _tbl_JournalAttachmentTypes.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Matches children on col_ReportLayoutHeadingID; the association with suffix 1 below uses
    ''' col_ReportLayoutBottomID instead.
    ''' </summary>
    <Association(Name:="tbl_ReportLayout_tbl_AccountClient", Storage:="_tbl_AccountClients", ThisKey:="col_ID", OtherKey:="col_ReportLayoutHeadingID")>
    Public Property tbl_AccountClients As EntitySet(Of tbl_AccountClient)
        Get
            Return _tbl_AccountClients
        End Get
        Set(value As EntitySet(Of tbl_AccountClient))
            _tbl_AccountClients.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Bottom-key counterpart of tbl_AccountClients. A client whose heading and bottom keys both
    ''' name this layout appears in both sets.
    ''' </summary>
    <Association(Name:="tbl_ReportLayout_tbl_AccountClient1", Storage:="_tbl_AccountClients1", ThisKey:="col_ID", OtherKey:="col_ReportLayoutBottomID")>
    Public Property tbl_AccountClients1 As EntitySet(Of tbl_AccountClient)
        Get
            Return _tbl_AccountClients1
        End Get
        Set(value As EntitySet(Of tbl_AccountClient))
            _tbl_AccountClients1.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Department rows follow the same split: col_ReportLayoutHeadingID here, and
    ''' col_ReportLayoutBottomID in tbl_Departments1.
    ''' </summary>
    <Association(Name:="tbl_ReportLayout_tbl_Department", Storage:="_tbl_Departments", ThisKey:="col_ID", OtherKey:="col_ReportLayoutHeadingID")>
    Public Property tbl_Departments As EntitySet(Of tbl_Department)
        Get
            Return _tbl_Departments
        End Get
        Set(value As EntitySet(Of tbl_Department))
            _tbl_Departments.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_ReportLayout_tbl_Department1", Storage:="_tbl_Departments1", ThisKey:="col_ID", OtherKey:="col_ReportLayoutBottomID")>
    Public Property tbl_Departments1 As EntitySet(Of tbl_Department)
        Get
            Return _tbl_Departments1
        End Get
        Set(value As EntitySet(Of tbl_Department))
            ' Fills the existing set, so the tbl_ReportLayout1 callbacks from New stay attached.
            _tbl_Departments1.Assign(value)
        End Set
    End Property
End Class
