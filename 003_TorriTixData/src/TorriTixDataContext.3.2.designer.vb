Option Strict Off
Option Explicit On

Imports System
Imports System.Linq
Imports System.Linq.Expressions
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Transactions
Imports TorriTix.Data.Linq
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports Torritix.AppConfig

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class m_RichText

        Public Sub DiscardInsertsAndDeletes(ByVal data As DataContext)
            Dim cs As ChangeSet = data.GetChangeSet
            For Each insert As Object In cs.Inserts
                data.GetTable(insert.GetType).DeleteOnSubmit(insert)
            Next
            For Each delete As Object In cs.Deletes
                data.GetTable(delete.GetType).InsertOnSubmit(delete)
            Next
        End Sub

        Public Sub DiscardUpdates(ByVal data As DataContext)
            Dim cs As ChangeSet = data.GetChangeSet
            Dim tables As New List(Of ITable)
            Dim t As ITable
            For Each update As Object In cs.Updates
                t = data.GetTable(update.GetType)
                If tables.Contains(t) Then
                    ' continue
                Else
                    tables.Add(t)
                    data.Refresh(RefreshMode.OverwriteCurrentValues, t)
                End If
            Next
        End Sub
    End Class 'm_RichText


    Public NotInheritable Class WebServiceTransferController
        Public WithEvents WsTransfer As WsTransfer

        Public Sub New(ByVal pDbContext As TorriTixDataContext)
            WsTransfer = New WsTransfer(pDbContext)
        End Sub
    End Class

    Public NotInheritable Class AnimalBreed
        Private ReadOnly m_DbContext As TorriTixDataContext

        Public Sub New(ByVal pDbContext As TorriTixDataContext)
            m_DbContext = pDbContext
        End Sub

    End Class

    Public NotInheritable Class AnimalSpecies
        Private ReadOnly m_DbContext As TorriTixDataContext

        Public Sub New(ByVal pDbContext As TorriTixDataContext)
            m_DbContext = pDbContext
        End Sub

    End Class

    Public NotInheritable Class AnimalStatus
        Private ReadOnly m_DbContext As TorriTixDataContext

        Public Sub New(ByVal pDbContext As TorriTixDataContext)
            m_DbContext = pDbContext
        End Sub

        Public Function GetStatusOptions() As List(Of tbl_AnimalStatus)
            Dim data = From s In m_DbContext.tbl_AnimalStatusTranslations
                           Where (s.col_LanguageCode = Settings.Application.LanguageCode)
                           Select s.tbl_AnimalStatus
            Return data.ToList
        End Function

    End Class

    Public NotInheritable Class ChangeLogHelp
        Private Context As TorriTixDataContext

        Public Sub New(ByVal DbContext As TorriTixDataContext)
            Context = DbContext
        End Sub


        Public Sub InsertChangeLogHelp(ByVal pID As Integer, ByVal pTableName As String, ByVal pUserID As Integer, ByVal pTime As Date)
            Dim objHelp As New tbl_ChangeLogHelp With {.col_Date = pTime, .col_RowID = pID, .col_TableName = pTableName, .col_UserID = pUserID}
            Context.tbl_ChangeLogHelps.InsertOnSubmit(objHelp)

        End Sub
    End Class


    ''' <summary>
    ''' Inventory services
    ''' </summary>
    Public NotInheritable Class Inventory
        Private ReadOnly Context As TorriTixDataContext

        Public Sub New(ByVal DbContext As TorriTixDataContext)
            Context = DbContext
        End Sub

        Public Sub SellInventory(ByVal pBill As tbl_Bill)
            'הוצאת מכר חנות\מלאי
            Dim objMovement As New tbl_InventoryMovement With {.col_Date = pBill.col_CreatedDate, .col_Memo = pBill.tbl_Customer.col_Customer, _
                                                              .tbl_InventoryMovementType = (From t In Context.tbl_InventoryMovementTypes
                                                                                            Where (t.col_ID = 2)).FirstOrDefault, .tbl_Bill = pBill}
            For Each SaleItem As tbl_BillSub In pBill.tbl_BillSubs
            Next

        End Sub


        Public Sub SellStock(ByVal pBill As tbl_Bill)
            Dim objMovType As tbl_InventoryMovementType = _
                                                         (From f In Context.tbl_InventoryMovementTypes
                                                        Where (f.col_ID = 4)).FirstOrDefault

            AddInventoryMovements(pBill, objMovType)
            Context.SubmitChanges()
        End Sub

        Public Sub ReturnStock(ByVal pBill As tbl_Bill)
            Dim objMovType As tbl_InventoryMovementType = _
                                                         (From f In Context.tbl_InventoryMovementTypes
                                                        Where (f.col_ID = 5)).FirstOrDefault

            AddInventoryMovements(pBill, objMovType)
            Context.SubmitChanges()
        End Sub

        Private Sub AddInventoryMovements(ByVal pBill As tbl_Bill, ByVal pMovementType As tbl_InventoryMovementType)
            Dim objInventoryMovement As New tbl_InventoryMovement With {.col_Date = pBill.col_CreatedDate, _
                                                                        .col_Memo = pBill.col_CustomerNote, _
                                                                        .tbl_InventoryMovementType = pMovementType, _
                                                                        .tbl_Bill = pBill, _
                                                                        .col_UserID = Security.User.UserId}
            Context.tbl_InventoryMovements.InsertOnSubmit(objInventoryMovement)

            For Each SaleItem As tbl_BillSub In pBill.tbl_BillSubs
                If SaleItem.col_SaleItemID Is Nothing Then
                End If
            Next
        End Sub


        ' Add Items to InventoryMovementDetails
        Private Sub AddInventoryMovementDetails(ByVal pMovementID As Integer, ByVal pInventoryItem As tbl_InventoryItem, ByVal pBillItem As tbl_BillSub)
            Dim objMovementDetails As New tbl_inventoryMovementDetail With {.col_MovementID = pMovementID, .col_ItemID = pInventoryItem.col_ID, _
                                                                            .tbl_InventoryWarehouse = If(pBillItem.col_Number > 0, _
                                                                                                       (From w In Context.tbl_InventoryWarehouses
                                                                                                    Where (w.col_IsDefaultSaleStore = True)).FirstOrDefault, _
                                                                                                       (From w In Context.tbl_InventoryWarehouses
                                                                                                        Where (w.col_IsDefaultReturnStore = True)).FirstOrDefault), _
                                                                            .col_MovementQuantity = pBillItem.col_Number, _
                                                                            .tbl_BillSub = pBillItem}

            Context.tbl_InventoryMovementDetails.InsertOnSubmit(objMovementDetails)
        End Sub

    End Class 'Inventory

#If False Then
    Partial Public NotInheritable Class MedicalRecord

        Public Sub New(ByVal DbContext As TorriTixDataContext)
            Context = DbContext
        End Sub

        Public Function GetMedicalRecordById(ByVal pMedicalRecordId As Integer) As tbl_Journal
            Return (From j In Context.tbl_Journals
                    Where (j.col_ID = pMedicalRecordId)).FirstOrDefault
        End Function


        ''' <summary>
        ''' Returns all medical records given the filter criteria, or all medical records if no criteria specified.
        ''' - departmentId when int.MinValue the result will not be filtered based on department value.
        ''' </summary>
        Public Function GetMedicalRecordsByFilterCriteria(Optional ByVal pDepartmentId As Integer = Integer.MinValue, _
                                                       Optional ByVal pStatusId As Integer = Integer.MinValue, _
                                                       Optional ByVal pCustomerId As Integer = Integer.MinValue, _
                                                       Optional ByVal pAnimalId As Integer = Integer.MinValue) As IQueryable(Of tbl_Journal)

            Dim statusIds As List(Of Integer) = (From s In Context.tbl_JournalStatusTranslations
                                            Where (s.col_LanguageCode = Settings.Application.LanguageCode)
                                            Select s.col_refID).ToList

            Dim data = From j In Context.tbl_Journals
                           Where (statusIds.Contains(j.col_StatusID))
                           Order By j.col_Date
                           Select j


            If pDepartmentId <> Integer.MinValue Then
                data = From w In data
                       Where w.col_DepartmentID = pDepartmentId
            End If

            If pStatusId <> Integer.MinValue Then
                data = From w In data
                       Where w.col_StatusID = pStatusId
            End If

            If pAnimalId <> Integer.MinValue Then
                data = From w In data
                        Where w.col_AnimalID = pAnimalId
            ElseIf pCustomerId <> Integer.MinValue Then
                data = From w In data
                       Where w.tbl_Animal.col_CustomerID = pCustomerId
            End If
            Return data
        End Function


        ''' <summary>
        ''' Returns the tbl_Journal whose ID is specified.
        ''' </summary>
        Public Function GetMedicalRecordsById(ByVal pJournalId As Integer) As tbl_Journal

            Dim data = (From j In Context.tbl_Journals
                           Where (j.col_ID = pJournalId)
                           Select j).SingleOrDefault

            Return data
        End Function

        ''' <summary>
        ''' Returns all medical records of a specified animal.
        ''' </summary>
        Public Function GetMedicalRecordsByAnimalId(ByVal pAnimalId As Integer) As IQueryable(Of tbl_Journal)

            Dim data = (From j In Context.tbl_Journals
                           Where (j.col_AnimalID = pAnimalId) Order By j.col_Date
                           Select j)

            Return data
        End Function


    End Class 'MedicalRecord
#End If

End Class 'TorriTixDataContext
