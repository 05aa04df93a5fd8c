''' <summary>
''' Service provider for medicine and medicine prices
''' </summary>
Public Class MedicineService
    ''' <summary>
    ''' Singleton
    ''' </summary>
    Private Shared m_Instance As MedicineService
    ''' <summary>
    ''' Created on the first read and reused afterwards, so the three repositories held below live
    ''' as long as this one instance.
    ''' </summary>
    Public Shared ReadOnly Property Instance As MedicineService
        Get
            If (m_Instance Is Nothing) Then
                m_Instance = New MedicineService()
            End If
            Return m_Instance
        End Get
    End Property

    Private mMedicineRepository As MedicineRepository
    ''' <summary>
    ''' Each repository property builds its object only on first access, so a method that touches
    ''' one repository never creates the other two.
    ''' </summary>
    Protected ReadOnly Property MedicineRepository As MedicineRepository
        Get
            If mMedicineRepository Is Nothing Then
                mMedicineRepository = New MedicineRepository
            End If
            Return mMedicineRepository
        End Get
    End Property

    Private mMedicinePackageRepository As MedicinePackageRepository
    Protected ReadOnly Property MedicinePackageRepository As MedicinePackageRepository
        Get
            If mMedicinePackageRepository Is Nothing Then
                mMedicinePackageRepository = New MedicinePackageRepository
            End If
            Return mMedicinePackageRepository
        End Get
    End Property

    Private mMedicinePricingRepository As MedicinePricingRepository
    Protected ReadOnly Property MedicinePricingRepository As MedicinePricingRepository
        Get
            If mMedicinePricingRepository Is Nothing Then
                mMedicinePricingRepository = New MedicinePricingRepository
            End If
            Return mMedicinePricingRepository
        End Get
    End Property

    ''' <summary>
    ''' Forwards the package and quantity to the medicine repository, which computes the bill
    ''' quantity; this method adds no rounding or check of its own.
    ''' </summary>
    Public Function GetPriceItemQuantityForBillsub(pMedicinePackage As tbl_MedicinePackage, pQuantity As Decimal) As Decimal
         Return MedicineRepository.GetPriceItemQuantityForBillsub(pMedicinePackage, pQuantity)
    End Function

    ''' <summary>
    ''' Adds prescription fee for all medicines in Prescription
    ''' </summary>
    ''' <param name="pJournalId">Journal</param>
    ''' <param name="pPrescriptionId">Prescription to apply prescriptionfee to</param>
    Public Sub ApplyPrescriptionFee(pJournalId As Integer, pPrescriptionId As Integer)
        ' The whole fee calculation for the prescription is done by the medicine repository.
        MedicineRepository.ApplyPrescriptionFee(pJournalId, pPrescriptionId)
    End Sub
    ''' <summary>
    ''' Package lookups go through the package repository rather than the medicine repository, so
    ''' they create only that repository.
    ''' </summary>
    Public Function GetMedicinePackageById(ByVal pId As Integer) As tbl_MedicinePackage
        Return MedicinePackageRepository.GetById(pId)
    End Function
    ''' <summary>
    ''' Adds a medicine charge
    ''' </summary>
    ''' <param name="pJournalMedicineId">The journalmedicine to add a charge for</param>
    Public Sub AddMedicineCharges(pJournalMedicineId As Integer, pAppliedDiscount As Decimal?, pMacroName As String, pBillID As Integer)
        ' A Nothing discount is passed on as Nothing; the macro name and bill id are forwarded
        ' unchanged.
        MedicinePricingRepository.AddMedicineCharges(pJournalMedicineId, pAppliedDiscount, pMacroName, pBillID)
    End Sub

    ''' <summary>
    ''' Removes medicine charges for the given <paramref name="pJournalMedicineId">medicine</paramref>
    ''' </summary>
    ''' <param name="pJournalMedicineId">The journalmedicine to delete charges for</param>
    Public Sub RemoveMedicineCharges(pJournalMedicineId As Integer)
        ' Always passes False as the second argument, so callers of this method cannot select the
        ' repository's other mode.
        MedicinePricingRepository.RemoveMedicineCharges(pJournalMedicineId, False)
    End Sub

    ''' <summary>
    ''' Takes the same arguments as AddMedicineCharges but routes them to the pricing repository's
    ''' update operation instead.
    ''' </summary>
    Public Sub UpdateMedicineCharges(pJournalMedicineId As Integer, pAppliedDiscount As Decimal?, pMacroName As String, pBillId As Integer)
        MedicinePricingRepository.UpdateMedicineCharges(pJournalMedicineId, pAppliedDiscount, pMacroName, pBillId)
    End Sub
End Class
