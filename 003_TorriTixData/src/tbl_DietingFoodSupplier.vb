Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_DietingFoodSupplier, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_DietingFoodSupplier")>
Partial Public Class tbl_DietingFoodSupplier
    Inherits EntityBase

    ''' <summary>
    ''' Foods whose col_DietingFoodSupplierID matches this col_ID. The set is created once in New
    ''' and never replaced, so the getter returns it without a Nothing check.
    ''' </summary>
    Private _tbl_DietingFoods As EntitySet(Of tbl_DietingFood)

    Public Sub New()
        ' The add callback sets each added food's tbl_DietingFoodSupplier to this row, and the
        ' remove callback clears it, keeping the food's own reference in step with this set.
        _tbl_DietingFoods = New EntitySet(Of tbl_DietingFood)(Sub(e) e.tbl_DietingFoodSupplier = Me, Sub(e) e.tbl_DietingFoodSupplier = Nothing)
    End Sub

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    <Association(Name:="tbl_DietingFoodSupplier_tbl_DietingFood", Storage:="_tbl_DietingFoods", ThisKey:="col_ID", OtherKey:="col_DietingFoodSupplierID")>
    Public Property tbl_DietingFoods As EntitySet(Of tbl_DietingFood)
        Get
            Return _tbl_DietingFoods
        End Get
        Set(value As EntitySet(Of tbl_DietingFood))
            ' Assign copies the contents of value into the existing set, so the set object and its
            ' callbacks remain the ones made in New.
            _tbl_DietingFoods.Assign(value)
        End Set
    End Property
End Class
