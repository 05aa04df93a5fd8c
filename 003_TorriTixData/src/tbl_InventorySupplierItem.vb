' Links tbl_InventorySupplierItem to EntityBase, with GetID returning its col_ID, and declares its
' empty partial extensibility hooks.
Partial Public Class tbl_InventorySupplierItem
	Inherits EntityBase


#Region "Extensibility Method Definitions"

    Partial Private Sub OnLoaded()

    End Sub
    Partial Private Sub OnValidate(action As System.Data.Linq.ChangeAction)

    End Sub
    Partial Private Sub OnCreated()

    End Sub

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function


#End Region
End Class
