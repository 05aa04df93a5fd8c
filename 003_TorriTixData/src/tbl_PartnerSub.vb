Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_PartnerSub, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_PartnerSub")>
Partial Public Class tbl_PartnerSub
    Inherits EntityBase

    ''' <summary>
    ''' This is the class's only parent link. Its Entity stays Nothing until the partner is loaded
    ''' or assigned.
    ''' </summary>
    Private _tbl_Partner As EntityRef(Of tbl_Partner)

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    ''' <summary>
    ''' The key is nullable, so a row can exist without a partner.
    ''' </summary>
    <Column(DbType:="Int")>
    Public Property col_PartnerID As Integer?

    <Association(Name:="tbl_Partner_tbl_PartnerSub", Storage:="_tbl_Partner", ThisKey:="col_PartnerID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Partner As tbl_Partner
        Get
            Return _tbl_Partner.Entity
        End Get
        Set(value As tbl_Partner)
            ' Setting a partner with col_ID 6 writes 6 into col_PartnerID, and Nothing clears it.
            ' p.tbl_PartnerSubs is the partner's side of the link.
            EntityAssociation.AssignParent(Me, _tbl_Partner, value, Function(p) p.tbl_PartnerSubs, Sub(p) If p IsNot Nothing Then col_PartnerID = p.col_ID Else col_PartnerID = Nothing)
        End Set
    End Property
End Class
