' Reads inventory movement rows for a clinic and sets up a permission object that is bound to the
' data context. Movement runs LINQ queries over tbl_InventoryMovements through its Context member.
' Each query keeps only rows whose location's top location grants a permission to the given
' clinic, and returns them newest first by col_ID. Permission stores the context it receives, and
' m_InventoryPermission builds one Permission from the context it is given.
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports System.Linq.Expressions
Imports System.Data.Common
Imports Torritix.Security
Imports Torritix.Utility
Imports System.Runtime.CompilerServices

Partial Public Class TorriTixDataContext
	Inherits System.Data.Linq.DataContext

#Region "Movements"
	Partial Public NotInheritable Class Movement

		''' <summary>
		''' These values are stored codes. Queries cast them with CShort and compare them to
		''' col_MovementTypeEnumID, so each number must match the value held in the database.
		''' </summary>
		Private Enum Movs
			StartInventory = 0
			Purchase = 100
			DisassembleIn = 150
			Sale = 200
			Consumption = 210
			Shrinkage = 220
			DisassembleOut = 250
			TransferInLocation = 300
			TransferOutLocation = 310
			DistributionInStorage = 320
			DistributionOutStorage = 330
			AdjustmentInStorage = 400
			AdjustmentOutStorage = 410
			AssemblyIn = 500
			AssemblyOut = 510
			ReturnedAssemblyIn = 520
			ReturnedAssemblyOut = 530
			UnitReturn = 600
		End Enum

		Public Function GetBatchWithConsuptions(ByVal pBatchID As Integer, ByVal pClinicID As Integer) As List(Of tbl_InventoryMovement)
			' The batch row (no col_BatchID) and the rows whose col_BatchID points to it match. A clinic
			' without permission on the top location gets an empty list.
			Return (From e In Context.tbl_InventoryMovements
					Where ((e.col_ID = pBatchID And Not e.col_BatchID.HasValue) Or (e.col_BatchID.HasValue AndAlso e.col_BatchID.Value = pBatchID)) And e.tbl_InventoryLocation.tbl_InventoryLocationTop.tbl_InventoryClinicPermissions.Any(Function(p) p.col_ClinicID = pClinicID)
					Order By e.col_ID Descending).ToList
		End Function

		''' <summary>
		''' Returns inbound movements: start inventory, purchase, transfer-in and disassemble-in. A
		''' UnitReturn counts only when col_ReturnOfMovementID is empty, so a 600 row that points
		''' back to another movement is left out.
		''' </summary>
		Public Function MovementInForUnitClinicLocation(ByVal pUnitID As Integer, ByVal pClinicID As Integer) As List(Of tbl_InventoryMovement)
			Return (From e In Context.tbl_InventoryMovements
					Where e.col_InventoryUnitID = pUnitID And e.tbl_InventoryLocation.tbl_InventoryLocationTop.tbl_InventoryClinicPermissions.Any(Function(p) p.col_ClinicID = pClinicID) AndAlso
					   (
						   (e.col_MovementTypeEnumID = CShort(Movs.UnitReturn) And Not e.col_ReturnOfMovementID.HasValue) Or
						   e.col_MovementTypeEnumID = CShort(Movs.StartInventory) Or e.col_MovementTypeEnumID = CShort(Movs.Purchase) Or e.col_MovementTypeEnumID = CShort(Movs.TransferInLocation) Or e.col_MovementTypeEnumID = CShort(Movs.DisassembleIn)
					   )
					Order By e.col_ID Descending).ToList
		End Function

		''' <summary>
		''' Returns both directions of distribution (320/330) and transfer (300/310). A
		''' TransferInLocation row is therefore also returned by MovementInForUnitClinicLocation.
		''' </summary>
		Public Function DistributionMovementsUnitClinicLoction(ByVal pUnitId As Integer, ByVal pClinicID As Integer) As List(Of tbl_InventoryMovement)
			Return (From e In Context.tbl_InventoryMovements
					Where e.col_InventoryUnitID = pUnitId And e.tbl_InventoryLocation.tbl_InventoryLocationTop.tbl_InventoryClinicPermissions.Any(Function(p) p.col_ClinicID = pClinicID) AndAlso
					   (e.col_MovementTypeEnumID = CShort(Movs.DistributionInStorage) Or e.col_MovementTypeEnumID = CShort(Movs.DistributionOutStorage) Or
						e.col_MovementTypeEnumID = CShort(Movs.TransferOutLocation) Or e.col_MovementTypeEnumID = CShort(Movs.TransferInLocation))
					Order By e.col_ID Descending).ToList
		End Function

		''' <summary>
		''' Returns only the adjustment pair, AdjustmentInStorage (400) and AdjustmentOutStorage
		''' (410), for the unit and clinic.
		''' </summary>
		Public Function AdjustmentMovementsUnitClinicLocation(ByVal pUnitId As Integer, ByVal pClinicID As Integer) As List(Of tbl_InventoryMovement)
			Return (From e In Context.tbl_InventoryMovements
					Where e.col_InventoryUnitID = pUnitId And e.tbl_InventoryLocation.tbl_InventoryLocationTop.tbl_InventoryClinicPermissions.Any(Function(p) p.col_ClinicID = pClinicID) AndAlso
					   (e.col_MovementTypeEnumID = CShort(Movs.AdjustmentInStorage) Or e.col_MovementTypeEnumID = CShort(Movs.AdjustmentOutStorage))
					Order By e.col_ID Descending).ToList
		End Function

	End Class
#End Region

#Region "Permission Management"
	''' <summary>
	''' EditorBrowsableState.Never only hides this class from editor completion lists. It stays
	''' public and callable.
	''' </summary>
	<System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)>
	Public NotInheritable Class m_InventoryPermission

		''' <summary>
		''' Capa de acceso a datos para las operaciones de inventario
		''' </summary>
		Public WithEvents Permission As Permission

		''' <summary>
		''' The Permission receives the same context passed here. WithEvents lets this class handle
		''' any events that Permission raises.
		''' </summary>
		Public Sub New(ByVal DbContext As TorriTixDataContext)
			Permission = New Permission(DbContext)
		End Sub

	End Class

	''' <summary>
	''' Capa de negocios de los documentos para el control de operaciones de inventario
	''' </summary>
	Partial Public NotInheritable Class Permission

		''' <summary>
		''' Because this field is ReadOnly, the context is set only once, in the constructor, and
		''' cannot be replaced afterwards.
		''' </summary>
		Private ReadOnly Context As TorriTixDataContext

		Public Sub New(ByVal DbContext As TorriTixDataContext)
			Context = DbContext
		End Sub

	End Class
#End Region

End Class
