' Partial LINQ to SQL data-context methods that read medicine tables: lookup lists, packages,
' units, journal medicine entries, price journal rows and old-to-new medicine matches. Most
' methods return deferred queries, so the SQL runs only when the caller enumerates the result, and
' runs again on each enumeration; the context must still be open at that point. Only the
' available-package list, the administration names, the single-row lookups and the match check run
' their query before returning.
Imports System.Data.Linq.SqlClient
Imports System.Data.SqlClient

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

#Region " EnumTables "


    ''' <summary>
    ''' A package counts as available when col_IsAvailable is null or True; with three packages
    ''' flagged Nothing, True and False, only the first two are kept. When nothing matches, the
    ''' result is Nothing rather than an empty list, so callers must check for Nothing.
    ''' </summary>
    Public Function GetAvailablePackagesByMedicineId(ByVal pMedicineId As Integer) As Generic.List(Of tbl_MedicinePackage)
        Dim packs As IEnumerable(Of tbl_MedicinePackage) = From m In tbl_MedicinePackages Where (Not m.col_IsAvailable.HasValue OrElse m.col_IsAvailable.Value) AndAlso m.tbl_Medicine IsNot Nothing AndAlso m.tbl_Medicine.col_ID = pMedicineId
        ' Any() runs one query and ToList() then runs the same filter again, so a match costs two
        ' round trips.
        If (packs.Any()) Then
            Return packs.ToList()
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Each lookup method in this region returns the whole table, unfiltered and in no set order.
    ''' </summary>
    Public Function GetMedicineATCCodes() As IEnumerable(Of tbl_MedicineATC)
        Dim result = From m In tbl_MedicineATCs Select m
        Return result
    End Function

    Public Function GetMedicinePrescriptionCategories() As IEnumerable(Of tbl_MedicinePrescriptionCategory)
        Dim result = From m In tbl_MedicinePrescriptionCategories Select m
        Return result
    End Function

    Public Function GetMedicinePrescriptionDurations() As IEnumerable(Of tbl_MedicinePrescriptionDuration)
        Dim result = From m In tbl_MedicinePrescriptionDurations Select m
        Return result
    End Function

    Public Function GetMedicineProducers() As IEnumerable(Of tbl_MedicineProducer)
        Dim result = From m In tbl_MedicineProducers Select m
        Return result
    End Function

    Public Function GetMedicineTypes() As IEnumerable(Of tbl_MedicineType)
        Dim result = From m In tbl_MedicineTypes Select m
        Return result
    End Function

    Public Function GetMedicinePackageTypes() As IEnumerable(Of tbl_MedicinePackageType)
        Dim result = From m In tbl_MedicinePackageTypes Select m
        Return result
    End Function

    Public Function GetWithdrawalPeriodTypes() As IEnumerable(Of tbl_MedicineWithdrawalPeriodType)
        Dim result = From m In tbl_MedicineWithdrawalPeriodTypes Select m
        Return result
    End Function

    Public Function GetMedicinePreparations() As IEnumerable(Of tbl_MedicinePreparation)
        Dim result = From m In tbl_MedicinePreparations Select m
        Return result
    End Function

    Public Function GetMedicineSubstances() As IEnumerable(Of tbl_MedicineSubstance)
        Dim result = From m In tbl_MedicineSubstances Select m
        Return result
    End Function

    Public Function GetMedicineSubstanceStrengths() As IEnumerable(Of tbl_MedicineSubstanceStrength)
        Dim result = From m In tbl_MedicineSubstanceStrengths Select m
        Return result
    End Function

#End Region

    'for LanbetixDB medicine cvs catalog upload
    Public Function GetMedicineProductNumbers() As IEnumerable(Of tbl_MedicinePackage)
        Dim result = From m In tbl_MedicinePackages Where m.col_ProductNumber IsNot Nothing Select m
        Return result
    End Function

    Public Function GetPriceForMedicineList() As IEnumerable(Of tbl_PriceJournal)
        ' Keeps price rows that have a medicine account and a medicine price but no fee value.
        Dim result = From p In tbl_PriceJournals Where p.col_AccountIDMedicine.HasValue And p.col_PriceMedicine.HasValue And Not p.col_PriceFee.HasValue Select p
        Return result
    End Function

    Public Function GetMedicineUnit(ByVal pUnitTypeEnumID As Integer) As IEnumerable(Of tbl_MedicineUnit)
        Dim returnResult As IEnumerable(Of tbl_MedicineUnit)
        ' An argument of zero disables the filter: GetMedicineUnit(0) yields every unit, while
        ' GetMedicineUnit(3) yields only units whose type id is 3.
        If pUnitTypeEnumID <> 0 Then
            Dim result = From u In tbl_MedicineUnits Where u.col_MedicineUnitTypeEnumID = pUnitTypeEnumID Select u
            returnResult = result
        Else
            Dim result = From u In tbl_MedicineUnits Select u
            returnResult = result
        End If
        Return returnResult
    End Function

    Public Function GetMedicineAdministration() As List(Of String)
        Dim lista As New List(Of String)

        ' Loads every administration row and keeps only its text, in the order the database
        ' returns them.
        For Each admin As tbl_MedicineAdmin In tbl_MedicineAdmins
            lista.Add(admin.col_MedicineAdmin)
        Next
        Return lista
    End Function

    Public Function GetOrdinationMedicinesByJournalID(ByVal pJournalID As Integer) As IEnumerable(Of tbl_JournalMedicine)
        ' Selects this journal's entries whose col_IsPrescription is 0.
        Dim result = From j In tbl_JournalMedicines Where j.col_JournalID = pJournalID AndAlso (j.col_IsPrescription = 0 OrElse j.col_IsPrescription = 0) Select j
        Return result
    End Function

    Public Function GetPrescriptionMedicinesByJournalID(ByVal pJournalID As Integer, Optional ByVal pPrescriptionId As Integer = 0) As IEnumerable(Of tbl_JournalMedicine)
        ' With the default 0, the method returns every prescription entry (flag 1) of the journal.
        ' With a non-zero id, it matches on col_PrescriptionID alone, whatever the flag holds.
        If pPrescriptionId = 0 Then
            Dim result = From j In tbl_JournalMedicines Where j.col_JournalID = pJournalID AndAlso j.col_IsPrescription = 1 Select j
            Return result
        Else
            Dim result = From j In tbl_JournalMedicines Where j.col_JournalID = pJournalID AndAlso j.col_PrescriptionID = pPrescriptionId Select j
            Return result
        End If
    End Function

    Public Function GetMedicineSingle(ByVal pMedicineID As Integer) As tbl_Medicine
        ' Returns Nothing when no row matches. SingleOrDefault throws if more than one row shares
        ' the id.
        Dim result = (From w In tbl_Medicines Where w.col_ID = pMedicineID).SingleOrDefault
        Return result
    End Function

#Region " Medicine Package (Identity) "

    Public Function GetMedicinePackages(ByVal pMedicineID As Integer) As IEnumerable(Of tbl_MedicinePackage)
        Dim result = From p In tbl_MedicinePackages Where p.col_MedicineID = pMedicineID
        Return result
    End Function

    Public Function GetMedicinePackageById(ByVal pPackageID As Integer) As tbl_MedicinePackage
        Dim result = From m In tbl_MedicinePackages Where m.col_ID = pPackageID
        ' Returns Nothing for an unknown id.
        Return result.FirstOrDefault()
    End Function

    Public Function GetMedicinePackageByPackageIdentity(ByVal pMedicinePackageIdentity As String) As tbl_MedicinePackage
        ' The query has no ordering, so if several packages share an identity, which one is
        ' returned is not defined; with no match the result is Nothing.
        Dim result = From m In tbl_MedicinePackages Where m.col_PackageBrandIdentity.Equals(pMedicinePackageIdentity)
        Return result.FirstOrDefault()
    End Function

    Public Function GetMedicineFESTPackages(ByVal pMedicineID As Integer) As IEnumerable(Of tbl_MedicinePackage)
        ' Applies the same product-number filter as GetMedicineProductNumbers, but narrowed to one
        ' medicine.
        Dim result = From p In tbl_MedicinePackages Where p.col_MedicineID = pMedicineID And p.col_ProductNumber IsNot Nothing
        Return result
    End Function

#End Region

    Public Function IsMedicineIDAlreadyMatched(ByVal pMedicineID As Integer) As Boolean
        ' Returns True when at least one old-data row already points to this id as its new
        ' medicine. Count is evaluated as a single counting query.
        Dim result = From m In tbl_MedicineOldDatas Where m.col_NewMedicineID = pMedicineID
        If result.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
