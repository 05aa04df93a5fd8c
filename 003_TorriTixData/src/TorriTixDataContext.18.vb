' Closes an animal's journals, changes journal and animal status, and sets leave times through the
' shared Context, stamping changed journals with User.UserId. AttemptToCloseOpenRecordsForAnimal
' asks GetDefaultLeaveTime for each journal's leave time, which weighs bill creation times,
' appointment end times and the newest hospital stay. SetLeaveTime checks the new time against the
' journal's start, then ends the open stay through DismissHospitalizedForJournal without
' submitting, so both changes are saved by one SubmitChanges. The status updaters take
' pSubmitChanges so callers can leave changes pending and submit them together.
Imports Torritix.Common
Imports Torritix.Common.Resources
Imports Torritix.Security

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class MedicalRecord


        ''' <summary>
        ''' Attempt to close open journals for animal
        ''' </summary>
        ''' <param name="pAnimalId">Animal ID</param>
        ''' <returns>True when the changes are submitted</returns>
        Public Function AttemptToCloseOpenRecordsForAnimal(ByVal pAnimalId As Integer) As Boolean
            ' Matches the animal's journals whose col_LeaveDate compares equal to Nothing or whose
            ' status type differs from PatientIsAtTheClinic.
            Dim lJournals As IQueryable(Of tbl_Journal) = (From j In Context.tbl_Journals Where j.col_AnimalID = pAnimalId AndAlso (j.col_LeaveDate = Nothing OrElse j.tbl_JournalStatus.col_StatusTypeEnumID <> DevTypes.JournalKeyStatus.PatientIsAtTheClinic) Select j)
            Dim JournalId As Integer = 0
            ' Takes the lowest-ID status of type PatientIsAtTheClinic; if none exists it is
            ' Nothing and each journal's status link is cleared.
            Dim lStatus As tbl_JournalStatus = (From s In Context.tbl_JournalStatus Where s.col_StatusTypeEnumID = DevTypes.JournalKeyStatus.PatientIsAtTheClinic Order By s.col_ID Select s).ToArray.FirstOrDefault
            For Each lJournal As tbl_Journal In lJournals
                JournalId = lJournal.col_ID
                ' GetDefaultLeaveTime rethrows any error, so one failing journal stops the loop
                ' before anything is submitted.
                lJournal.col_LeaveDate = GetDefaultLeaveTime(JournalId)
                lJournal.tbl_JournalStatus = lStatus
                lJournal.col_UserID = User.UserId
                lJournal.col_UDate = Now()
                lJournal.col_IsJournalLocked = 1
            Next
            ' All matched journals are saved in one submit; True is returned even when no journal
            ' matched.
            Context.SubmitChanges()
            Return True
        End Function


        Public Function UpdateMedicalRecordStatus(pMedicalRecord As tbl_Journal, pStatusId As Integer, Optional pSubmitChanges As Boolean = True) As Boolean

            ' With an unknown pStatusId this is Nothing and the journal's status link is cleared.
            Dim lStatus As tbl_JournalStatus = (From s In Context.tbl_JournalStatus Where s.col_ID = pStatusId Select s).FirstOrDefault

            ' The journal is reloaded through Context by col_ID, so pMedicalRecord supplies only
            ' its ID.
            Dim lMedicalRecord As tbl_Journal = Context.tbl_Journals.FirstOrDefault(Function(j) j.col_ID = pMedicalRecord.col_ID)
            If lMedicalRecord IsNot Nothing Then
                lMedicalRecord.tbl_JournalStatus = lStatus
                lMedicalRecord.col_UserID = User.UserId
                ' With pSubmitChanges False the change stays pending until a later SubmitChanges
                ' on the same Context.
                If pSubmitChanges Then
                    Context.SubmitChanges()
                End If

                Return True
            Else
                Return False
            End If
        End Function

        Public Function UpdateMedicalRecordAndAnimalStatus(pMedicalRecord As tbl_Journal, pStatusId As Integer, pAnimalStatus As Integer, pEndDate As Date, Optional pSubmitChanges As Boolean = True) As Boolean

            Dim lStatus As tbl_JournalStatus = (From s In Context.tbl_JournalStatus Where s.col_ID = pStatusId Select s).FirstOrDefault

            Dim lMedicalRecord As tbl_Journal = Context.tbl_Journals.FirstOrDefault(Function(j) j.col_ID = pMedicalRecord.col_ID)
            If lMedicalRecord IsNot Nothing Then
                lMedicalRecord.tbl_JournalStatus = lStatus
                ' Also changes the linked animal's status and the journal's leave date.
                lMedicalRecord.tbl_Animal.col_StatusID = pAnimalStatus
                lMedicalRecord.col_LeaveDate = pEndDate
                lMedicalRecord.col_UserID = User.UserId
                If pSubmitChanges Then
                    Context.SubmitChanges()
                End If

                Return True
            Else
                Return False
            End If
        End Function


        Public Function SetLeaveTime(pJournalId As Integer, pLeaveDate As Date) As Boolean

            ' Single throws unless exactly one journal has this ID.
            Dim lJournal As tbl_Journal = (From j In Context.tbl_Journals Where j.col_ID = pJournalId Select j).Single
            ' Example: col_Date 10:00 and leave 09:00 throws, citing col_Date; without col_Date, a
            ' leave before col_RDate throws, citing col_RDate; with col_Date set, a leave before
            ' col_RDate but not before col_Date passes.
            If pLeaveDate < lJournal.col_RDate OrElse (lJournal.col_Date.HasValue AndAlso pLeaveDate < lJournal.col_Date.Value) Then
                If lJournal.col_Date.HasValue AndAlso pLeaveDate < lJournal.col_Date.Value Then Throw New Exception(StringsRes.MedicalRecordEndTimeSmallerThanStartTime & ": " & lJournal.col_Date.Value.ToString)
                If Not lJournal.col_Date.HasValue Then Throw New Exception(StringsRes.MedicalRecordEndTimeSmallerThanStartTime & ": " & lJournal.col_RDate.ToString)
            End If
            With lJournal
                .col_LeaveDate = pLeaveDate
            End With

            ' False defers the stay's end time so the SubmitChanges below saves it together with
            ' the leave date.
            DismissHospitalizedForJournal(pJournalId, pLeaveDate, False)
            Context.SubmitChanges()
            Return True

        End Function


        Public Function DismissHospitalizedForAnimal(pAnimalId As Integer, pDismissionTime As Date, Optional pSubmitChanges As Boolean = False) As Boolean
            Try
                ' Covers every journal of the animal, newest stay first by col_ID.
                Dim lHosps As IQueryable(Of tbl_Hospitalise) = (From h In Context.tbl_Hospitalises Where h.tbl_Journal.col_AnimalID = pAnimalId AndAlso Not h.col_EndDate.HasValue Order By h.col_ID Descending Select h)
                If lHosps.Count > 0 Then
                    ' Only the newest open stay by ID gets the end time.
                    With lHosps.First
                        .col_EndDate = pDismissionTime
                    End With
                End If
                If pSubmitChanges Then Context.SubmitChanges()
                Return True
            Catch ex As Exception

            End Try

            ' Reached only when the query or submit threw; the exception is discarded.
            Return False

        End Function


        Public Function DismissHospitalizedForJournal(pJournalId As Integer, pDismissionTime As Date, Optional pSubmitChanges As Boolean = False) As Boolean
            Try


                ' Same as DismissHospitalizedForAnimal but limited to one journal's open stays.
                Dim lHosps As IQueryable(Of tbl_Hospitalise) = (From h In Context.tbl_Hospitalises Where h.col_JournalID = pJournalId And Not h.col_EndDate.HasValue Order By h.col_ID Descending)
                If lHosps.Any Then

                    With lHosps.First
                        .col_EndDate = pDismissionTime
                    End With

                End If
                If pSubmitChanges Then Context.SubmitChanges()
                Return True
            Catch ex As Exception

            End Try

            Return False

        End Function

        ''' <summary>
        ''' Vrne predvideni odpustni čas za zdravstveni karton.
        ''' </summary>
        Public Function GetDefaultLeaveTime(ByVal pJournalId As Integer) As Date
            Try
                Dim lJournal As tbl_Journal = (From j In Context.tbl_Journals Where j.col_ID = pJournalId Select j).Single

                ' Bill times can move this later; it starts at the journal's col_UDate.
                Dim lLeaveDate As Date = lJournal.col_UDate

                Dim lMedicalRecordEndTime As Date = lJournal.col_UDate

                ' Each bill linked by a bill line referring to this journal counts once; the
                ' latest creation time wins. Example: col_UDate 09:00 with bills at 10:00 and
                ' 11:30 gives 11:30.
                For Each lBill As tbl_Bill In (From b In Context.tbl_BillSubs Where b.col_RefID = pJournalId).Select(Function(b) b.tbl_Bill).Distinct
                    If lBill.col_CreatedDate > lLeaveDate Then lLeaveDate = lBill.col_CreatedDate
                Next

                Dim lRosters As IQueryable(Of tbl_RosterAppointment) = (From r In Context.tbl_AppointmentVisits Where r.col_JournalID = pJournalId Select r.tbl_RosterAppointment)
                If lRosters.Count > 0 Then
                    ' Latest end among the journal's appointments; stays col_UDate when there are
                    ' none.
                    lMedicalRecordEndTime = lRosters.Max(Function(r) r.col_EndDate)
                End If
                Dim lHosps As IQueryable(Of tbl_Hospitalise) = (From h In Context.tbl_Hospitalises Where h.col_JournalID = pJournalId Order By h.col_ID Descending Select h)
                If lHosps.Count > 0 Then
                    ' Only the newest stay by ID is checked. If it is still open, the result is
                    ' the latest bill time or col_UDate.
                    If Not lHosps.ToArray.First.col_EndDate.HasValue Then Return lLeaveDate
                    ' A closed newest stay wins outright. Example: stay ended 14:00 with a bill at
                    ' 15:00 returns 14:00.
                    Return lHosps.First.col_EndDate.Value
                Else
                    ' With no hospital stay, the result is the later of the latest appointment end
                    ' and the latest bill time or col_UDate.
                    If lMedicalRecordEndTime > lLeaveDate Then Return lMedicalRecordEndTime Else Return lLeaveDate

                End If
            Catch ex As Exception
                ' Rethrows with the message only, so the original exception type and stack are
                ' lost.
                Throw New Exception(ex.Message)

            End Try
        End Function

    End Class


End Class
