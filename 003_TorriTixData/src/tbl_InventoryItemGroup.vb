' Lets EntityBase callers read tbl_InventoryItemGroup's col_ID key through GetID.
Imports pvStdLib.modUtility
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

Partial Public Class tbl_InventoryItemGroup
    Inherits EntityBase
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function
End Class
