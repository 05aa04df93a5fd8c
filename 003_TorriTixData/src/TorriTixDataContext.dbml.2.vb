' Builds a short substance summary for each medicine from cached substance rows and serves it
' through a dictionary that is filled lazily. It also moves legacy medicine records into the
' current tables. GetMedicineSubstances fills m_MedicineSubstances through
' GetAllMedicineSubstances on first use and afterwards only reads from it. MedicineAutoMatch links
' unlinked old records to a new medicine by the first word of the name.
' MedicineMergeOldAndFestData then copies texts, dosages and price journals for linked, unimported
' records and marks them imported. Both migration methods submit per record and report any
' exception as False.
Option Strict Off
Option Explicit On

Imports Torritix.SQLChangeNotificationServiceLib
Imports System.Data.SqlClient
Imports System.Linq.Expressions
Imports System.Data.Linq

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

#Region "Medicine"

    ''' <summary>
    ''' Groups the cached rows by MedicineId and turns each group's substances into one display
    ''' string; when the cache gives Nothing or no rows, the result is an empty dictionary.
    ''' </summary>
    Public Function GetAllMedicineSubstances() As Dictionary(Of Integer, String)
        Dim lSubstancess As New Dictionary(Of Integer, String)

        Dim lDBItemsList As List(Of vie_MedicineSubstance) = DataCache.GetMedicineSubstances()

        If lDBItemsList IsNot Nothing AndAlso lDBItemsList.Count > 0 Then

            For Each lSubstances In (From lDBItem In lDBItemsList Group By lDBItem.MedicineId _
                                           Into Substances = Group Select ID = MedicineId, Substances = (From cc In Substances Select cc.SubstanceName, cc.SubstanceStrength, cc.SubstanceUnit, cc.Naming, cc.NamingUnit))

                Dim lSubstanceList As New List(Of String)

                For Each lItem In lSubstances.Substances
                    'Typarameter
                    If Not String.IsNullOrEmpty(lItem.Naming) Then
                        ' With Naming set, a row with name A, strength 5, unit mg, naming 1 and
                        ' naming unit ml becomes "A - 5 mg / 1 ml"; with Option Strict Off, +
                        ' joins the strings.
                        lSubstanceList.Add(String.Format("{0} - {1} / {2}", lItem.SubstanceName, lItem.SubstanceStrength + " " + lItem.SubstanceUnit, lItem.Naming + " " + lItem.NamingUnit))
                    Else
                        ' Without Naming, the strength part is shown only when SubstanceStrength
                        ' is non-empty; otherwise only the name is added.
                        If Not String.IsNullOrEmpty(lItem.SubstanceStrength) Then
                            lSubstanceList.Add(String.Format("{0} - {1}", lItem.SubstanceName, lItem.SubstanceStrength + " " + lItem.SubstanceUnit))
                        Else
                            lSubstanceList.Add(lItem.SubstanceName)
                        End If
                    End If


                Next

                Dim lSubtanceNames = (From item In lSubstanceList Select item).ToList
                Dim lSubtanceNamesString As String = String.Join(" - ", lSubtanceNames)
                ' Joined text longer than 70 characters is cut to its first 70 and "..." is
                ' appended, so a stored value has at most 73 characters.
                If lSubtanceNamesString.Length > 70 Then
                    lSubtanceNamesString = lSubtanceNamesString.Substring(0, 70) + "..."
                End If
                ' Joining a one-element array returns that element unchanged; the grouping gives
                ' each ID once, so the indexer never overwrites an entry.
                lSubstancess(lSubstances.ID) = String.Join(" - ", {lSubtanceNamesString})
            Next
        End If
        Return lSubstancess
    End Function

    ''' <summary>
    ''' After the first call the dictionary is reused, so later changes to substance data are not
    ''' seen until m_MedicineSubstances is cleared.
    ''' </summary>
    Public Function GetMedicineSubstances(pMedicineID As Integer) As String
        If m_MedicineSubstances Is Nothing Then
            m_MedicineSubstances = GetAllMedicineSubstances()
        End If

        Dim lSubtances As String = Nothing
        If m_MedicineSubstances IsNot Nothing AndAlso m_MedicineSubstances.TryGetValue(pMedicineID, lSubtances) = True Then
            Return lSubtances
        End If

        ' An unknown medicine ID gives an empty string, not Nothing.
        Return ""
    End Function

    Public Function MedicineMergeOldAndFestData() As Boolean
        Try
            ' Only old records already linked to a new medicine and not yet imported are taken;
            ' setting col_IsImported to 1 below keeps them out of later runs.
            For Each lMedicine In (From m In tbl_MedicineOldDatas Where (m.col_IsImported Is Nothing OrElse m.col_IsImported = 0) AndAlso m.col_NewMedicineID IsNot Nothing)

                Dim lTblMedicine As tbl_Medicine = GetMedicineSingle(lMedicine.col_NewMedicineID)
                lTblMedicine.col_UsedNormallyOnlyInPrescription = lMedicine.col_UsedNormallyOnlyInPrescription
                lTblMedicine.col_UserInstruction = lMedicine.col_UserInstruction
                lTblMedicine.col_BillText = lMedicine.col_BillText

                Dim lOldMedicineID As Integer = lMedicine.col_OldMedicineID
                Dim lNewMedicineID As Integer = lMedicine.col_NewMedicineID
                ' Each old dosage becomes a new dosage row on the new medicine. It keeps species
                ' and instructions, starts the dosage at 0, clears ranges and units, and is
                ' flagged as updated by the user.
                Dim lMedicineDosages = (From m In tbl_MedicineOldDosages Where m.col_OldMedicineID = lOldMedicineID)
                If lMedicineDosages.Count > 0 Then
                    For Each lMedicineDosage In lMedicineDosages

                        Dim lTblMedicineDosage = New tbl_MedicineDosage
                        lTblMedicineDosage.col_UserID = lMedicine.col_UserID
                        lTblMedicineDosage.col_MedicineID = lNewMedicineID
                        lTblMedicineDosage.col_AnimalSpeciesID = lMedicineDosage.col_AnimalSpeciesID
                        lTblMedicineDosage.col_DosageFrom = 0
                        lTblMedicineDosage.col_DosageTo = Nothing
                        lTblMedicineDosage.col_MedicineUnitID = Nothing
                        lTblMedicineDosage.col_IntervalFrom = Nothing
                        lTblMedicineDosage.col_IntervalTo = Nothing
                        lTblMedicineDosage.col_Instructions = lMedicineDosage.col_Instructions
                        lTblMedicineDosage.col_Comment = Nothing
                        lTblMedicineDosage.col_IsUpdatedByUser = 1
                        lTblMedicineDosage.col_UDate = Now
                        lTblMedicineDosage.col_CalculateDosageByEnumID = Nothing
                        lTblMedicineDosage.col_No = lMedicine.col_No

                        tbl_MedicineDosages.InsertOnSubmit(lTblMedicineDosage)


                    Next
                End If

                Dim lMedicinePrices = (From m In tbl_MedicineOldPrices Where m.col_OldMedicineID = lOldMedicineID)
                If lMedicinePrices.Count > 0 Then
                    For Each lMedicinePrice In lMedicinePrices
                        ' Only the first package of the new medicine gets the price journal; with
                        ' several old prices, each overwrites the same package, so the last one
                        ' iterated remains.
                        Dim lPackage = (From f In tbl_MedicinePackages Where f.col_MedicineID = lNewMedicineID).FirstOrDefault
                        If lPackage IsNot Nothing Then
                            lPackage.col_PriceJournalID = lMedicinePrice.col_PriceJournalID
                            lPackage.col_UserID = lMedicine.col_UserID
                        End If
                    Next
                End If

                lMedicine.col_IsImported = 1

                ' Submitting per record saves each medicine's dosages, package change and imported
                ' flag together; an exception ends the loop with False, and earlier records stay
                ' saved.
                SubmitChanges()
            Next
        Catch e As Exception
            Return False
        End Try

        Return True
    End Function

    Public Function MedicineAutoMatch() As Boolean
        Try
            ' Only unlinked, unimported old records are candidates for matching.
            For Each lMedicine In (From m In tbl_MedicineOldDatas Where (m.col_IsImported Is Nothing OrElse m.col_IsImported = 0) AndAlso m.col_NewMedicineID Is Nothing)

                ' The first space-separated word of the old name is the key, compared without case
                ' as a prefix.
                Dim lMedicineParts = Split(lMedicine.col_Medicine, " ")

                Dim lMedicineOld = (From m In tbl_MedicineOldDatas Where m.col_Medicine.ToUpper.StartsWith(lMedicineParts(0).ToUpper))
                Dim lMedicineNew = (From m In tbl_Medicines Where m.col_Medicine.ToUpper.StartsWith(lMedicineParts(0).ToUpper))

                ' A link is made only when exactly one new and exactly one old medicine start with
                ' the key, and that old record has no col_IsImported value. The old set includes
                ' the current record itself. For example, key "Foo" with new medicines "Foo" and
                ' "Foobar" finds two and is skipped.
                If lMedicineNew.Count = 1 Then
                    If lMedicineOld.Count = 1 Then
                        If (Not lMedicineOld.Single.col_IsImported.HasValue) Then
                            lMedicine.col_NewMedicineID = lMedicineNew.Single.col_ID
                            lMedicine.col_NewMedicineName = lMedicineNew.Single.col_Medicine
                            ' The preparation name is read through the new medicine's related
                            ' preparation row.
                            lMedicine.col_NewMedicinePreparation = lMedicineNew.Single.tbl_MedicinePreparation.col_MedicinePreparation

                            SubmitChanges()
                        End If
                    End If
                End If
            Next
        Catch e As Exception
            ' Any exception returns False; matches submitted before it remain saved.
            Return False
        End Try

        Return True
    End Function

#End Region

End Class
