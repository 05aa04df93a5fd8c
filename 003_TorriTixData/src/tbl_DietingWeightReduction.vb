Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_DietingWeightReduction, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_DietingWeightReduction")>
Partial Public Class tbl_DietingWeightReduction
    Inherits EntityBase

    ''' <summary>
    ''' Deferred link to the species row. IsForeignKey on the association marks col_AnimalSpeciesID
    ''' on this row as the key side.
    ''' </summary>
    Private _tbl_AnimalSpecy As EntityRef(Of tbl_AnimalSpecy)

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Database-generated identity, written back on insert, and returned by GetID for the shared
    ''' EntityBase code.
    ''' </summary>
    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    <Column(DbType:="Int")>
    Public Property col_AnimalSpeciesID As Integer?

    <Association(Name:="tbl_AnimalSpecy_tbl_DietingWeightReduction", Storage:="_tbl_AnimalSpecy", ThisKey:="col_AnimalSpeciesID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_AnimalSpecy As tbl_AnimalSpecy
        Get
            Return _tbl_AnimalSpecy.Entity
        End Get
        Set(value As tbl_AnimalSpecy)
            ' The key lambda keeps col_AnimalSpeciesID equal to the species' col_ID, or Nothing
            ' once the species is cleared. The selector names tbl_DietingWeightReductions as the
            ' collection on the species side that holds this row.
            EntityAssociation.AssignParent(Me, _tbl_AnimalSpecy, value, Function(p) p.tbl_DietingWeightReductions, Sub(p) If p IsNot Nothing Then col_AnimalSpeciesID = p.col_ID Else col_AnimalSpeciesID = Nothing)
        End Set
    End Property
End Class
