' Methods on the nested MedicalRecord class that check an animal's state and close or update its
' journals through the shared Context data context. AttemptToCloseOpenRecordsForAnimal,
' UpdateMedicalRecordStatus and SetLeaveTime change tracked journal entities and save them with
' one SubmitChanges. On failure they discard pending updates through
' Context.MedicalRecords.DiscardUpdates and return False. The two Dismiss methods set an end date
' on the newest open hospitalisation and submit only when asked. SetLeaveTime relies on that, so
' its leave-time and dismissal edits commit together.
Imports System.Transactions
Imports pvStdLib
Imports Torritix.Security

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class MedicalRecord

        Public Function AllowJournalForAnimal(ByVal pAnimalId As Integer) As Boolean
            Dim animal = (From a In Context.tbl_Animals Where a.col_ID = pAnimalId Select a).FirstOrDefault()
            ' Overwrites the cached entity with current database values, so inactivity set
            ' elsewhere since the last load is seen.
            Context.Refresh(System.Data.Linq.RefreshMode.OverwriteCurrentValues, animal)
            If (animal IsNot Nothing) Then
                ' Either an inactive reason or an inactive date is enough to return True; False
                ' only when both are Nothing.
                If (Not animal.col_AnimalInactiveID Is Nothing OrElse Not animal.col_InactiveDate Is Nothing) Then
                    Return True
                Else
                    Return False
                End If
            Else
                ' An unknown animal id throws a localized exception instead of returning False.
                Throw New System.Exception(TorriTix.Common.Bll.LanguageLib.GetStringsResText(TorriTix.Common.Bll.StringsResKeys.ANIMAL_NEEXISTUJE))
            End If
        End Function

        Public Function AttemptToCloseOpenRecordsForAnimal(ByVal pAnimalId As Integer) As Boolean
            ' Deferred query: it runs when the loop enumerates it and picks the animal's journals
            ' with no leave date or whose status type is not 5.
            Dim journals = From j In Context.tbl_Journals Where ((j.col_AnimalID = pAnimalId) And (j.col_LeaveDate Is Nothing Or j.tbl_JournalStatus.col_StatusTypeEnumID <> 5)) Select j

            Dim journalStatus As tbl_JournalStatus
            Dim journal As tbl_Journal

            Dim id As Integer = 0

            Try

                ' Takes the lowest-ID status of type 5; if none exists, journalStatus stays
                ' Nothing and is assigned as is.
                journalStatus = (From s In Context.tbl_JournalStatus Where (s.col_StatusTypeEnumID = 5) Order By s.col_ID Select s).ToArray.FirstOrDefault

                For Each journal In journals
                    id = journal.col_ID

                    journal.col_LeaveDate = GetDefaultLeaveTime(id)
                    journal.tbl_JournalStatus = journalStatus
                    ' Records the current user as the last editor; SingleOrDefault yields Nothing
                    ' if no user row matches.
                    journal.tbl_User = (From u In Context.tbl_Users Where u.col_ID = User.UserId).SingleOrDefault
                    journal.col_UDate = Now
                    journal.col_IsJournalLocked = 1
                Next

                ' All closed journals are saved in one call, so a failure leaves none of them
                ' saved and the catch drops the pending edits.
                Context.SubmitChanges()
                Return True
            Catch ex As Exception
                Context.MedicalRecords.DiscardUpdates(Context)
                Return False
            End Try

        End Function

        Public Function UpdateMedicalRecordStatus(ByVal pMedicalRecord As tbl_Journal, ByVal pStatusId As Integer, Optional ByVal pSubmitChanges As Boolean = True) As Boolean
            ' Single sits outside the Try, so an unknown status id throws to the caller instead of
            ' returning False.
            Dim status As tbl_JournalStatus = (From s In Context.tbl_JournalStatus Where s.col_ID = pStatusId Select s).Single
            Try
                'assign medical record status
                pMedicalRecord.tbl_JournalStatus = status


                ' Passing False lets a caller stage this change and submit it later with other
                ' edits.
                If pSubmitChanges Then
                    Context.SubmitChanges()
                End If
                Return True
            Catch ex As Exception
                Context.MedicalRecords.DiscardUpdates(Context)
                Return False
            End Try
        End Function

        Public Function SetLeaveTime(ByVal pJournalId As Integer, ByVal pLeaveDate As DateTime) As Boolean
            Dim journal As tbl_Journal = (From j In Context.tbl_Journals Where j.col_ID = pJournalId Select j).Single

            'test vstup
            If (pLeaveDate < journal.col_RDate) Then
                ' The new leave time is checked against the journal's RDate before anything
                ' changes; earlier values throw.
                Throw New Exception(TorriTix.Common.Bll.LanguageLib.GetStringsResText(TorriTix.Common.Bll.StringsResKeys.CAS_ODCHODU_NESMI_BYT_NIZSI_NEZ_CAS_PRIJMU_NAKUPU_OPERACE))
            End If

            'zmenit cas odchodu
            With journal
                .col_LeaveDate = pLeaveDate
            End With
            Try
                ' Called with its default of no submit, so the hospitalisation end date and the
                ' leave time are saved by the single SubmitChanges below.
                Me.DismissHospitalizedForJournal(pJournalId, pLeaveDate)
                Context.SubmitChanges()
                Return True
            Catch ex As Exception
                Context.MedicalRecords.DiscardUpdates(Context)
                Return False
            End Try
        End Function

        Public Function DismissHospitalizedForAnimal(ByVal pAnimalId As Integer, ByVal pDismissionTime As Date, Optional ByVal pSubmitChanges As Boolean = False) As Boolean
            Try
                'pokud je zvire v hospitalizaci tak ho pusti
                Dim hospitalizations As IQueryable(Of tbl_Hospitalise) = (From h In Context.tbl_Hospitalises Where h.tbl_Journal.col_AnimalID = pAnimalId AndAlso Not h.col_EndDate.HasValue Order By h.col_ID Descending Select h)

                ' Only the newest open stay gets an end date. Closed stays keep their end dates.
                If (hospitalizations.Count > 0) Then
                    With hospitalizations.First
                        .col_EndDate = pDismissionTime
                    End With
                End If
                If pSubmitChanges Then
                    Context.SubmitChanges()
                End If
                Return True
            Catch ex As Exception
                ' Unlike the other methods, a failure here returns False without discarding
                ' pending changes.
                Return False
            End Try
        End Function

        Public Function DismissHospitalizedForJournal(ByVal pJournalId As Integer, ByVal pDismissionTime As Date, Optional ByVal pSubmitChanges As Boolean = False) As Boolean
            Try
                'pokud je zvire v hospitalizaci tak ho pusti
                Dim hospitalizations As IQueryable(Of tbl_Hospitalise) = (From h In Context.tbl_Hospitalises Where h.col_JournalID = pJournalId AndAlso Not h.col_EndDate.HasValue Order By h.col_ID Descending Select h)

                ' Same rule as the animal variant, limited to stays of one journal; with no open
                ' stay nothing changes and True is still returned.
                If (hospitalizations.Count > 0) Then
                    With hospitalizations.First
                        .col_EndDate = pDismissionTime
                    End With
                End If
                If pSubmitChanges Then
                    Context.SubmitChanges()
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class
End Class
