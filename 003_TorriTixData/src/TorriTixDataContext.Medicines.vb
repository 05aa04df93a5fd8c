Imports Torritix.Common.DevTypes

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    ''' <summary>
    ''' The number of treatments an interval gives per day: the count of default times set up for
    ''' that interval in tbl_HospitaliseDefaultIntervalTime. An interval without default times
    ''' gives 0.
    ''' </summary>
    Public Shared Function ConvertMedicineIntervalEnumToIntervalNumber(ByVal pMedicineInterval As MedicineInterval) As Integer
        If CInt(pMedicineInterval) = 0 Then Return 0
        Using vDbc As New TorriTixDataContext()
            Return vDbc.GetHospitaliseDefaultIntervalTime(CInt(pMedicineInterval)).Count()
        End Using
    End Function

    Public Function GetMedicineWithdrawalCompetitionForSpecieOrEmptySpecie(ByVal pSpeciesId As Integer, ByVal pMedicineId As Integer, ByVal pEmptySpeciesId As Integer) As tbl_MedicineWithdrawalPeriod
        Return GetMedicineWithdrawalForSpecieOrEmptySpecie(MedicineWithdrawalPeriodType.CompetitionDog, pSpeciesId, pMedicineId, pEmptySpeciesId)
    End Function

    Public Function GetMedicineWithdrawalProductsForSpecieOrEmptySpecie(ByVal pSpeciesId As Integer, ByVal pMedicineId As Integer, ByVal pEmptySpeciesId As Integer) As tbl_MedicineWithdrawalPeriod
        Return GetMedicineWithdrawalForSpecieOrEmptySpecie(MedicineWithdrawalPeriodType.Produce, pSpeciesId, pMedicineId, pEmptySpeciesId)
    End Function

    Public Function GetMedicineWithdrawalSlaughterForSpecieOrEmptySpecie(ByVal pSpeciesId As Integer, ByVal pMedicineId As Integer, ByVal pEmptySpeciesId As Integer) As tbl_MedicineWithdrawalPeriod
        Return GetMedicineWithdrawalForSpecieOrEmptySpecie(MedicineWithdrawalPeriodType.Meat, pSpeciesId, pMedicineId, pEmptySpeciesId)
    End Function

    ''' <summary>
    ''' Every package of every medicine, one item per package.
    ''' </summary>
    Public Function GetMedicineAndPackages() As IQueryable(Of MedicineItem)
        Return From mp In tbl_MedicinePackages
               Join meds In tbl_Medicines On mp.col_MedicineID Equals meds.col_ID
               Where meds.col_IsMedicine
               Select New MedicineItem() With
                    {.Id = meds.col_ID,
                    .MedicinePackageId = mp.col_ID,
                    .MedicineBrandIdentity = meds.col_MedicineBrandIdentity,
                    .MedicineName = mp.col_MedicinePackage,
                    .Substances = mp.col_PackageText,
                    .Manufacturer = meds.col_Manufacturer,
                    .ProductCode = mp.col_ProductNumber,
                    .PackageSize = mp.col_PackageDisplayed,
                    .IsMedicine = meds.col_IsMedicine,
                    .MedicineUnitId = mp.col_MedicineUnitID.GetValueOrDefault(0),
                    .IsLicensed = meds.col_IsLicensed,
                    .MedicineAdminId = mp.col_MedicineAdminID}
    End Function

    ''' <summary>
    ''' The medicines among the items GetConsumablesForPrescription offers.
    ''' </summary>
    Public Function GetMedicinesForPrescription() As IQueryable(Of MedicineItem)
        Return GetConsumablesForPrescription().Where(Function(m) m.IsMedicine)
    End Function

    ''' <summary>
    ''' The medicine's period of the given kind for the species. When the species has none, the
    ''' period without a species (no species id, or pEmptySpeciesId) is returned, else Nothing.
    ''' </summary>
    Private Function GetMedicineWithdrawalForSpecieOrEmptySpecie(ByVal pPeriodType As MedicineWithdrawalPeriodType, ByVal pSpeciesId As Integer, ByVal pMedicineId As Integer, ByVal pEmptySpeciesId As Integer) As tbl_MedicineWithdrawalPeriod
        Dim lPeriods = tbl_MedicineWithdrawalPeriods.Where(Function(w) w.col_MedicineID = pMedicineId AndAlso w.col_WithdrawalPeriodTypeID = CInt(pPeriodType)).ToList()
        Dim lForSpecies = lPeriods.FirstOrDefault(Function(w) w.col_AnimalSpeciesID.HasValue AndAlso w.col_AnimalSpeciesID.Value = pSpeciesId)
        If lForSpecies IsNot Nothing Then Return lForSpecies
        Return lPeriods.FirstOrDefault(Function(w) Not w.col_AnimalSpeciesID.HasValue OrElse w.col_AnimalSpeciesID.Value = pEmptySpeciesId)
    End Function

End Class
