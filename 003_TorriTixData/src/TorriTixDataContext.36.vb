' Data-access helpers for inventory stock levels, stock counts and units, each holding a
' TorriTixDataContext and building LINQ to SQL queries over its tables. Queries returning
' IEnumerable or IQueryable stay deferred, so they only reach the database when enumerated. The
' insert and delete methods only queue changes, which take effect when SubmitChanges is called on
' the same context.
Imports System.Data.Linq.Mapping
Imports Torritix.Security
Imports System.Data.Linq
Imports System.Linq.Expressions
Imports System.Transactions
Imports System.Data.SqlClient
Imports Torritix.Utility
Imports System.Data.Linq.SqlClient
Partial Class TorriTixDataContext
  Inherits System.Data.Linq.DataContext
  Partial Public NotInheritable Class Stock

    Private ReadOnly Context As TorriTixDataContext

    Public Function GetStockLevelsForClinicAC(pClinicID As Integer, pAC As Integer) As IEnumerable(Of tbl_InventoryStockLevel)
      ' A stock level is kept when its unit belongs to account client pAC and its location's
      ' top-level location has a clinic permission for pClinicID.
      Return From s In Context.tbl_InventoryStockLevels Where s.tbl_InventoryUnit.col_AccountClientID = pAC _
             AndAlso s.tbl_InventoryLocation.tbl_InventoryLocationTop.tbl_InventoryClinicPermissions.Any(Function(p) p.col_ClinicID = pClinicID)
    End Function

  End Class

  Public NotInheritable Class StockCount

    Private ReadOnly Context As TorriTixDataContext

    Sub New(DbContext As TorriTixDataContext)
      Context = DbContext
    End Sub

    Function GetStockCountById(pId As Integer, Optional pRefresh As Boolean = False) As tbl_InventoryStockCount
      ' OverwriteCurrentValues reloads the matching row from the database, discarding unsaved
      ' in-memory edits to that tracked entity.
      If pRefresh Then Context.Refresh(RefreshMode.OverwriteCurrentValues, From e In Context.tbl_InventoryStockCounts Where e.col_ID = pId)

      ' Returns Nothing when no stock count has this ID.
      Return (From e In Context.tbl_InventoryStockCounts Where e.col_ID = pId).FirstOrDefault
    End Function

    Function GetStockCountsForLocation(pLocationId As Integer, Optional pRefresh As Boolean = False) As List(Of tbl_InventoryStockCount)
      If pRefresh Then Context.Refresh(RefreshMode.OverwriteCurrentValues, From e In Context.tbl_InventoryStockCounts Where e.col_InventoryLocationID = pLocationId)

      ' Descending ID puts the newest counts first.
      Return (From sc In Context.tbl_InventoryStockCounts _
              Where sc.col_InventoryLocationID = pLocationId _
              Order By sc.col_ID Descending).ToList
    End Function

    Sub DeleteStockCount(pStockCount As tbl_InventoryStockCount)

      ' The count's items are queued for deletion alongside the count itself; nothing is removed
      ' until SubmitChanges.
      Context.tbl_InventoryStockCountItems.DeleteAllOnSubmit(pStockCount.tbl_InventoryStockCountItems)
      Context.tbl_InventoryStockCounts.DeleteOnSubmit(pStockCount)

    End Sub

    Sub InsertStockCount(pStockCount As tbl_InventoryStockCount)

      Context.tbl_InventoryStockCounts.InsertOnSubmit(pStockCount)
      ' The child items are queued with the parent, so one SubmitChanges writes the whole count.
      Context.tbl_InventoryStockCountItems.InsertAllOnSubmit(pStockCount.tbl_InventoryStockCountItems)

    End Sub

    Function UncommittedStockCountForLocationExists(pLocationId As Integer) As Boolean
      ' A count with no completion date is treated as uncommitted.
      Return (From sc In Context.tbl_InventoryStockCounts _
              Where sc.col_InventoryLocationID = pLocationId _
              AndAlso sc.col_DateCompleted Is Nothing).Any
    End Function

  End Class

#Region "tbl_InventoryUnit"

  ''' <summary>
  ''' Hidden from IntelliSense; it only wraps a Unit built on the given context.
  ''' </summary>
  <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
  Public NotInheritable Class m_InventoryUnit
    Public WithEvents Unit As Unit

    Sub New(DbContext As TorriTixDataContext)
      Me.Unit = New Unit(DbContext)
    End Sub

  End Class

  Partial Public NotInheritable Class Unit

    Public Sub New(DbContext As TorriTixDataContext)
      Context = DbContext
    End Sub

    Public Function GetActiveUnitsInStorage(pStorageID As Integer) As IEnumerable(Of tbl_InventoryUnit)
      Return From u In Context.tbl_InventoryUnits _
             Where u.col_Active AndAlso u.tbl_InventoryUnitLocalPermissions.Any(Function(p) p.col_InventoryStorageInID = pStorageID OrElse p.col_InventoryStorageOutID = pStorageID)
    End Function

    Public Function GetUnitById(pId As Integer) As tbl_InventoryUnit
      ' Single throws when no unit, or more than one, has this ID.
      Return (From p In Context.tbl_InventoryUnits Where p.col_ID = pId).Single
    End Function


    Public Function GetActiveUnitById(pId As Integer) As tbl_InventoryUnit
      ' Returns Nothing for an inactive or unknown ID.
      Return (From p In Context.tbl_InventoryUnits Where p.col_ID = pId AndAlso p.col_Active = True).FirstOrDefault
    End Function

    Public Function GetUnitsByLogin() As IQueryable(Of tbl_InventoryUnit)
      ' User.AccountClientId and User.ClinicID are read into the query when it is enumerated, not
      ' when this method returns.
      Return From e In Context.tbl_InventoryUnits _
             Where e.col_AccountClientID = User.AccountClientId AndAlso e.col_Active = True _
             AndAlso e.tbl_InventoryUnitLocalPermissions.Any(Function(p) p.tbl_InventoryClinicPermission.col_ClinicID = User.ClinicID)
    End Function

  End Class

#End Region


End Class
