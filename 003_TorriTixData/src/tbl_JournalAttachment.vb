Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_JournalAttachment, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_JournalAttachment")>
Partial Public Class tbl_JournalAttachment
    Inherits EntityBase

    ''' <summary>
    ''' Each EntityRef holds one parent row reached through a nullable foreign key column below; the
    ''' getters return its Entity, which is Nothing when the key has no matching row.
    ''' </summary>
    Private _tbl_JournalAttachmentType As EntityRef(Of tbl_JournalAttachmentType)
    Private _tbl_User As EntityRef(Of tbl_User)
    Private _tbl_Journal As EntityRef(Of tbl_Journal)
    ''' <summary>
    ''' Parent in the self-reference through col_JournalAttachmentParentID; its inverse is
    ''' _tbl_JournalAttachments on the parent instance.
    ''' </summary>
    Private _tbl_JournalAttachment2 As EntityRef(Of tbl_JournalAttachment)
    Private _tbl_WsTransfer As EntityRef(Of tbl_WsTransfer)
    ''' <summary>
    ''' Each EntitySet collects the child rows whose foreign key column holds this row's col_ID; the
    ''' constructor creates all of them so the getters below never return Nothing.
    ''' </summary>
    Private _tbl_JournalSummaries As EntitySet(Of tbl_JournalSummary)
    Private _tbl_VarReportRecievedDatas As EntitySet(Of tbl_VarReportRecievedData)
    Private _tbl_ClinicalJournals As EntitySet(Of tbl_ClinicalJournal)
    Private _tbl_WsResponses As EntitySet(Of tbl_WsResponse)
    Private _tbl_InsuranceClaimConnectedBillRows As EntitySet(Of tbl_InsuranceClaimConnectedBillRow)
    Private _tbl_LabOrderWs As EntitySet(Of tbl_LabOrderW)
    ''' <summary>
    ''' A second collection of the same child type, filled through a different foreign key on the
    ''' child (see the association on tbl_LabOrderWs1); a lab order can appear in both sets of
    ''' different attachments.
    ''' </summary>
    Private _tbl_LabOrderWs1 As EntitySet(Of tbl_LabOrderW)
    Private _tbl_InsuranceClaimCertificateExporteds As EntitySet(Of tbl_InsuranceClaimCertificateExported)
    Private _tbl_Sales As EntitySet(Of tbl_Sale)
    Private _tbl_InsuranceClaimConnectedDiagnosis As EntitySet(Of tbl_InsuranceClaimConnectedDiagnosi)
    Private _tbl_LabResults As EntitySet(Of tbl_LabResult)
    Private _tbl_JournalAttachments As EntitySet(Of tbl_JournalAttachment)

    ''' <summary>
    ''' Each set gets an add callback that points the child's back reference at Me and a remove
    ''' callback that sets it to Nothing, so adding or removing a child keeps both sides of the link
    ''' in step.
    ''' </summary>
    Public Sub New()
        _tbl_JournalSummaries = New EntitySet(Of tbl_JournalSummary)(Sub(e) e.tbl_JournalAttachment = Me, Sub(e) e.tbl_JournalAttachment = Nothing)
        _tbl_VarReportRecievedDatas = New EntitySet(Of tbl_VarReportRecievedData)(Sub(e) e.tbl_JournalAttachment = Me, Sub(e) e.tbl_JournalAttachment = Nothing)
        _tbl_ClinicalJournals = New EntitySet(Of tbl_ClinicalJournal)(Sub(e) e.tbl_JournalAttachment = Me, Sub(e) e.tbl_JournalAttachment = Nothing)
        _tbl_WsResponses = New EntitySet(Of tbl_WsResponse)(Sub(e) e.tbl_JournalAttachment = Me, Sub(e) e.tbl_JournalAttachment = Nothing)
        _tbl_InsuranceClaimConnectedBillRows = New EntitySet(Of tbl_InsuranceClaimConnectedBillRow)(Sub(e) e.tbl_JournalAttachment = Me, Sub(e) e.tbl_JournalAttachment = Nothing)
        _tbl_LabOrderWs = New EntitySet(Of tbl_LabOrderW)(Sub(e) e.tbl_JournalAttachment = Me, Sub(e) e.tbl_JournalAttachment = Nothing)
        ' Uses tbl_JournalAttachment1 rather than tbl_JournalAttachment because this set follows
        ' the second foreign key; pointing it at the first back reference would move the child
        ' into _tbl_LabOrderWs instead.
        _tbl_LabOrderWs1 = New EntitySet(Of tbl_LabOrderW)(Sub(e) e.tbl_JournalAttachment1 = Me, Sub(e) e.tbl_JournalAttachment1 = Nothing)
        _tbl_InsuranceClaimCertificateExporteds = New EntitySet(Of tbl_InsuranceClaimCertificateExported)(Sub(e) e.tbl_JournalAttachment = Me, Sub(e) e.tbl_JournalAttachment = Nothing)
        _tbl_Sales = New EntitySet(Of tbl_Sale)(Sub(e) e.tbl_JournalAttachment = Me, Sub(e) e.tbl_JournalAttachment = Nothing)
        _tbl_InsuranceClaimConnectedDiagnosis = New EntitySet(Of tbl_InsuranceClaimConnectedDiagnosi)(Sub(e) e.tbl_JournalAttachment = Me, Sub(e) e.tbl_JournalAttachment = Nothing)
        _tbl_LabResults = New EntitySet(Of tbl_LabResult)(Sub(e) e.tbl_JournalAttachment = Me, Sub(e) e.tbl_JournalAttachment = Nothing)
        ' Adding a child attachment here makes Me its parent via tbl_JournalAttachment2, and
        ' removing it clears that parent.
        _tbl_JournalAttachments = New EntitySet(Of tbl_JournalAttachment)(Sub(e) e.tbl_JournalAttachment2 = Me, Sub(e) e.tbl_JournalAttachment2 = Nothing)
    End Sub

    ''' <summary>
    ''' Returns col_ID, which stays 0 for a new instance until the insert is submitted and the
    ''' database value is read back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' The database assigns the identity value, and AutoSync.OnInsert copies it into this property
    ''' after the row is inserted, so code must not set it before insert.
    ''' </summary>
    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    ''' <summary>
    ''' The nullable Int columns map Nothing to NULL; those named as keys in the associations below
    ''' are also changed by the parent setters.
    ''' </summary>
    <Column(DbType:="Int")>
    Public Property col_JournalAttachmentTypeID As Integer?

    <Column(DbType:="Int")>
    Public Property col_ResponsibleUserID As Integer?

    <Column(DbType:="Int")>
    Public Property col_JournalID As Integer?

    <Column(DbType:="Int")>
    Public Property col_CollectionJournalTypeEnumID As Integer?

    ''' <summary>
    ''' The NVarChar(100) columns hold at most 100 characters in the database; the property itself
    ''' does not check the length.
    ''' </summary>
    <Column(DbType:="NVarChar(100)")>
    Public Property col_Comment As String

    <Column(DbType:="NVarChar(100)")>
    Public Property col_EventName As String

    <Column(DbType:="Int")>
    Public Property col_FrmID As Integer?

    ''' <summary>
    ''' Foreign key to another row of this same table, read by tbl_JournalAttachment2 and matched by
    ''' the parent's tbl_JournalAttachments.
    ''' </summary>
    <Column(DbType:="Int")>
    Public Property col_JournalAttachmentParentID As Integer?

    <Column(DbType:="Int")>
    Public Property col_RefID As Integer?

    <Column(DbType:="NVarChar(100)")>
    Public Property col_Text As String

    <Column(DbType:="Int")>
    Public Property col_UserID As Integer?

    ''' <summary>
    ''' Nullable DateTime, so Nothing is stored as NULL.
    ''' </summary>
    <Column(DbType:="DateTime")>
    Public Property col_RDate As Date?

    <Column(DbType:="Int")>
    Public Property col_WsTransferID As Integer?

    ''' <summary>
    ''' IsForeignKey marks this row as the child side: col_JournalAttachmentTypeID here is matched
    ''' against col_ID on the type row.
    ''' </summary>
    <Association(Name:="tbl_JournalAttachmentType_tbl_JournalAttachment", Storage:="_tbl_JournalAttachmentType", ThisKey:="col_JournalAttachmentTypeID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_JournalAttachmentType As tbl_JournalAttachmentType
        Get
            Return _tbl_JournalAttachmentType.Entity
        End Get
        Set(value As tbl_JournalAttachmentType)
            ' The last argument keeps the key column in step with the assigned object: assigning a
            ' type whose col_ID is 7 sets col_JournalAttachmentTypeID to 7, and assigning Nothing
            ' clears it to NULL; the selector names the parent's collection of attachments for the
            ' helper.
            EntityAssociation.AssignParent(Me, _tbl_JournalAttachmentType, value, Function(p) p.tbl_JournalAttachments, Sub(p) If p IsNot Nothing Then col_JournalAttachmentTypeID = p.col_ID Else col_JournalAttachmentTypeID = Nothing)
        End Set
    End Property

    <Association(Name:="tbl_User_tbl_JournalAttachment", Storage:="_tbl_User", ThisKey:="col_ResponsibleUserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User As tbl_User
        Get
            Return _tbl_User.Entity
        End Get
        Set(value As tbl_User)
            ' Note that the key filled here is col_ResponsibleUserID, not col_UserID; col_UserID
            ' has no association in this class and is only changed directly.
            EntityAssociation.AssignParent(Me, _tbl_User, value, Function(p) p.tbl_JournalAttachments, Sub(p) If p IsNot Nothing Then col_ResponsibleUserID = p.col_ID Else col_ResponsibleUserID = Nothing)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_JournalAttachment", Storage:="_tbl_Journal", ThisKey:="col_JournalID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Journal As tbl_Journal
        Get
            Return _tbl_Journal.Entity
        End Get
        Set(value As tbl_Journal)
            ' The key callback copies whatever col_ID the parent holds, so if it runs with a
            ' journal not yet inserted, col_JournalID becomes 0 rather than the identity the
            ' database will assign later.
            EntityAssociation.AssignParent(Me, _tbl_Journal, value, Function(p) p.tbl_JournalAttachments, Sub(p) If p IsNot Nothing Then col_JournalID = p.col_ID Else col_JournalID = Nothing)
        End Set
    End Property

    ''' <summary>
    ''' Named tbl_JournalAttachment2 because this class also exposes the opposite end of the same
    ''' self-association as tbl_JournalAttachments.
    ''' </summary>
    <Association(Name:="tbl_JournalAttachment_tbl_JournalAttachment", Storage:="_tbl_JournalAttachment2", ThisKey:="col_JournalAttachmentParentID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_JournalAttachment2 As tbl_JournalAttachment
        Get
            Return _tbl_JournalAttachment2.Entity
        End Get
        Set(value As tbl_JournalAttachment)
            ' The selector returns the parent's tbl_JournalAttachments, whose add and remove
            ' callbacks set tbl_JournalAttachment2 again, so both directions refer to the same
            ' association.
            EntityAssociation.AssignParent(Me, _tbl_JournalAttachment2, value, Function(p) p.tbl_JournalAttachments, Sub(p) If p IsNot Nothing Then col_JournalAttachmentParentID = p.col_ID Else col_JournalAttachmentParentID = Nothing)
        End Set
    End Property

    <Association(Name:="tbl_WsTransfer_tbl_JournalAttachment", Storage:="_tbl_WsTransfer", ThisKey:="col_WsTransferID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_WsTransfer As tbl_WsTransfer
        Get
            Return _tbl_WsTransfer.Entity
        End Get
        Set(value As tbl_WsTransfer)
            ' Assigning Nothing clears col_WsTransferID to NULL; assigning a transfer copies its
            ' col_ID.
            EntityAssociation.AssignParent(Me, _tbl_WsTransfer, value, Function(p) p.tbl_JournalAttachments, Sub(p) If p IsNot Nothing Then col_WsTransferID = p.col_ID Else col_WsTransferID = Nothing)
        End Set
    End Property

    ''' <summary>
    ''' Children are found by matching their col_JournalAttachmentID against this row's col_ID.
    ''' </summary>
    <Association(Name:="tbl_JournalAttachment_tbl_JournalSummary", Storage:="_tbl_JournalSummaries", ThisKey:="col_ID", OtherKey:="col_JournalAttachmentID")>
    Public Property tbl_JournalSummaries As EntitySet(Of tbl_JournalSummary)
        Get
            Return _tbl_JournalSummaries
        End Get
        Set(value As EntitySet(Of tbl_JournalSummary))
            ' Assign copies the given entities into the existing set instead of replacing the
            ' field, so the constructor's callbacks keep running and each added or removed child
            ' has its back reference updated.
            _tbl_JournalSummaries.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_JournalAttachment_tbl_VarReportRecievedData", Storage:="_tbl_VarReportRecievedDatas", ThisKey:="col_ID", OtherKey:="col_JournalAttachmentID")>
    Public Property tbl_VarReportRecievedDatas As EntitySet(Of tbl_VarReportRecievedData)
        Get
            Return _tbl_VarReportRecievedDatas
        End Get
        Set(value As EntitySet(Of tbl_VarReportRecievedData))
            _tbl_VarReportRecievedDatas.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_JournalAttachment_tbl_ClinicalJournal", Storage:="_tbl_ClinicalJournals", ThisKey:="col_ID", OtherKey:="col_JournalAttachmentID")>
    Public Property tbl_ClinicalJournals As EntitySet(Of tbl_ClinicalJournal)
        Get
            Return _tbl_ClinicalJournals
        End Get
        Set(value As EntitySet(Of tbl_ClinicalJournal))
            _tbl_ClinicalJournals.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_JournalAttachment_tbl_WsResponse", Storage:="_tbl_WsResponses", ThisKey:="col_ID", OtherKey:="col_JournalAttachmentID")>
    Public Property tbl_WsResponses As EntitySet(Of tbl_WsResponse)
        Get
            Return _tbl_WsResponses
        End Get
        Set(value As EntitySet(Of tbl_WsResponse))
            _tbl_WsResponses.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_JournalAttachment_tbl_InsuranceClaimConnectedBillRow", Storage:="_tbl_InsuranceClaimConnectedBillRows", ThisKey:="col_ID", OtherKey:="col_JournalAttachmentID")>
    Public Property tbl_InsuranceClaimConnectedBillRows As EntitySet(Of tbl_InsuranceClaimConnectedBillRow)
        Get
            Return _tbl_InsuranceClaimConnectedBillRows
        End Get
        Set(value As EntitySet(Of tbl_InsuranceClaimConnectedBillRow))
            _tbl_InsuranceClaimConnectedBillRows.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Links lab orders through their col_JournalAttachmentID; the second collection below uses a
    ''' different column.
    ''' </summary>
    <Association(Name:="tbl_JournalAttachment_tbl_LabOrderW", Storage:="_tbl_LabOrderWs", ThisKey:="col_ID", OtherKey:="col_JournalAttachmentID")>
    Public Property tbl_LabOrderWs As EntitySet(Of tbl_LabOrderW)
        Get
            Return _tbl_LabOrderWs
        End Get
        Set(value As EntitySet(Of tbl_LabOrderW))
            _tbl_LabOrderWs.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Matches lab orders whose col_OrderFormInstanceJournalAttachmentID equals this col_ID, which
    ''' is why its constructor callbacks use tbl_JournalAttachment1.
    ''' </summary>
    <Association(Name:="tbl_JournalAttachment_tbl_LabOrderW1", Storage:="_tbl_LabOrderWs1", ThisKey:="col_ID", OtherKey:="col_OrderFormInstanceJournalAttachmentID")>
    Public Property tbl_LabOrderWs1 As EntitySet(Of tbl_LabOrderW)
        Get
            Return _tbl_LabOrderWs1
        End Get
        Set(value As EntitySet(Of tbl_LabOrderW))
            ' As with the other sets, Assign keeps the existing EntitySet and its callbacks rather
            ' than swapping in the passed object.
            _tbl_LabOrderWs1.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_JournalAttachment_tbl_InsuranceClaimCertificateExported", Storage:="_tbl_InsuranceClaimCertificateExporteds", ThisKey:="col_ID", OtherKey:="col_JournalAttachmentID")>
    Public Property tbl_InsuranceClaimCertificateExporteds As EntitySet(Of tbl_InsuranceClaimCertificateExported)
        Get
            Return _tbl_InsuranceClaimCertificateExporteds
        End Get
        Set(value As EntitySet(Of tbl_InsuranceClaimCertificateExported))
            _tbl_InsuranceClaimCertificateExporteds.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_JournalAttachment_tbl_Sale", Storage:="_tbl_Sales", ThisKey:="col_ID", OtherKey:="col_JournalAttachmentID")>
    Public Property tbl_Sales As EntitySet(Of tbl_Sale)
        Get
            Return _tbl_Sales
        End Get
        Set(value As EntitySet(Of tbl_Sale))
            _tbl_Sales.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' The property name follows the child type tbl_InsuranceClaimConnectedDiagnosi and has no
    ''' plural ending added.
    ''' </summary>
    <Association(Name:="tbl_JournalAttachment_tbl_InsuranceClaimConnectedDiagnosi", Storage:="_tbl_InsuranceClaimConnectedDiagnosis", ThisKey:="col_ID", OtherKey:="col_JournalAttachmentID")>
    Public Property tbl_InsuranceClaimConnectedDiagnosis As EntitySet(Of tbl_InsuranceClaimConnectedDiagnosi)
        Get
            Return _tbl_InsuranceClaimConnectedDiagnosis
        End Get
        Set(value As EntitySet(Of tbl_InsuranceClaimConnectedDiagnosi))
            _tbl_InsuranceClaimConnectedDiagnosis.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_JournalAttachment_tbl_LabResult", Storage:="_tbl_LabResults", ThisKey:="col_ID", OtherKey:="col_JournalAttachmentID")>
    Public Property tbl_LabResults As EntitySet(Of tbl_LabResult)
        Get
            Return _tbl_LabResults
        End Get
        Set(value As EntitySet(Of tbl_LabResult))
            _tbl_LabResults.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Children of this row in the self-association: attachments whose
    ''' col_JournalAttachmentParentID equals this col_ID.
    ''' </summary>
    <Association(Name:="tbl_JournalAttachment_tbl_JournalAttachment", Storage:="_tbl_JournalAttachments", ThisKey:="col_ID", OtherKey:="col_JournalAttachmentParentID")>
    Public Property tbl_JournalAttachments As EntitySet(Of tbl_JournalAttachment)
        Get
            Return _tbl_JournalAttachments
        End Get
        Set(value As EntitySet(Of tbl_JournalAttachment))
            ' Assigning children here sets each one's tbl_JournalAttachment2 to Me through the
            ' constructor callback, which in turn feeds that child's parent key.
            _tbl_JournalAttachments.Assign(value)
        End Set
    End Property
End Class
