' Builds inventory helpers on the data context. One reports what still references an inventory
' unit, and the other lists purchase orders visible to the current user's clinic. The unit report
' runs five LINQ to SQL queries against the shared Context one after another. For each query that
' returns rows, it appends a localized heading and one line per row to a single string. The
' purchase order class keeps the context given to its constructor, and m_PurchaseOrder builds one
' around a supplied context.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Linq.Dynamic
Imports Torritix.Common.Resources
Imports Torritix.Data.TorriTixDataContext
Imports Torritix.Security

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

#Region "Utilities"

#Region "Items"

    Partial Public NotInheritable Class Unit

        ''' <summary>
        ''' Returns an empty string when pUnitID is zero or negative, because every query and the
        ''' None fallback are skipped. For a positive ID, the result is never empty.
        ''' </summary>
        Public Function GetUnitActiveDependencies(ByVal pUnitID As Integer) As String

            Dim ActiveDependenciesDescription As String = String.Empty

            If pUnitID > 0 Then

                ' Non-zero includes negative stock, so a location at -2 is still listed, as its
                ' location path, ": " and the quantity.
                Dim mActiveStockLevels = (From s In Context.tbl_InventoryStockLevels
                                          Where s.col_InventoryUnitID = pUnitID AndAlso s.col_CurrentStock <> 0).ToList

                If mActiveStockLevels.Any Then

                    ' Each section already ends with a newline, so this check adds a blank line
                    ' only between sections. The first section that has rows starts without a
                    ' leading blank line, and the same pattern repeats before every later heading.
                    If Not String.IsNullOrEmpty(ActiveDependenciesDescription) Then
                        ActiveDependenciesDescription &= ControlChars.NewLine
                    End If

                    ActiveDependenciesDescription &= String.Concat(StringsRes.InventoryCurrentStockLevels, ControlChars.NewLine)
                    For Each itm In mActiveStockLevels
                        ActiveDependenciesDescription &= String.Concat(itm.tbl_InventoryLocation.col_LocationPath, ": ",
                                                                       itm.col_CurrentStock, ControlChars.NewLine)
                    Next

                End If


                ' Status values below 8 count as open here. An order is listed once, by its
                ' displayed number, however many of its detail lines use the unit.
                Dim mOpenOrders =
                        (From o In Context.tbl_InventoryPurchaseOrders
                         Where o.col_Status < 8 _
                             AndAlso o.tbl_InventoryPurchaseOrderDetails.Any(
                                 Function(d) d.col_InventoryUnitID = pUnitID)).ToList

                If mOpenOrders.Any Then

                    If Not String.IsNullOrEmpty(ActiveDependenciesDescription) Then
                        ActiveDependenciesDescription &= ControlChars.NewLine
                    End If
                    ActiveDependenciesDescription &= String.Concat(StringsRes.InventoryOpenOrders, ControlChars.NewLine)
                    For Each itm In mOpenOrders
                        ActiveDependenciesDescription &= String.Concat(itm.col_OrderNoDisplayed, ControlChars.NewLine)
                    Next

                End If

                ' Only active units whose assembled-item value is exactly 3 and whose parts
                ' include this unit are reported, under the disassembly-parent heading. Units
                ' without an assembled-item value are excluded.
                Dim mIsParentOf = (From u In Context.tbl_InventoryUnits
                                   Where u.col_Active AndAlso u.col_AssembledItem.HasValue _
                                       AndAlso u.col_AssembledItem.Value = 3 _
                                       AndAlso u.tbl_InventoryAssemblyParts.Any(Function(a) a.col_AssemblyPartID = pUnitID)).ToList
                If mIsParentOf.Any Then

                    If Not String.IsNullOrEmpty(ActiveDependenciesDescription) Then
                        ActiveDependenciesDescription &= ControlChars.NewLine
                    End If
                    ActiveDependenciesDescription &= String.Concat(StringsRes.InventoryParentOfDisassemblies, ControlChars.NewLine)
                    For Each itm In mIsParentOf
                        ActiveDependenciesDescription &= String.Concat(itm.col_BarCode, " - ", itm.col_Name, ControlChars.NewLine)
                    Next

                End If

                ' Assembled-item values 1 and 2 both count as assemblies that use this unit as a
                ' part. A unit with value 3 appears in the section above instead, never in both.
                Dim mIsChildOf = (From u In Context.tbl_InventoryUnits
                                  Where u.col_Active AndAlso u.col_AssembledItem.HasValue _
                                      AndAlso (u.col_AssembledItem.Value = 1 OrElse u.col_AssembledItem.Value = 2) _
                                      AndAlso u.tbl_InventoryAssemblyParts.Any(Function(a) a.col_AssemblyPartID = pUnitID)).ToList
                If mIsChildOf.Any Then

                    If Not String.IsNullOrEmpty(ActiveDependenciesDescription) Then
                        ActiveDependenciesDescription &= ControlChars.NewLine
                    End If
                    ActiveDependenciesDescription &= String.Concat(StringsRes.InventoryUnitIsPartInAssemblies, ControlChars.NewLine)
                    For Each itm In mIsChildOf
                        ActiveDependenciesDescription &= String.Concat(itm.col_BarCode, " - ", itm.col_Name, ControlChars.NewLine)
                    Next

                End If

                ' A stock count is still open while it has no completion date. Each listing shows
                ' its start date and the location path.
                Dim mOpenStockCounts = (From c In Context.tbl_InventoryStockCounts
                                        Where Not c.col_DateCompleted.HasValue _
                                            AndAlso c.tbl_InventoryStockCountItems.Any(
                                                Function(i) i.col_InventoryUnitID = pUnitID)).ToList
                If mOpenStockCounts.Any Then

                    If Not String.IsNullOrEmpty(ActiveDependenciesDescription) Then
                        ActiveDependenciesDescription &= ControlChars.NewLine
                    End If
                    ActiveDependenciesDescription &= String.Concat(StringsRes.InventoryOpenStockCounts, ControlChars.NewLine)
                    For Each itm In mOpenStockCounts
                        ActiveDependenciesDescription &= String.Concat(itm.DateStartedDisplay, " - ", itm.tbl_InventoryLocation.col_LocationPath, ControlChars.NewLine)
                    Next

                End If

                ' Reached only for a positive ID, so a valid unit with no dependencies yields the
                ' localized None text rather than an empty string.
                If String.IsNullOrEmpty(ActiveDependenciesDescription) Then
                    ActiveDependenciesDescription = GlossaryRes.None
                End If

            End If

            Return ActiveDependenciesDescription

        End Function

    End Class

#End Region

#Region "Management"

    ''' <summary>
    ''' Hidden from editor IntelliSense. It exposes a PurchaseOrder declared WithEvents, built
    ''' around the context passed in.
    ''' </summary>
    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Public NotInheritable Class m_PurchaseOrder
        Public WithEvents PurchaseOrder As PurchaseOrder
        Public Sub New(ByVal DbContext As TorriTixDataContext)
            Me.PurchaseOrder = New PurchaseOrder(DbContext)
        End Sub
    End Class


    Partial Public NotInheritable Class PurchaseOrder

        Private ReadOnly Context As TorriTixDataContext

        Public Sub New(ByVal DbContext As TorriTixDataContext)
            Context = DbContext
        End Sub

        ''' <summary>
        ''' The query is returned unexecuted, so it runs, and reads User.ClinicID, only when the
        ''' caller enumerates it. An order is included when its location has any permission row for
        ''' the current user's clinic.
        ''' </summary>
        Public Function GetOrdersForClinicLocationsByLogin() As IEnumerable(Of tbl_InventoryPurchaseOrder)
            Return (From o In Context.tbl_InventoryPurchaseOrders
                    Where o.tbl_InventoryLocation.tbl_InventoryClinicPermissions.Any(
                        Function(p) p.col_ClinicID = User.ClinicID))
        End Function

    End Class

#End Region

#End Region

End Class
