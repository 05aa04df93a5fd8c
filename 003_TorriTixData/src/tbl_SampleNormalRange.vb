Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_SampleNormalRange, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_SampleNormalRange")>
Partial Public Class tbl_SampleNormalRange
    Inherits EntityBase

    ''' <summary>
    ''' Parent links for the nullable sample-area and species keys; each can be set or cleared on
    ''' its own.
    ''' </summary>
    Private _tbl_SampleArea As EntityRef(Of tbl_SampleArea)
    Private _tbl_AnimalSpecy As EntityRef(Of tbl_AnimalSpecy)

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    ''' <summary>
    ''' Nullable, so a range may have no sample area. The key follows the tbl_SampleArea link
    ''' whenever that property is set.
    ''' </summary>
    <Column(DbType:="Int")>
    Public Property col_SampleAreaID As Integer?

    <Column(DbType:="Int")>
    Public Property col_SpeciesID As Integer?

    <Association(Name:="tbl_SampleArea_tbl_SampleNormalRange", Storage:="_tbl_SampleArea", ThisKey:="col_SampleAreaID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_SampleArea As tbl_SampleArea
        Get
            Return _tbl_SampleArea.Entity
        End Get
        Set(value As tbl_SampleArea)
            ' Hands AssignParent the area's tbl_SampleNormalRanges set. Linking copies the area's
            ' col_ID, and clearing writes null.
            EntityAssociation.AssignParent(Me, _tbl_SampleArea, value, Function(p) p.tbl_SampleNormalRanges, Sub(p) If p IsNot Nothing Then col_SampleAreaID = p.col_ID Else col_SampleAreaID = Nothing)
        End Set
    End Property

    <Association(Name:="tbl_AnimalSpecy_tbl_SampleNormalRange", Storage:="_tbl_AnimalSpecy", ThisKey:="col_SpeciesID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_AnimalSpecy As tbl_AnimalSpecy
        Get
            Return _tbl_AnimalSpecy.Entity
        End Get
        Set(value As tbl_AnimalSpecy)
            ' Unlike tbl_RTFTemplateSpecy, whose species key is a NOT NULL Integer that becomes 0
            ' when cleared, col_SpeciesID here is nullable, so clearing stores null.
            EntityAssociation.AssignParent(Me, _tbl_AnimalSpecy, value, Function(p) p.tbl_SampleNormalRanges, Sub(p) If p IsNot Nothing Then col_SpeciesID = p.col_ID Else col_SpeciesID = Nothing)
        End Set
    End Property
End Class
