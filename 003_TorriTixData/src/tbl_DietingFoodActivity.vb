Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_DietingFoodActivity, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_DietingFoodActivity")>
Partial Public Class tbl_DietingFoodActivity
    Inherits EntityBase

    ''' <summary>
    ''' Deferred link to the parent food row. It is read through tbl_DietingFood and changed through
    ''' that property's setter, so col_DietingFoodID follows it.
    ''' </summary>
    Private _tbl_DietingFood As EntityRef(Of tbl_DietingFood)

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Identity key generated by the database. AutoSync.OnInsert copies it back after insert, so
    ''' GetID returns 0 on a new row until then.
    ''' </summary>
    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    <Column(DbType:="Int")>
    Public Property col_DietingFoodID As Integer?

    <Association(Name:="tbl_DietingFood_tbl_DietingFoodActivity", Storage:="_tbl_DietingFood", ThisKey:="col_DietingFoodID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_DietingFood As tbl_DietingFood
        Get
            Return _tbl_DietingFood.Entity
        End Get
        Set(value As tbl_DietingFood)
            ' Passes the storage, the new parent and the parent's child collection to
            ' AssignParent. The last lambda writes the key, so a parent with col_ID 7 gives
            ' col_DietingFoodID 7, and clearing the parent gives Nothing.
            EntityAssociation.AssignParent(Me, _tbl_DietingFood, value, Function(p) p.tbl_DietingFoodActivities, Sub(p) If p IsNot Nothing Then col_DietingFoodID = p.col_ID Else col_DietingFoodID = Nothing)
        End Set
    End Property
End Class
