' Passes journal-medicine updates to the data layer behind a lazily created singleton. Both
' operations take the journal-medicine row, its journal and the caller's TorriTixDataContext. Both
' go through the JournalMedicineRepository property, so the first call creates one repository that
' later calls reuse.
Imports Torritix.Common.DevTypes
Imports Torritix.Utility

Public Class JournalMedicineService

    Private Shared mInstance As JournalMedicineService
    Private mJournalMedicineRepository As JournalMedicineRepository

    Public Shared ReadOnly Property Instance() As JournalMedicineService
        Get
            If mInstance Is Nothing Then
                mInstance = New JournalMedicineService()
            End If
            Return mInstance
        End Get
    End Property

    Protected ReadOnly Property JournalMedicineRepository() As JournalMedicineRepository
        Get
            If mJournalMedicineRepository Is Nothing Then
                mJournalMedicineRepository = New JournalMedicineRepository()
            End If
            Return mJournalMedicineRepository
        End Get
    End Property

    Public Sub SetMedicineWithdrawal(pJournalMedicine As tbl_JournalMedicine, pJournal As tbl_Journal, pMedicine As tbl_Medicine, pContext As TorriTixDataContext)
        ' The caller's TorriTixDataContext and entities are handed on unchanged. This method
        ' creates no context of its own.
        Me.JournalMedicineRepository.SetMedicineWithdrawal(pJournalMedicine, pJournal, pMedicine, pContext)
    End Sub


    Public Sub FillDefaultDHPColumns(pJournalMedicine As tbl_JournalMedicine, pJournal As tbl_Journal, pContext As TorriTixDataContext)
        ' Unlike SetMedicineWithdrawal, this takes no tbl_Medicine; the context is again the
        ' caller's own, handed on unchanged.
        Me.JournalMedicineRepository.FillDefaultDHPColumns(pJournalMedicine, pJournal, pContext)
    End Sub


End Class
