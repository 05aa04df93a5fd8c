' Gives the shipping type entity EntityBase's GetID, returning its col_ID.
Partial Public Class tbl_InventoryShippingType
    Inherits EntityBase

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function
End Class
