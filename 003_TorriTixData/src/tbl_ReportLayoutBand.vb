Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_ReportLayoutBand, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_ReportLayoutBand")>
Partial Public Class tbl_ReportLayoutBand
    Inherits EntityBase

    ''' <summary>
    ''' This class holds both sides of associations: a parent link to a control type, and a set of
    ''' controls that reference this band.
    ''' </summary>
    Private _tbl_ReportLayoutControlType As EntityRef(Of tbl_ReportLayoutControlType)
    Private _tbl_ReportLayoutControls As EntitySet(Of tbl_ReportLayoutControl)

    ''' <summary>
    ''' Only the child set needs building, because the EntityRef is a structure and starts empty.
    ''' The callbacks point each added control's tbl_ReportLayoutBand at Me and clear it on removal.
    ''' </summary>
    Public Sub New()
        _tbl_ReportLayoutControls = New EntitySet(Of tbl_ReportLayoutControl)(Sub(e) e.tbl_ReportLayoutBand = Me, Sub(e) e.tbl_ReportLayoutBand = Nothing)
    End Sub

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    ''' <summary>
    ''' Nullable key behind tbl_ReportLayoutControlType; null means no control type is linked.
    ''' </summary>
    <Column(DbType:="Int")>
    Public Property col_ReportLayoutControlTypeID As Integer?

    <Association(Name:="tbl_ReportLayoutControlType_tbl_ReportLayoutBand", Storage:="_tbl_ReportLayoutControlType", ThisKey:="col_ReportLayoutControlTypeID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_ReportLayoutControlType As tbl_ReportLayoutControlType
        Get
            Return _tbl_ReportLayoutControlType.Entity
        End Get
        Set(value As tbl_ReportLayoutControlType)
            ' Hands AssignParent the type's tbl_ReportLayoutBands set and syncs the key: it
            ' becomes the type's col_ID when linked and null when cleared.
            EntityAssociation.AssignParent(Me, _tbl_ReportLayoutControlType, value, Function(p) p.tbl_ReportLayoutBands, Sub(p) If p IsNot Nothing Then col_ReportLayoutControlTypeID = p.col_ID Else col_ReportLayoutControlTypeID = Nothing)
        End Set
    End Property

    ''' <summary>
    ''' Controls match on col_ReportBandID against this band's col_ID.
    ''' </summary>
    <Association(Name:="tbl_ReportLayoutBand_tbl_ReportLayoutControl", Storage:="_tbl_ReportLayoutControls", ThisKey:="col_ID", OtherKey:="col_ReportBandID")>
    Public Property tbl_ReportLayoutControls As EntitySet(Of tbl_ReportLayoutControl)
        Get
            Return _tbl_ReportLayoutControls
        End Get
        Set(value As EntitySet(Of tbl_ReportLayoutControl))
            _tbl_ReportLayoutControls.Assign(value)
        End Set
    End Property
End Class
