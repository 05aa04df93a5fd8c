' Builds the sorted medicine list for a medication search. A mode picks the base set: all
' medicines, those with a given licensing state, those without a brand identity, or those with
' packages marketed or discontinued near the last registry update. Each criterion that is supplied
' then narrows that set by intersecting it with a separate query over the related tables. Empty
' strings and IDs of zero or less skip a criterion. The Count calls run their queries at once,
' while the returned list is only evaluated when it is enumerated.
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Torritix.Business.Rules
Imports Torritix.Data.DataViews
Imports Torritix.Data.Extensions
Imports Torritix.Data.Linq
Imports Torritix.Data.Mapping
Imports Torritix.Data.Settings
Imports Torritix.Interop
Imports Torritix.Security
Imports Torritix.SQLChangeNotificationServiceLib
Imports pvCore
Imports pvDialogs
Imports pvLogHandler
Imports pvStdLib
Imports pvData
Imports pvForms
Imports CommonRes
Imports Torritix.Data.MultiLanguage

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

#Region "Medications"

    ''' <summary>
    ''' pSpeciesID defaults to Nothing, which is 0 for an Integer, so leaving it out skips the
    ''' species filter.
    ''' </summary>
    Public Function GetMedicines(pModus As Int32, pMedicineName As String, pSubstanceID As Integer, pMedicineATC As String, pProductNumber As String, pMedicineTypeID As Integer, Optional pSpeciesID As Integer = Nothing) As IEnumerable(Of tbl_Medicine)

        Dim lMedicines As IEnumerable(Of tbl_Medicine) = tbl_Medicines

        Select Case pModus

            Case 0 ' All

                lMedicines = tbl_Medicines

            Case 1 ' Unlicensed

                lMedicines = tbl_Medicines.Where(Function(m) Not m.col_IsLicensed)

            Case 2 ' Licensed

                lMedicines = tbl_Medicines.Where(Function(m) m.col_IsLicensed)

            Case 3 ' Lacensed Generic

                lMedicines = tbl_Medicines.Where(Function(m) m.col_MedicineBrandIdentity Is Nothing)

            Case 4 ' Electronic Registry New

                Dim lDayFromChange As Date = Torritix.AppConfig.Settings.Enterprise.LastMedicineRegistryUpdate

                ' A medicine is included when any of its packages was marketed strictly within 30
                ' days either side of the last registry update. A package marketed exactly 30 days
                ' before that update is excluded.
                Dim lQryNewM = tbl_Medicines.Where(Function(m) m.tbl_MedicinePackages.Any(Function(p) p.col_MarketingDate.HasValue AndAlso p.col_MarketingDate.Value > lDayFromChange.AddDays(-30) AndAlso p.col_MarketingDate.Value < lDayFromChange.AddDays(30)))

                lMedicines = lQryNewM

            Case 5 ' Electronic Registry Changed

                Dim lDayFromChange As Date = Torritix.AppConfig.Settings.Enterprise.LastMedicineRegistryUpdate

                ' A medicine counts when its own discontinued date or that of one of its
                ' packages falls within the window.
                lMedicines = tbl_Medicines.Where(Function(m) (m.col_DiscontinuedDate.HasValue AndAlso m.col_DiscontinuedDate.Value > lDayFromChange.AddDays(-30) AndAlso m.col_DiscontinuedDate.Value < lDayFromChange.AddDays(30)) OrElse m.tbl_MedicinePackages.Any(Function(p) p.col_DiscontinuedDate.HasValue AndAlso p.col_DiscontinuedDate.Value > lDayFromChange.AddDays(-30) AndAlso p.col_DiscontinuedDate.Value < lDayFromChange.AddDays(30)))

            ' An unknown mode is handled like mode 0.
            Case Else

                lMedicines = tbl_Medicines

        End Select

        If Not String.IsNullOrEmpty(pMedicineName) Then

            ' Because lMedicines is typed as IEnumerable, this filter and the Intersect calls
            ' below run in memory once the result is enumerated. Matching is a case-insensitive
            ' substring test, and medicines without a name are dropped.
            lMedicines = lMedicines.Where(Function(m) m.col_Medicine IsNot Nothing AndAlso m.col_Medicine.ToUpper.Contains(pMedicineName.ToUpper))

        End If

        If Not String.IsNullOrEmpty(pMedicineATC) Then

            ' This is a prefix match on the ATC code, so entering a partial code keeps every
            ' medicine whose code begins with it.
            Dim lQryMmedicineATC As IEnumerable(Of tbl_Medicine) = From atc In tbl_MedicineATCs, m In tbl_Medicines Where atc.col_MedicineATCCode.ToUpper.StartsWith(pMedicineATC.ToUpper) And atc.col_ID = m.col_MedicineATCID Select m

            lMedicines = lMedicines.Intersect(lQryMmedicineATC)

        End If

        If pSubstanceID > 0 Then

            Dim lQrymedicinesBySubstance2 As IEnumerable(Of tbl_Medicine) = From mmss In tbl_MedicineMedicineSubstanceStrengths, m In tbl_Medicines Where _
                    mmss.tbl_MedicineSubstanceStrength.col_MedicineSubstanceID = pSubstanceID And _
                    mmss.col_MedicineID = m.col_ID Select m

            ' Substance links through strengths are tried first. The count covers the whole table,
            ' not only the current set. Only when that query finds no medicine at all are the
            ' direct substance references used instead.
            Dim lCountSubstances As Integer = lQrymedicinesBySubstance2.Count

            If lCountSubstances > 0 Then

                lMedicines = lMedicines.Intersect(lQrymedicinesBySubstance2)

            Else

                Dim lQrymedicinesBySubstance As IEnumerable(Of tbl_Medicine) = From ms In tbl_MedicineSubstanceRefs, m In tbl_Medicines Where _
                    ms.col_MedicineSubstanceID = pSubstanceID And _
                    ms.col_MedicineID = m.col_ID Select m

                lMedicines = lMedicines.Intersect(lQrymedicinesBySubstance)

            End If

        End If

        If Not String.IsNullOrEmpty(pProductNumber) Then
            ' The meaning of the product number depends on the country code. For "no" it is
            ' matched as a prefix of the package product number, and for "se" as a prefix of the
            ' package brand identity. For any other country this criterion is ignored.
            Select Case Torritix.AppConfig.Settings.Enterprise.CountryCode

                Case "no"
                    Dim lMedicinesByProductNumber As IEnumerable(Of tbl_Medicine) = From mp In tbl_MedicinePackages, m In tbl_Medicines Where mp.col_ProductNumber.ToUpper.StartsWith(pProductNumber.ToUpper) And mp.col_MedicineID = m.col_ID Select m
                    lMedicines = lMedicines.Intersect(lMedicinesByProductNumber)

                Case "se"
                    Dim lMedicinesByProductNumber As IEnumerable(Of tbl_Medicine) = From mp In tbl_MedicinePackages, m In tbl_Medicines Where mp.col_PackageBrandIdentity.ToUpper.StartsWith(pProductNumber.ToUpper) And mp.col_MedicineID = m.col_ID Select m
                    lMedicines = lMedicines.Intersect(lMedicinesByProductNumber)

            End Select
        End If

        If pMedicineTypeID > 0 Then

            Dim lQryMedicineType As IEnumerable(Of tbl_Medicine) = From m In tbl_Medicines Where m.col_MedicineTypeID.Value = pMedicineTypeID Select m

            lMedicines = lMedicines.Intersect(lQryMedicineType)

        End If

        If pSpeciesID > 0 Then

            ' This collects the union of medicines tied to the species through dosages, withdrawal
            ' periods or name text. Sources that find nothing are left out of the union.
            Dim lqueryResult As IEnumerable(Of tbl_Medicine) = Nothing

            Dim lQryMedicineSpecies As IEnumerable(Of tbl_Medicine) = From md In tbl_MedicineDosages, m In tbl_Medicines Where md.col_AnimalSpeciesID = pSpeciesID And md.col_MedicineID = m.col_ID Select m

            If lQryMedicineSpecies.Count > 0 Then

                If lqueryResult Is Nothing Then

                    lqueryResult = lQryMedicineSpecies

                ElseIf lQryMedicineSpecies.Count > 0 Then

                    lqueryResult = lqueryResult.Union(lQryMedicineSpecies)

                End If

            End If

            Dim lQryMedicineSpeciesWithdrawalPeriod As IEnumerable(Of tbl_Medicine) = From mw In tbl_MedicineWithdrawalPeriods, m In tbl_Medicines Where mw.col_AnimalSpeciesID = pSpeciesID And mw.col_MedicineID = m.col_ID Select m

            If lQryMedicineSpeciesWithdrawalPeriod.Count > 0 Then

                If lqueryResult Is Nothing Then

                    lqueryResult = lQryMedicineSpeciesWithdrawalPeriod

                ElseIf lQryMedicineSpeciesWithdrawalPeriod.Count > 0 Then

                    lqueryResult = lqueryResult.Union(lQryMedicineSpeciesWithdrawalPeriod)

                End If

            End If

            ' The species name is looked up as translated text. It is matched case-insensitively
            ' in the name of the medicine's preparation, or in the medicine name when a space
            ' follows it. For example, a translation "Horse" matches the medicine "HORSE WORMER".
            Dim lSpeciesFilter As String = Translations.Instance.Species.GetValue(pSpeciesID)

            Dim lMedicinesBySpecies2 As IEnumerable(Of tbl_Medicine) = From mp In tbl_MedicinePreparations, m In tbl_Medicines _
                Where (mp.col_MedicinePreparation.ToUpper.Contains(lSpeciesFilter.ToUpper)) And (mp.col_ID = m.col_MedicinePreparationID) _
                OrElse (m.col_Medicine.ToUpper.Contains(String.Concat(lSpeciesFilter.ToUpper, " "))) Select m

            If lMedicinesBySpecies2.Count > 0 Then

                If lqueryResult Is Nothing Then

                    lqueryResult = lMedicinesBySpecies2

                ElseIf lMedicinesBySpecies2.Count > 0 Then

                    lqueryResult = lqueryResult.Union(lMedicinesBySpecies2)

                End If

            End If

            ' When no source matched, the filter becomes medicines with an empty name instead of
            ' being dropped, so choosing a species still narrows the result.
            If lqueryResult Is Nothing Then

                lqueryResult = From m In tbl_Medicines Where m.col_Medicine = ""

            End If

            lMedicines = lMedicines.Intersect(lqueryResult)

        End If


        ' Distinct removes repeats that the join-based alternatives can produce, and the result is
        ' ordered by medicine name.
        Return (From m In lMedicines.Distinct Select m Order By m.col_Medicine)

    End Function

#End Region

End Class
