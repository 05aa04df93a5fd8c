' Fills a journal medicine entry with default administration values and withdrawal periods.
' SetMedicineWithdrawal is the entry point: it resolves the animal's species id and localized
' species name, then branches on the configured country code. For "se", the per-type context
' lookups are chosen by the species name. Every other code applies the withdrawal periods stored
' on the medicine itself, filtered by species. Both paths only assign properties on the passed
' entities and query the context; nothing is saved here.
Imports Torritix.Common
Imports Torritix.Common.Resources
Imports Torritix.Common.DevTypes
Imports Torritix.Utility

Public Class JournalMedicineRepository
    Public Sub FillDefaultDHPColumns(pJournalMedicine As tbl_JournalMedicine, pJournal As tbl_Journal, pContext As TorriTixDataContext)
        ' Both enum rows come from fixed DropDownHardCoding ids via FirstOrDefault, so a missing
        ' row leaves the matching navigation property set to Nothing.
        Dim lAdministratedBy = pContext.tbl_EnumValues.FirstOrDefault(Function(e) e.col_ID = CInt(DropDownHardCoding.Veterinar))
        Dim lAdmRw = pContext.tbl_EnumValues.FirstOrDefault(Function(e) e.col_ID = CInt(DropDownHardCoding.Terapi))
        ' An existing date is kept only if it is present and passes IsValidSqlDate; otherwise it
        ' is replaced by the current local time.
        If (Not pJournalMedicine.col_LastTreatmentDate.HasValue OrElse Not IsValidSqlDate(pJournalMedicine.col_LastTreatmentDate)) Then
            pJournalMedicine.col_LastTreatmentDate = Date.Now
        End If
        pJournalMedicine.tbl_AdministratedByEnumValue = lAdministratedBy
        pJournalMedicine.tbl_AdministrationReasonEnumValue = lAdmRw
    End Sub


    Public Sub SetMedicineWithdrawal(pJournalMedicine As tbl_JournalMedicine, pJournal As tbl_Journal, pMedicine As tbl_Medicine, pContext As TorriTixDataContext)
        Dim lSpeciesId As Integer = 0
        Dim lSpecies As String = String.Empty
        ' When the animal has no species, the id stays 0 and the name stays empty. On the "se"
        ' path this sends the entry to the default branch that loads all three withdrawal types.
        ' pJournal.tbl_Animal must not be Nothing.
        If (pJournal.tbl_Animal.col_AnimalSpeciesID IsNot Nothing) Then
            lSpecies = Translations.Instance.Species.GetValue(pJournal.tbl_Animal.col_AnimalSpeciesID)
            lSpeciesId = pJournal.tbl_Animal.col_AnimalSpeciesID.Value
        End If
        ' The match on "se" is exact and case-sensitive, so any other value, including "SE", takes
        ' the default path.
        Select Case Torritix.AppConfig.Settings.Enterprise.CountryCode
            Case "se"
                FillWithdrawalsForChosenMedicineSV(pJournalMedicine, lSpeciesId, lSpecies, pMedicine.col_ID, pContext)
            Case Else
                FillWithdrawalsForChosenMedicineNO(pJournalMedicine, pMedicine, lSpecies, lSpeciesId, pContext)
        End Select
    End Sub


    ''' <summary>
    ''' Each type fetches at most one withdrawal record for the species and medicine. When no record
    ''' is found, the entry is left untouched. A lifetime record sets the shared lifetime flag and
    ''' stores -1 as the duration, leaving that type's unit unchanged. Otherwise Convert.ToInt32
    ''' turns col_TimeSpan into the duration, and the unit enum row is attached.
    ''' </summary>
    Private Sub SetWithdrawalPeriod(pSpeciesId As Integer, pCurrentMedicine As tbl_JournalMedicine, pMedicineId As Integer, pWithdrawalPeriodType As MedicineWithdrawalPeriodType, pContext As TorriTixDataContext)
        Select Case pWithdrawalPeriodType
            Case MedicineWithdrawalPeriodType.CompetitionDog
                Dim lWithdrawalCompetition = pContext.GetMedicineWithdrawalCompetitionForSpecieOrEmptySpecie(pSpeciesId, pMedicineId, 0)
                If (lWithdrawalCompetition IsNot Nothing) Then
                    ' col_IsWithdrawalPeriodLifetime is a single flag shared by all three types
                    ' and is only ever set to True here. A lifetime meat period therefore stays
                    ' flagged even if a later competition period is finite.
                    If (lWithdrawalCompetition.col_IsLifeTime) Then
                        pCurrentMedicine.col_IsWithdrawalPeriodLifetime = True
                        pCurrentMedicine.col_MedicineWithdrawalPeriodCompetition = -1
                    Else
                        Dim lCompWithdrawalPeriodUnit = pContext.tbl_EnumValues.FirstOrDefault(Function(e) e.col_ID = lWithdrawalCompetition.col_TimeSpanUnitEnumID)
                        pCurrentMedicine.col_MedicineWithdrawalPeriodCompetition = Convert.ToInt32(lWithdrawalCompetition.col_TimeSpan)
                        pCurrentMedicine.tbl_CompetitionEnumValue = lCompWithdrawalPeriodUnit
                    End If
                End If

            Case MedicineWithdrawalPeriodType.Produce
                Dim lWithdrawalProduct = pContext.GetMedicineWithdrawalProductsForSpecieOrEmptySpecie(pSpeciesId, pMedicineId, 0)
                If (lWithdrawalProduct IsNot Nothing) Then
                    If lWithdrawalProduct.col_IsLifeTime Then
                        pCurrentMedicine.col_IsWithdrawalPeriodLifetime = True
                        pCurrentMedicine.col_MedicineWithdrawalPeriodProducts = -1
                    Else
                        Dim lProdWithdrawalPeriodUnit = pContext.tbl_EnumValues.FirstOrDefault(Function(e) e.col_ID = lWithdrawalProduct.col_TimeSpanUnitEnumID)
                        pCurrentMedicine.col_MedicineWithdrawalPeriodProducts = Convert.ToInt32(lWithdrawalProduct.col_TimeSpan)
                        pCurrentMedicine.tbl_ProductsEnumValue = lProdWithdrawalPeriodUnit
                    End If
                End If

            Case MedicineWithdrawalPeriodType.Meat
                Dim lWithdrawalSlaughter = pContext.GetMedicineWithdrawalSlaughterForSpecieOrEmptySpecie(pSpeciesId, pMedicineId, 0)
                If (lWithdrawalSlaughter IsNot Nothing) Then
                    If (lWithdrawalSlaughter.col_IsLifeTime) Then
                        pCurrentMedicine.col_IsWithdrawalPeriodLifetime = True
                        pCurrentMedicine.col_MedicineWithdrawalPeriodSlaughtering = -1
                    Else
                        Dim lSlagWithdrawalPeriodUnit = pContext.tbl_EnumValues.FirstOrDefault(Function(e) e.col_ID = lWithdrawalSlaughter.col_TimeSpanUnitEnumID)
                        pCurrentMedicine.col_MedicineWithdrawalPeriodSlaughtering = Convert.ToInt32(lWithdrawalSlaughter.col_TimeSpan)
                        pCurrentMedicine.tbl_SlaughterEnumValue = lSlagWithdrawalPeriodUnit
                    End If
                End If
        End Select
    End Sub


    Private Sub FillWithdrawalsForChosenMedicineSV(vCurrentMed As tbl_JournalMedicine, pSpeciesId As Integer, pLocalizedSpecies As String, pMedicineID As Integer, pContext As TorriTixDataContext)
        ' A positive species id and an existing entry select the species-specific types. Otherwise
        ' all three types are looked up, using whatever species id was passed, possibly 0.
        If pSpeciesId > 0 AndAlso Not vCurrentMed Is Nothing Then
            ' Select Case True runs only the first case whose expression is true. The species name
            ' is lower-cased and compared with the lower-cased localized glossary labels, so it
            ' must match the current language's label exactly. Dog and cat get competition only,
            ' horse gets competition and meat, the long list gets meat and produce, pig and
            ' reindeer get meat only, and any other species gets nothing.
            Select Case True
                Case pLocalizedSpecies.ToLower.Equals(GlossaryRes.Dog.ToLower) OrElse pLocalizedSpecies.ToLower.Equals(GlossaryRes.Cat.ToLower)
                    SetWithdrawalPeriod(pSpeciesId, vCurrentMed, pMedicineID, MedicineWithdrawalPeriodType.CompetitionDog, pContext)
                Case pLocalizedSpecies.ToLower.Equals(GlossaryRes.Horse.ToLower)
                    SetWithdrawalPeriod(pSpeciesId, vCurrentMed, pMedicineID, MedicineWithdrawalPeriodType.CompetitionDog, pContext)
                    SetWithdrawalPeriod(pSpeciesId, vCurrentMed, pMedicineID, MedicineWithdrawalPeriodType.Meat, pContext)
                Case pLocalizedSpecies.ToLower.Equals(GlossaryRes.Bird.ToLower) _
                    OrElse pLocalizedSpecies.ToLower.Equals(GlossaryRes.Poultry.ToLower) _
                    OrElse pLocalizedSpecies.ToLower.Equals(GlossaryRes.Duck.ToLower) _
                    OrElse pLocalizedSpecies.ToLower.Equals(GlossaryRes.Hen.ToLower) _
                    OrElse pLocalizedSpecies.ToLower.Equals(GlossaryRes.OtherPoultry.ToLower) _
                    OrElse pLocalizedSpecies.ToLower.Equals(GlossaryRes.Ostrich.ToLower) _
                    OrElse pLocalizedSpecies.ToLower.Equals(GlossaryRes.Goat.ToLower) _
                    OrElse pLocalizedSpecies.ToLower.Equals(GlossaryRes.Donkey.ToLower) _
                    OrElse pLocalizedSpecies.ToLower.Equals(GlossaryRes.Cattle.ToLower) _
                    OrElse pLocalizedSpecies.ToLower.Equals(GlossaryRes.Sheep.ToLower)
                    SetWithdrawalPeriod(pSpeciesId, vCurrentMed, pMedicineID, MedicineWithdrawalPeriodType.Meat, pContext)
                    SetWithdrawalPeriod(pSpeciesId, vCurrentMed, pMedicineID, MedicineWithdrawalPeriodType.Produce, pContext)
                Case pLocalizedSpecies.ToLower.Equals(GlossaryRes.Pig.ToLower) _
                    OrElse pLocalizedSpecies.ToLower.Equals(GlossaryRes.Reindeer.ToLower)
                    SetWithdrawalPeriod(pSpeciesId, vCurrentMed, pMedicineID, MedicineWithdrawalPeriodType.Meat, pContext)
            End Select
        Else
            'load default values
            SetWithdrawalPeriod(pSpeciesId, vCurrentMed, pMedicineID, MedicineWithdrawalPeriodType.CompetitionDog, pContext)
            SetWithdrawalPeriod(pSpeciesId, vCurrentMed, pMedicineID, MedicineWithdrawalPeriodType.Meat, pContext)
            SetWithdrawalPeriod(pSpeciesId, vCurrentMed, pMedicineID, MedicineWithdrawalPeriodType.Produce, pContext)
        End If
    End Sub

    Private Sub FillWithdrawalsForChosenMedicineNO(vJournalMedicine As tbl_JournalMedicine, pMedicine As tbl_Medicine, pSpecies As String, pSpeciesID As Integer, pContext As TorriTixDataContext)
        'Default Karens should be used instead of automatically setting Karens from first withdrawal perioed which is bypassed.
        LoadDefaultWithdrawals(vJournalMedicine, pMedicine, pSpecies, pSpeciesID, pContext)
    End Sub

    Private Sub LoadDefaultWithdrawals(outJournalMedicine As tbl_JournalMedicine, pMedicine As tbl_Medicine, pSpecies As String, pSpeciesID As Integer, pContext As TorriTixDataContext)
        If (outJournalMedicine Is Nothing) Then
            Return
        End If
        ' A medicine with no periods at all clears every duration and unit. If periods exist but
        ' none match the species, the fields keep their previous values.
        If (Not pMedicine.tbl_MedicineWithdrawalPeriods.Any) Then
            ClearWithDrawalPeriods(outJournalMedicine)
        Else
            ' OrderBy on a Boolean puts False before True, so general periods come first. For
            ' example, a general Meat period of 10 and a species-specific Meat period of 28 for
            ' the given species leave the slaughtering duration at 28.
            Dim lDefaultWithdrawalList = GetWithdrawalPeriods(pMedicine, pSpeciesID).OrderBy(Function(m) m.col_AnimalSpeciesID.HasValue)
            ' Several matching periods of one kind overwrite each other, so the last one in the
            ' list wins. Species-specific periods are ordered after general ones, so they win when
            ' both exist.
            For Each lWithdrawalPeriod In lDefaultWithdrawalList
                If (lWithdrawalPeriod.tbl_MedicineWithdrawalPeriodType IsNot Nothing) Then
                    Dim lEnumVal = FindEnumById(lWithdrawalPeriod.col_TimeSpanUnitEnumID, pContext)
                    Dim lWithdrawalDuration = Convert.ToInt32(lWithdrawalPeriod.col_TimeSpan)
                    ' A period is applied only if WithdrawalValidation accepts the species name
                    ' for that type. Periods of any other type id fall through all three branches
                    ' and change nothing.
                    If lWithdrawalPeriod.col_WithdrawalPeriodTypeID = MedicineWithdrawalPeriodType.Meat AndAlso WithdrawalValidation.SpeciesValidiationForWithdrawal(pSpecies, MedicineWithdrawalPeriodType.Meat) Then
                        outJournalMedicine.col_MedicineWithdrawalPeriodSlaughtering = lWithdrawalDuration
                        outJournalMedicine.tbl_SlaughterEnumValue = lEnumVal
                    ElseIf lWithdrawalPeriod.col_WithdrawalPeriodTypeID = MedicineWithdrawalPeriodType.Produce AndAlso WithdrawalValidation.SpeciesValidiationForWithdrawal(pSpecies, MedicineWithdrawalPeriodType.Produce) Then
                        outJournalMedicine.col_MedicineWithdrawalPeriodProducts = lWithdrawalDuration
                        outJournalMedicine.tbl_ProductsEnumValue = lEnumVal
                    ElseIf lWithdrawalPeriod.col_WithdrawalPeriodTypeID = MedicineWithdrawalPeriodType.CompetitionDog AndAlso WithdrawalValidation.SpeciesValidiationForWithdrawal(pSpecies, MedicineWithdrawalPeriodType.CompetitionDog) Then
                        outJournalMedicine.col_MedicineWithdrawalPeriodCompetition = lWithdrawalDuration
                        outJournalMedicine.tbl_CompetitionEnumValue = lEnumVal
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' A null unit id falls back to the fixed id 622. The result is Nothing when no enum row has
    ''' the chosen id.
    ''' </summary>
    Private Function FindEnumById(pEnumID As Integer?, pContext As TorriTixDataContext) As tbl_EnumValue
        Dim lEnumToFind As Integer
        If pEnumID IsNot Nothing Then
            lEnumToFind = pEnumID
        Else
            lEnumToFind = 622
        End If
        Return pContext.tbl_EnumValues.FirstOrDefault(Function(e) e.col_ID = lEnumToFind)
    End Function

    Private Function GetWithdrawalPeriods(pMedicine As tbl_Medicine, pSpeciesID As Integer) As IEnumerable(Of tbl_MedicineWithdrawalPeriod)
        ' Keeps general periods plus those for exactly pSpeciesID. With pSpeciesID 0, only general
        ' periods qualify unless a period carries species id 0.
        Return pMedicine.tbl_MedicineWithdrawalPeriods.Where(Function(m) (Not m.col_AnimalSpeciesID.HasValue) OrElse (m.col_AnimalSpeciesID.HasValue AndAlso m.col_AnimalSpeciesID.Value = pSpeciesID))
    End Function

    ''' <summary>
    ''' Resets all three durations and their units, but leaves col_IsWithdrawalPeriodLifetime as it
    ''' was.
    ''' </summary>
    Private Sub ClearWithDrawalPeriods(pJournalMedicine As tbl_JournalMedicine)
        pJournalMedicine.col_MedicineWithdrawalPeriodSlaughtering = Nothing
        pJournalMedicine.col_MedicineWithdrawalPeriodProducts = Nothing
        pJournalMedicine.col_MedicineWithdrawalPeriodCompetition = Nothing
        pJournalMedicine.tbl_SlaughterEnumValue = Nothing
        pJournalMedicine.tbl_ProductsEnumValue = Nothing
        pJournalMedicine.tbl_CompetitionEnumValue = Nothing
    End Sub

End Class
