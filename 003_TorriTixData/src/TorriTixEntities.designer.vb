Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
Partial Public Class TorriTixDataContext
	Inherits System.Data.Linq.DataContext

Partial Public NotInheritable Class Unit
		
		Private ReadOnly Context As TorriTixDataContext
		
#Region "Custom Methods"
        Public Function HasActiveDependencies(ByVal pUnitID As Integer) As Boolean
            Dim ReferencingStockLevel As List(Of tbl_InventoryStockLevel)
            Dim ReferencingOrderDetail As List(Of tbl_InventoryPurchaseOrder)
            Dim ReferencingAssembledUnit As List(Of tbl_InventoryUnit)
            Dim ReferencingAssemblyPart As List(Of tbl_InventoryUnit)
            Dim ReferencingStockCount As List(Of tbl_InventoryStockCount)

            If pUnitID > 0 Then
                ReferencingStockLevel = (From s In Context.tbl_InventoryStockLevels
                                       Where s.col_InventoryUnitID = pUnitID AndAlso s.col_CurrentStock <> 0).ToList

                If ReferencingStockLevel.Any Then Return True

                ReferencingOrderDetail = (From o In Context.tbl_InventoryPurchaseOrders
                                        Where o.col_Status < 8 AndAlso
                                          o.tbl_InventoryPurchaseOrderDetails.Any(Function(d) d.col_InventoryUnitID = pUnitID)).ToList

                If ReferencingOrderDetail.Any Then Return True

                ReferencingAssembledUnit = (From u In Context.tbl_InventoryUnits
                                                Where u.col_Active AndAlso u.col_AssembledItem.HasValue AndAlso u.col_AssembledItem.Value = 3 AndAlso
                                        u.tbl_InventoryAssemblyParts.Any(Function(a) a.col_AssemblyPartID = pUnitID)).ToList

                If ReferencingAssembledUnit.Any Then Return True

                ReferencingAssemblyPart = (From u In Context.tbl_InventoryUnits
                                                Where u.col_Active AndAlso u.col_AssembledItem.HasValue AndAlso (u.col_AssembledItem.Value = 1 OrElse u.col_AssembledItem.Value = 2) AndAlso
                                        u.tbl_InventoryAssemblyParts.Any(Function(a) a.col_AssemblyPartID = pUnitID)).ToList

                If ReferencingAssemblyPart.Any Then Return True

                ReferencingStockCount = (From c In Context.tbl_InventoryStockCounts
                                        Where Not c.col_DateCompleted.HasValue AndAlso
                                          c.tbl_InventoryStockCountItems.Any(Function(i) i.col_InventoryUnitID = pUnitID)).ToList

                If ReferencingStockCount.Any Then Return True
            End If

            Return False
        End Function
#End Region
	End Class
End Class
