Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_RTFTemplateSpecies, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_RTFTemplateSpecies")>
Partial Public Class tbl_RTFTemplateSpecy
    Inherits EntityBase

    ''' <summary>
    ''' Backing for both parent links. As structures they start empty, and LINQ to SQL reaches them
    ''' through the Storage names below.
    ''' </summary>
    Private _tbl_AnimalSpecy As EntityRef(Of tbl_AnimalSpecy)
    Private _tbl_RTFTemplateMetaData As EntityRef(Of tbl_RTFTemplateMetaData)

    ''' <summary>
    ''' Returns the database-assigned key, which is 0 until the row has been inserted and AutoSync
    ''' copies the IDENTITY back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    <Column(DbType:="Int NOT NULL")>
    Public Property col_SpeciesID As Integer

    <Column(DbType:="Int NOT NULL")>
    Public Property col_TemplateID As Integer

    <Column(DbType:="Int")>
    Public Property col_SpeciesCatalogueID As Integer?

    <Column(DbType:="Int")>
    Public Property col_UserID As Integer?

    <Association(Name:="tbl_AnimalSpecy_tbl_RTFTemplateSpecy", Storage:="_tbl_AnimalSpecy", ThisKey:="col_SpeciesID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_AnimalSpecy As tbl_AnimalSpecy
        Get
            Return _tbl_AnimalSpecy.Entity
        End Get
        Set(value As tbl_AnimalSpecy)
            ' Copies the species row's col_ID into col_SpeciesID. The column is a non-nullable
            ' Integer, so clearing the link with Nothing writes 0.
            EntityAssociation.AssignParent(Me, _tbl_AnimalSpecy, value, Function(p) p.tbl_RTFTemplateSpecies, Sub(p) If p IsNot Nothing Then col_SpeciesID = p.col_ID Else col_SpeciesID = Nothing)
        End Set
    End Property

    <Association(Name:="tbl_RTFTemplateMetaData_tbl_RTFTemplateSpecy", Storage:="_tbl_RTFTemplateMetaData", ThisKey:="col_TemplateID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_RTFTemplateMetaData As tbl_RTFTemplateMetaData
        Get
            Return _tbl_RTFTemplateMetaData.Entity
        End Get
        Set(value As tbl_RTFTemplateMetaData)
            ' Passes the parent's tbl_RTFTemplateSpecies set to AssignParent; this is the same set
            ' wired in tbl_RTFTemplateMetaData's constructor, whose add callback assigns this
            ' property. The key becomes the template's col_ID, or 0 when the link is cleared.
            EntityAssociation.AssignParent(Me, _tbl_RTFTemplateMetaData, value, Function(p) p.tbl_RTFTemplateSpecies, Sub(p) If p IsNot Nothing Then col_TemplateID = p.col_ID Else col_TemplateID = Nothing)
        End Set
    End Property
End Class
