Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_DietingWeightReduction, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_DietingWeightReduction")>
Partial Public Class tbl_DietingWeightReduction
    Inherits EntityBase

    Private _tbl_AnimalSpecy As EntityRef(Of tbl_AnimalSpecy)

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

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
            Dim previousValue As tbl_AnimalSpecy = _tbl_AnimalSpecy.Entity
            If previousValue IsNot value OrElse Not _tbl_AnimalSpecy.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    _tbl_AnimalSpecy.Entity = Nothing
                    previousValue.tbl_DietingWeightReductions.Remove(Me)
                End If
                _tbl_AnimalSpecy.Entity = value
                If value IsNot Nothing Then
                    value.tbl_DietingWeightReductions.Add(Me)
                    col_AnimalSpeciesID = value.col_ID
                Else
                    col_AnimalSpeciesID = Nothing
                End If
            End If
        End Set
    End Property
End Class
