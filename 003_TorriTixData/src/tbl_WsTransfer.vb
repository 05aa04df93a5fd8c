Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_WsTransfer, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_WsTransfer")>
Partial Public Class tbl_WsTransfer
    Inherits EntityBase

    ''' <summary>
    ''' A transfer has one parent, a service user name, and three child collections: responses,
    ''' received records and journal attachments.
    ''' </summary>
    Private _tbl_WsServiceUserName As EntityRef(Of tbl_WsServiceUserName)
    Private _tbl_WsResponses As EntitySet(Of tbl_WsResponse)
    Private _tbl_WsTransferRecieveds As EntitySet(Of tbl_WsTransferRecieved)
    Private _tbl_JournalAttachments As EntitySet(Of tbl_JournalAttachment)

    ''' <summary>
    ''' All three sets are created here so they are usable before the object is attached to a
    ''' context. Each callback sets or clears the child's tbl_WsTransfer.
    ''' </summary>
    Public Sub New()
        _tbl_WsResponses = New EntitySet(Of tbl_WsResponse)(Sub(e) e.tbl_WsTransfer = Me, Sub(e) e.tbl_WsTransfer = Nothing)
        _tbl_WsTransferRecieveds = New EntitySet(Of tbl_WsTransferRecieved)(Sub(e) e.tbl_WsTransfer = Me, Sub(e) e.tbl_WsTransfer = Nothing)
        _tbl_JournalAttachments = New EntitySet(Of tbl_JournalAttachment)(Sub(e) e.tbl_WsTransfer = Me, Sub(e) e.tbl_WsTransfer = Nothing)
    End Sub

    ''' <summary>
    ''' A transfer built in code and not yet submitted reports 0.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    ''' <summary>
    ''' This is a nullable link to tbl_WsServiceUserName; a transfer without one returns Nothing
    ''' from that property.
    ''' </summary>
    <Column(DbType:="Int")>
    Public Property col_WsServiceUserNameID As Integer?

    <Association(Name:="tbl_WsServiceUserName_tbl_WsTransfer", Storage:="_tbl_WsServiceUserName", ThisKey:="col_WsServiceUserNameID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_WsServiceUserName As tbl_WsServiceUserName
        Get
            Return _tbl_WsServiceUserName.Entity
        End Get
        Set(value As tbl_WsServiceUserName)
            ' Setting a service user name copies its col_ID into col_WsServiceUserNameID, and
            ' setting Nothing writes null.
            EntityAssociation.AssignParent(Me, _tbl_WsServiceUserName, value, Function(p) p.tbl_WsTransfers, Sub(p) If p IsNot Nothing Then col_WsServiceUserNameID = p.col_ID Else col_WsServiceUserNameID = Nothing)
        End Set
    End Property

    ''' <summary>
    ''' All three child tables join through a column named col_WsTransferID, so this transfer's
    ''' col_ID selects its responses, received records and attachments.
    ''' </summary>
    <Association(Name:="tbl_WsTransfer_tbl_WsResponse", Storage:="_tbl_WsResponses", ThisKey:="col_ID", OtherKey:="col_WsTransferID")>
    Public Property tbl_WsResponses As EntitySet(Of tbl_WsResponse)
        Get
            Return _tbl_WsResponses
        End Get
        Set(value As EntitySet(Of tbl_WsResponse))
            ' Assign reuses the existing set, so the constructor's callbacks run on the members it
            ' adds and removes. The other two setters behave the same way.
            _tbl_WsResponses.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_WsTransfer_tbl_WsTransferRecieved", Storage:="_tbl_WsTransferRecieveds", ThisKey:="col_ID", OtherKey:="col_WsTransferID")>
    Public Property tbl_WsTransferRecieveds As EntitySet(Of tbl_WsTransferRecieved)
        Get
            Return _tbl_WsTransferRecieveds
        End Get
        Set(value As EntitySet(Of tbl_WsTransferRecieved))
            _tbl_WsTransferRecieveds.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_WsTransfer_tbl_JournalAttachment", Storage:="_tbl_JournalAttachments", ThisKey:="col_ID", OtherKey:="col_WsTransferID")>
    Public Property tbl_JournalAttachments As EntitySet(Of tbl_JournalAttachment)
        Get
            Return _tbl_JournalAttachments
        End Get
        Set(value As EntitySet(Of tbl_JournalAttachment))
            _tbl_JournalAttachments.Assign(value)
        End Set
    End Property
End Class
