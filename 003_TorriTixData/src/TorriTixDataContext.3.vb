' Query helpers on a partial LINQ to SQL data context, covering hospitalisation stables and boxes,
' medicines, responsible users, price journal entries and open hospitalisations. Most methods
' start from one of the context's tables, add filters one at a time, and return a deferred query
' that runs when the caller enumerates it. Box and hospitalisation lookups can be narrowed to the
' current user's clinic, which is found through the department repository from the user's
' department. IsBoxAvailable builds on GetHospitaliseBySearch, and GetTblHospitaliseByStableID
' hands off to GetTblHospitaliseByClinicID when the stable ID is zero.
Imports Torritix.Data.TorriTixDataContext
Imports System.Data.SqlClient
Imports Torritix.AppConfig
Imports Torritix.Security


Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Public Function GetStableByName(pStableName As String) As Integer
        ' Returns how many stables match the name pattern using VB Like, not a stable ID, so 0
        ' means no match. The OrderBy and Select do not change the count.
        Return tbl_HospitaliseStables.Where(Function(m) m.col_StableName Like pStableName).OrderBy(Function(m) m.col_StableName).Select(Function(m) m).Count()
    End Function

    Public Function GetBox(Optional pStableID As Integer = 0) As IEnumerable(Of tbl_HospitaliseBox)
        ' The variable is typed IEnumerable, so the later Where calls bind to LINQ to Objects and
        ' filter in memory once the result is enumerated.
        Dim lResult As IEnumerable(Of tbl_HospitaliseBox) = From box In tbl_HospitaliseBoxes

        ' A stable ID of 0 skips the stable filter and keeps boxes from every stable.
        If pStableID <> 0 Then
            lResult = lResult.Where(Function(d) d.col_HospitaliseStableID = pStableID)
        End If
        ' The clinic filter is applied in every case, so boxes from other clinics are never
        ' returned.
        Dim clinicID As Integer = Me.DepartmentRepository.Instance.GetClinicIDByDepartmentID(User.DepartmentId)
        lResult = lResult.Where(Function(d) d.tbl_HospitaliseStable.col_ClinicID = clinicID)
        GetBox = lResult
    End Function

    Public Function GetBoxByID(pBoxID As Integer) As tbl_HospitaliseBox
        ' SingleOrDefault returns Nothing when no box has the ID and throws if more than one does.
        Dim lResult = tbl_HospitaliseBoxes.SingleOrDefault(Function(t) t.col_ID = pBoxID)
        Return lResult
    End Function

    Public Function GetBoxByStableIDAndName(pStableID As Integer, pBoxName As String) As Integer
        ' Returns a count of the stable's boxes whose name matches the pattern, so 0 means the
        ' stable has no such box.
        Return tbl_HospitaliseBoxes.Where(Function(d) d.col_HospitaliseStableID = pStableID And d.col_BoxName Like pBoxName).OrderBy(Function(m) m.col_SortOrder).Select(Function(m) m).Count()
    End Function


    ''' <summary>
    ''' Returns True when the search results from GetHospitaliseBySearch(0, 0, 0, True) contain at
    ''' least one row for this box, and False when none do.
    ''' </summary>
    Public Function IsBoxAvailable(pBoxID As Integer) As Boolean
        Dim lResult As IEnumerable(Of tbl_HospitaliseSearch) = GetHospitaliseBySearch(0, 0, 0, True)
        lResult = lResult.Where(Function(h) h.col_HospitaliseBoxID = pBoxID)
        If lResult.count > 0 Then Return True
        Return False
    End Function

    Public Function GetMedicines() As IEnumerable(Of tbl_Medicine)
        Dim lResult As IEnumerable(Of tbl_Medicine)
        lResult = tbl_Medicines.OrderBy(Function(m) m.col_Medicine).Select(Function(m) m)
        Return lResult
    End Function

    Public Function GetResponsibleUsers() As IEnumerable(Of tbl_User)
        Dim lResult = tbl_Users.Where(Function(m) m.col_IsResponsiblePersonal = 1).OrderBy(Function(m) m.col_UserName).Select(Function(m) m)
        Return lResult

    End Function

    Public Function GetResponsibleActiveUsers() As IEnumerable(Of tbl_User)
        ' A user counts as active when they have no end date or the end date is later than now.
        Dim lResult = tbl_Users.Where(Function(m) m.col_IsResponsiblePersonal = 1 AndAlso (m.col_EndDate Is Nothing OrElse m.col_EndDate > Date.Now)).OrderBy(Function(m) m.col_UserName).Select(Function(m) m)
        Return lResult
    End Function

    Public Function GetPriceJournalList(pAnimalSpeciesID As Integer,
                                        Optional pOrderby As PriceJournalOrderBy = PriceJournalOrderBy.PriceText) As IEnumerable(Of tbl_PriceJournal)
        ' Keeps entries for the given species, plus generic entries that have no species and no
        ' medicine packages. For example, with species 5, an entry with species 7 is dropped.
        Dim lResult = From p In tbl_PriceJournals
                      Where (p.col_AnimalSpeciesID = pAnimalSpeciesID _
                             Or (p.col_AnimalSpeciesID Is Nothing AndAlso Not p.tbl_MedicinePackages.Any))
                      Select p

        If pOrderby = PriceJournalOrderBy.PriceCode Then
            ' AsEnumerable comes before OrderBy here, so sorting happens in memory. In
            ' GetPriceJournalByTypeEnumList the order is reversed, so sorting happens in the
            ' database.
            Return lResult.AsEnumerable.OrderBy(Function(t) t.col_PriceCode)
        Else
            Return lResult.AsEnumerable.OrderBy(Function(t) t.col_PriceText)
        End If
    End Function

    Public Function GetPriceJournalByTypeEnumList(pAnimalSpeciesID As Integer,
                                                  pPriceJournalTypeEnumID As Integer,
                                                  Optional pOrderby As PriceJournalOrderBy = PriceJournalOrderBy.PriceText) As IEnumerable(Of tbl_PriceJournal)
        ' The type condition and the species condition must both hold. For example, with type 3
        ' and species 5, an entry with no type, no species and no packages is kept, while an entry
        ' with type 3 and species 7 is dropped.
        Dim lResult = From p In tbl_PriceJournals
                      Where (p.col_PriceJournalTypeEnumID = pPriceJournalTypeEnumID _
                             Or Not p.col_PriceJournalTypeEnumID.HasValue) _
                             And (p.col_AnimalSpeciesID = pAnimalSpeciesID _
                             Or (p.col_AnimalSpeciesID Is Nothing AndAlso p.tbl_MedicinePackages.Count = 0))
                      Select p

        If pOrderby = PriceJournalOrderBy.PriceCode Then
            Return lResult.OrderBy(Function(t) t.col_PriceCode).AsEnumerable
        Else
            Return lResult.OrderBy(Function(t) t.col_PriceText).AsEnumerable
        End If
    End Function

    Public Function GetMedAdminTextByTranslationID(pMedAdminTranslationID As Integer) As String
        Return String.Empty
    End Function

    Public Function GetMedadminPriceJournalByTranslationtext(pTranslationtext As String) As tbl_PriceJournal
        Return Nothing
    End Function

    Public Function GetMedadminPricejournal(pMedAdminTranslationID As Integer) As tbl_PriceJournal
        Return Nothing
    End Function

    Public Function GetTblHospitaliseByBoxID(pBoxID As Integer) As IEnumerable(Of tbl_Hospitalise)
        ' Only open hospitalisations, meaning those without an end date, are included.
        Dim hospitaliseList As IEnumerable(Of tbl_Hospitalise) = From h In tbl_Hospitalises Where Not h.col_EndDate.HasValue

        ' A box ID of zero or less leaves open hospitalisations from every box and clinic in the
        ' result.
        If (pBoxID > 0) Then
            hospitaliseList = hospitaliseList.Where(Function(h) h.col_HospitaliseBoxID = pBoxID)
        End If

        Return hospitaliseList.AsEnumerable
    End Function

    Public Function GetTblHospitaliseByStableID(pStableID As Integer) As IEnumerable(Of tbl_Hospitalise)
        Dim hospitaliseList As IEnumerable(Of tbl_Hospitalise) = From h In tbl_Hospitalises Where Not h.col_EndDate.HasValue

        ' A positive ID filters by the box's stable. Zero replaces the query with the
        ' clinic-scoped one. A negative ID returns all open hospitalisations unfiltered.
        If (pStableID > 0) Then
            hospitaliseList = hospitaliseList.Where(Function(h) h.tbl_HospitaliseBox.col_HospitaliseStableID = pStableID)
        ElseIf (pStableID = 0) Then
            hospitaliseList = GetTblHospitaliseByClinicID()
        End If

        Return hospitaliseList.AsEnumerable
    End Function

    Public Function GetTblHospitaliseByClinicID() As IEnumerable(Of tbl_Hospitalise)
        Dim clinicid As Integer = 0
        clinicid = Me.DepartmentRepository.Instance.GetClinicIDByDepartmentID(User.DepartmentId)

        ' The clinic is reached by navigating from the hospitalisation to its box and then to the
        ' box's stable.
        Dim hospitaliseList As IEnumerable(Of tbl_Hospitalise) = From h In tbl_Hospitalises
                                                                 Where h.tbl_HospitaliseBox.tbl_HospitaliseStable.col_ClinicID = clinicid _
                                                                 And Not h.col_EndDate.HasValue

        Return hospitaliseList.AsEnumerable
    End Function

    Public Function GetJournalAttachmentTypeIdForHospitalise(pObservation As Boolean) As Integer
        ' Maps the observation flag to one of two fixed attachment type IDs.
        If pObservation Then
            Return 144
        Else
            Return 145
        End If
    End Function

End Class
