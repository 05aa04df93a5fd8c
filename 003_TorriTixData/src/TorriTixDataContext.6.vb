' Reads medicine and package rows from the LINQ to SQL tables of this data context, returning
' either composable queries or materialized lists. The list methods filter the results of
' GetMedicineAndPackages, GetMedicinesForPrescription and GetConsumablesForPrescription, mostly by
' whether a brand identity is present and by the licensed or medicine flags. No state is kept
' between calls, so each call hits the database when its result is enumerated or converted to a
' list.
Imports Torritix.Binaries

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Public Function GetMedicinesWithBrandIdentity() As IEnumerable(Of tbl_Medicine)
        ' Keeps only rows whose brand identity is not Nothing, removes duplicates, then sorts by
        ' medicine name.
        Return (From m In tbl_Medicines
             Where m.col_MedicineBrandIdentity <> Nothing).Distinct.OrderBy(Function(w) w.col_Medicine)
    End Function


    Public Function GetOldMedicines() As IEnumerable(Of tbl_MedicineOldData)
        Return (From t In tbl_MedicineOldDatas).Distinct.OrderBy(Function(t) t.col_Medicine)
    End Function
    ''' <summary>
    ''' Returns a sequence rather than one row, so an unknown ID gives an empty result and the query
    ''' runs only when enumerated.
    ''' </summary>
    Public Function GetMedicine(pMedicineID As Integer) As IEnumerable(Of tbl_Medicine)
        Return From w In tbl_Medicines
                   Where w.col_ID = pMedicineID
    End Function
    Public Function GetMedicineByIdentity(pMedicineBrandIdentity As String) As tbl_Medicine
        ' FirstOrDefault yields Nothing when no medicine has this identity.
        Return (From w In tbl_Medicines
                   Where w.col_MedicineBrandIdentity = pMedicineBrandIdentity).FirstOrDefault()
    End Function

  


    Public Function GetConsumablesForPrescription() As IQueryable(Of MedicineItem)

        ' Keeps packages whose availability flag is unset or False, left-joined to their medicine
        ' so a package without a matching medicine still appears; a null unit ID becomes 0.
        Dim medicineAndPackages As IQueryable(Of MedicineItem) = (From mp In tbl_MedicinePackages
                              Where (Not mp.col_IsAvailable.HasValue) OrElse mp.col_IsAvailable = False
                            Group Join meds In tbl_Medicines
                            On mp.col_MedicineID Equals meds.col_ID Into Joined = Group
                            From meds In Joined.DefaultIfEmpty()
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
                                .MedicineWithdrawalPeriod = meds.tbl_MedicineWithdrawalPeriods.ToList(),
                                .MedicineUnitId = mp.col_MedicineUnitID.GetValueOrDefault(0),
                                .UsedOnlyInPrescription = meds.col_UsedOnlyInPrescription,
                                .IsLicensed = meds.col_IsLicensed,
                                .MedicineAdminId = mp.col_MedicineAdminID})

                           


        Return medicineAndPackages

    End Function

    Public Function GetMedicineItems(Optional pWithExtempore As Boolean = False) As List(Of MedicineItem)
        ' True returns every item, while False drops items without a brand identity.
        If pWithExtempore Then
            Return GetMedicineAndPackages().ToList
        Else
            Dim medicines = GetMedicineAndPackages().Where(Function(f) f.MedicineBrandIdentity <> Nothing).ToList
            Return medicines
        End If
    End Function

    Public Function GetMedicineItemsForPrescription(Optional pWithExtempore As Boolean = False) As List(Of MedicineItem)
        ' Both branches sort by MedicineName, and only the False branch drops items lacking a
        ' brand identity.
        If pWithExtempore Then
            Return GetMedicinesForPrescription.OrderBy(Function(m) m.MedicineName).ToList
        Else
            Dim medicines = GetMedicinesForPrescription.Where(Function(f) f.MedicineBrandIdentity <> Nothing).OrderBy(Function(m) m.MedicineName).ToList
            Return medicines
        End If
    End Function

    Public Function GetMedicineItemsStandard() As List(Of MedicineItem)
        ' Of the items with a brand identity, keeps those whose IsLicensed is False;
        ' GetMedicineItemsLicensed keeps the True ones.
        Dim medicines = GetMedicinesForPrescription.Where(Function(f) f.MedicineBrandIdentity <> Nothing AndAlso f.IsLicensed = False).ToList

        Return medicines
    End Function


    Public Function GetMedicineItemsLicensed() As List(Of MedicineItem)
        Dim medicines = GetMedicinesForPrescription.Where(Function(f) f.MedicineBrandIdentity <> Nothing AndAlso f.IsLicensed = True).ToList

        Return medicines
    End Function

    Public Function GetConsumables() As List(Of MedicineItem)
        ' Keeps only items that are not medicines and have no brand identity.
        Dim medicines = GetConsumablesForPrescription.Where(Function(f) f.IsMedicine = False AndAlso f.MedicineBrandIdentity = Nothing).ToList

        Return medicines
    End Function

End Class
