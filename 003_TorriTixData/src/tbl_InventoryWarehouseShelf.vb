' Links tbl_InventoryWarehouseShelf to EntityBase, with GetID returning its col_ID, and gives
' OnLoaded, OnValidate and OnCreated empty bodies.
Partial Public Class tbl_InventoryWarehouseShelf
    Inherits EntityBase


#Region "Extensibility Method Definitions"

    Private Sub OnLoaded()
    End Sub
    Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
    End Sub
    Private Sub OnCreated()
    End Sub

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

#End Region
End Class
