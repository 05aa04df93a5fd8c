Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_RTFTemplateMetaData, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_RTFTemplateMetaData")>
Partial Public Class tbl_RTFTemplateMetaData
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Raised by SetColumn after a column field changes, and only the property setters below go
    ''' through SetColumn.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Compares with Object.Equals, so writing the same value raises nothing, null to null
    ''' included. Strings compare case-sensitively, so changing col_Caption from "Cat" to "cat"
    ''' still raises the event with pName "col_Caption". The field is written before the event is
    ''' raised, so handlers read the new value.
    ''' </summary>
    Private Sub SetColumn(Of T)(ByRef pField As T, ByVal pValue As T, ByVal pName As String)
        If Not Object.Equals(pField, pValue) Then
            pField = pValue
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(pName))
        End If
    End Sub

    ''' <summary>
    ''' Single parent link for col_ContentID. As a structure it needs no construction, unlike the
    ''' EntitySet fields below.
    ''' </summary>
    Private _tbl_RTFTemplateContent As EntityRef(Of tbl_RTFTemplateContent)
    Private _tbl_PriceJournals As EntitySet(Of tbl_PriceJournal)
    Private _tbl_JournalStructureNodeRTFTemplateFolders As EntitySet(Of tbl_JournalStructureNodeRTFTemplateFolder)
    Private _tbl_RTFTemplateDepartments As EntitySet(Of tbl_RTFTemplateDepartment)
    Private _tbl_RTFTemplateSpecies As EntitySet(Of tbl_RTFTemplateSpecy)

    ''' <summary>
    ''' Each child set gets two callbacks: adding a row to the set points that row's
    ''' tbl_RTFTemplateMetaData back at Me, and removing it clears that reference, which keeps both
    ''' ends in step. Without this constructor the set fields would stay Nothing and their getters
    ''' and setters would fail.
    ''' </summary>
    Public Sub New()
        _tbl_PriceJournals = New EntitySet(Of tbl_PriceJournal)(Sub(e) e.tbl_RTFTemplateMetaData = Me, Sub(e) e.tbl_RTFTemplateMetaData = Nothing)
        _tbl_JournalStructureNodeRTFTemplateFolders = New EntitySet(Of tbl_JournalStructureNodeRTFTemplateFolder)(Sub(e) e.tbl_RTFTemplateMetaData = Me, Sub(e) e.tbl_RTFTemplateMetaData = Nothing)
        _tbl_RTFTemplateDepartments = New EntitySet(Of tbl_RTFTemplateDepartment)(Sub(e) e.tbl_RTFTemplateMetaData = Me, Sub(e) e.tbl_RTFTemplateMetaData = Nothing)
        _tbl_RTFTemplateSpecies = New EntitySet(Of tbl_RTFTemplateSpecy)(Sub(e) e.tbl_RTFTemplateMetaData = Me, Sub(e) e.tbl_RTFTemplateMetaData = Nothing)
    End Sub

    ''' <summary>
    ''' Returns the same value as the col_ID getter, which is 0 until the database assigns the
    ''' IDENTITY on insert.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Private _col_ID As Integer
    ''' <summary>
    ''' Storage names _col_ID, so LINQ to SQL writes the field directly when it loads a row and
    ''' bypasses SetColumn. Rows read from the database therefore raise no PropertyChanged; only
    ''' later edits through the setter do.
    ''' </summary>
    <Column(Storage:="_col_ID", DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer
        Get
            Return _col_ID
        End Get
        Set(value As Integer)
            SetColumn(_col_ID, value, "col_ID")
        End Set
    End Property

    Private _col_Caption As String
    <Column(Storage:="_col_Caption", DbType:="NVarChar(100)")>
    Public Property col_Caption As String
        Get
            Return _col_Caption
        End Get
        Set(value As String)
            SetColumn(_col_Caption, value, "col_Caption")
        End Set
    End Property

    ''' <summary>
    ''' Nullable foreign key read by the tbl_RTFTemplateContent association; null means no content
    ''' row is linked.
    ''' </summary>
    Private _col_ContentID As Integer?
    <Column(Storage:="_col_ContentID", DbType:="Int")>
    Public Property col_ContentID As Integer?
        Get
            Return _col_ContentID
        End Get
        Set(value As Integer?)
            SetColumn(_col_ContentID, value, "col_ContentID")
        End Set
    End Property

    Private _col_IsFolder As Boolean?
    <Column(Storage:="_col_IsFolder", DbType:="Bit")>
    Public Property col_IsFolder As Boolean?
        Get
            Return _col_IsFolder
        End Get
        Set(value As Boolean?)
            SetColumn(_col_IsFolder, value, "col_IsFolder")
        End Set
    End Property

    ''' <summary>
    ''' NOT NULL and not bound to any association in this class, so nothing here keeps it in step
    ''' with another row.
    ''' </summary>
    Private _col_ParentRowID As Integer
    <Column(Storage:="_col_ParentRowID", DbType:="Int NOT NULL")>
    Public Property col_ParentRowID As Integer
        Get
            Return _col_ParentRowID
        End Get
        Set(value As Integer)
            SetColumn(_col_ParentRowID, value, "col_ParentRowID")
        End Set
    End Property

    Private _col_StandardLetterTypeEnumID As Integer?
    <Column(Storage:="_col_StandardLetterTypeEnumID", DbType:="Int")>
    Public Property col_StandardLetterTypeEnumID As Integer?
        Get
            Return _col_StandardLetterTypeEnumID
        End Get
        Set(value As Integer?)
            SetColumn(_col_StandardLetterTypeEnumID, value, "col_StandardLetterTypeEnumID")
        End Set
    End Property

    Private _col_GroupIndex As Integer?
    <Column(Storage:="_col_GroupIndex", DbType:="Int")>
    Public Property col_GroupIndex As Integer?
        Get
            Return _col_GroupIndex
        End Get
        Set(value As Integer?)
            SetColumn(_col_GroupIndex, value, "col_GroupIndex")
        End Set
    End Property

    Private _col_IsPermanent As Boolean?
    <Column(Storage:="_col_IsPermanent", DbType:="Bit")>
    Public Property col_IsPermanent As Boolean?
        Get
            Return _col_IsPermanent
        End Get
        Set(value As Boolean?)
            SetColumn(_col_IsPermanent, value, "col_IsPermanent")
        End Set
    End Property

    Private _col_SortIndex As Integer?
    <Column(Storage:="_col_SortIndex", DbType:="Int")>
    Public Property col_SortIndex As Integer?
        Get
            Return _col_SortIndex
        End Get
        Set(value As Integer?)
            SetColumn(_col_SortIndex, value, "col_SortIndex")
        End Set
    End Property

    Private _col_UserID As Integer?
    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID As Integer?
        Get
            Return _col_UserID
        End Get
        Set(value As Integer?)
            SetColumn(_col_UserID, value, "col_UserID")
        End Set
    End Property

    <Association(Name:="tbl_RTFTemplateContent_tbl_RTFTemplateMetaData", Storage:="_tbl_RTFTemplateContent", ThisKey:="col_ContentID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_RTFTemplateContent As tbl_RTFTemplateContent
        Get
            Return _tbl_RTFTemplateContent.Entity
        End Get
        Set(value As tbl_RTFTemplateContent)
            ' The key callback sets col_ContentID through its setter, so linking or clearing
            ' content also raises PropertyChanged for col_ContentID when the value changes.
            ' Clearing stores a null because the column is nullable.
            EntityAssociation.AssignParent(Me, _tbl_RTFTemplateContent, value, Function(p) p.tbl_RTFTemplateMetaDatas, Sub(p) If p IsNot Nothing Then col_ContentID = p.col_ID Else col_ContentID = Nothing)
        End Set
    End Property

    ''' <summary>
    ''' These children match on their col_TriggerTemplateId, not on col_TemplateID as the department
    ''' and species sets do.
    ''' </summary>
    <Association(Name:="tbl_RTFTemplateMetaData_tbl_PriceJournal", Storage:="_tbl_PriceJournals", ThisKey:="col_ID", OtherKey:="col_TriggerTemplateId")>
    Public Property tbl_PriceJournals As EntitySet(Of tbl_PriceJournal)
        Get
            Return _tbl_PriceJournals
        End Get
        Set(value As EntitySet(Of tbl_PriceJournal))
            ' Assign loads the given rows into the existing set instead of replacing the field, so
            ' the callbacks from New remain in effect.
            _tbl_PriceJournals.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Children match on their col_RTFTemplateMetaDataFolderID against this row's col_ID.
    ''' </summary>
    <Association(Name:="tbl_RTFTemplateMetaData_tbl_JournalStructureNodeRTFTemplateFolder", Storage:="_tbl_JournalStructureNodeRTFTemplateFolders", ThisKey:="col_ID", OtherKey:="col_RTFTemplateMetaDataFolderID")>
    Public Property tbl_JournalStructureNodeRTFTemplateFolders As EntitySet(Of tbl_JournalStructureNodeRTFTemplateFolder)
        Get
            Return _tbl_JournalStructureNodeRTFTemplateFolders
        End Get
        Set(value As EntitySet(Of tbl_JournalStructureNodeRTFTemplateFolder))
            _tbl_JournalStructureNodeRTFTemplateFolders.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Shares its association Name with the tbl_RTFTemplateMetaData property in
    ''' tbl_RTFTemplateDepartment, which pairs the two ends: here col_ID maps to col_TemplateID, and
    ''' there col_TemplateID maps to col_ID.
    ''' </summary>
    <Association(Name:="tbl_RTFTemplateMetaData_tbl_RTFTemplateDepartment", Storage:="_tbl_RTFTemplateDepartments", ThisKey:="col_ID", OtherKey:="col_TemplateID")>
    Public Property tbl_RTFTemplateDepartments As EntitySet(Of tbl_RTFTemplateDepartment)
        Get
            Return _tbl_RTFTemplateDepartments
        End Get
        Set(value As EntitySet(Of tbl_RTFTemplateDepartment))
            _tbl_RTFTemplateDepartments.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Paired by Name with the tbl_RTFTemplateMetaData property of tbl_RTFTemplateSpecy, whose
    ''' setter hands AssignParent this set as the collection to work on.
    ''' </summary>
    <Association(Name:="tbl_RTFTemplateMetaData_tbl_RTFTemplateSpecy", Storage:="_tbl_RTFTemplateSpecies", ThisKey:="col_ID", OtherKey:="col_TemplateID")>
    Public Property tbl_RTFTemplateSpecies As EntitySet(Of tbl_RTFTemplateSpecy)
        Get
            Return _tbl_RTFTemplateSpecies
        End Get
        Set(value As EntitySet(Of tbl_RTFTemplateSpecy))
            _tbl_RTFTemplateSpecies.Assign(value)
        End Set
    End Property
End Class
