' Adds medical-record (journal) operations to the nested MedicalRecord class of the data context,
' all working through the shared Context. Two queries return a journal's treatments minus those
' listed on a hospitalization worklist, one as a count and one as an ordered sequence. Record
' creation runs business-rule checks in a fixed order, builds an opened journal for the current
' user and department, and inserts it, discarding pending inserts and deletes if the submit fails.
' Further helpers look up statuses, users, departments and animals, and decide whether an animal
' is inactive.
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports System.Linq.Expressions
Imports TorriTix.Common
Imports TorriTix.Common.Bll
Imports Torritix.AppConfig
Imports Torritix.Security
Imports TorriTix.Common.Bll.Exceptions

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class MedicalRecord


        Public Function CountTreatmentsGivenOutsideHospitalization(ByVal pJournal As tbl_Journal) As Integer

            ' Collects the treatment ids of this journal that appear on a hospitalization
            ' worklist, matching through each worklist row's treatment back to the journal id.
            Dim givenInHospitalization = From h In Context.tbl_HospitaliseTreatmentWorklists
                                         Where h.tbl_JournalTreatment.col_JournalID = pJournal.col_ID
                                         Select h.col_JournalTreatmentID

            ' Counts the journal's own treatment set minus those ids, so a journal with no
            ' treatments gives 0.
            Return (From jt In pJournal.tbl_JournalTreatments
                Where Not givenInHospitalization.Contains(jt.col_ID)).Count

        End Function

        ''' <summary>
        ''' Все назначения карты - кроме проведенных при госпитализации
        ''' </summary>
        ''' <param name="pJournal">Карта из БД или только-что созданная карта</param>
        Public Function GetTreatmentsNotGivenDuringHospitalization(ByVal pJournal As tbl_Journal) As IQueryable(Of tbl_JournalTreatment)

            Dim givenInHospitalization = From h In Context.tbl_HospitaliseTreatmentWorklists
                                         Where h.tbl_JournalTreatment.col_JournalID = pJournal.col_ID
                                         Select h.col_JournalTreatmentID

            ' Applies the same exclusion as the count, ordered by col_RDate; AsQueryable wraps the
            ' in-memory result so callers receive an IQueryable.
            Return (From jt In pJournal.tbl_JournalTreatments Where Not givenInHospitalization.Contains(jt.col_ID) Order By jt.col_RDate).AsQueryable

        End Function


        Public Function GetAnamnesisById(ByVal pRecordId As Integer) As tbl_JournalAnamnesi

            ' Single throws when no anamnesis row, or more than one, has this id.
            Return (From a In Context.tbl_JournalAnamnesis Where a.col_ID = pRecordId Select a).Single

        End Function

        Public Function CreateNewMedicalRecord(ByVal pAnimalId As Integer, _
                                               Optional ByVal pOverrideBusinessRuleHasOpenRecord As Boolean = False,
                                               Optional ByVal pOverrideBusinessRuleIsHospitalized As Boolean = False) As tbl_Journal

            ' The two override flags only skip the hospitalization and open-record checks; the
            ' inactivity and responsible-user checks below always apply.
            If pOverrideBusinessRuleIsHospitalized = False AndAlso IsAnimalHospitalized(pAnimalId) Then
                Throw New AnimalIsHospitalizedException(LanguageLib.GetStringsResText(StringsResKeys.msgAnimalIsHospitalized))
            End If

            If pOverrideBusinessRuleHasOpenRecord = False AndAlso AnimalHasOpenRecords(pAnimalId) Then
                Throw New AnimalHasOpenRecordsException(LanguageLib.GetStringsResText(StringsResKeys.msgHasOpenRecordsExSingle))
            End If

            If Not IsAnimalActiveForJournal(pAnimalId) Then
                Throw New AnimalIsInactiveException(LanguageLib.GetStringsResText(StringsResKeys.msgAnimalIsInactive))
            End If

            If Not IsResponsibleUser() Then
                Throw New NotResponsibleUserException("No Rights")
            End If

            ' Now is read separately for each date field, so col_Date, col_RDate and col_UDate can
            ' differ by a few ticks; the prefix comes from the user's department and the year from
            ' the current date.
            Dim res = New tbl_Journal() With {.tbl_Animal = GetAnimalEntityById(pAnimalId),
                                              .col_Date = Now,
                                              .tbl_Department = GetUserDepartmentEntity,
                                              .col_IsJournalLocked = False,
                                              .col_RDate = Now,
                                              .tbl_User = GetCurrentUserEntity,
                                              .col_UDate = Now,
                                              .tbl_JournalStatus = GetJournalStatus(DevTypes.JournalKeyStatus.kjsOpened),
                                              .col_JournalYear = Now.Year,
                                              .col_JournalPrefix = AppConfig.NumberPrefix.Journal(User.DepartmentId),
                                              .col_ResponsibleUserID = User.UserId,
                                              .col_UserID = User.UserId}

            ' Any exception from the insert or submit is swallowed: pending inserts and deletes
            ' are discarded and Nothing is returned, so callers must check for Nothing.
            Try
                Context.tbl_Journals.InsertOnSubmit(res)
                Context.SubmitChanges()
                Return res
            Catch ex As Exception
                Context.MedicalRecords.DiscardInsertsAndDeletes(Context)
                Return Nothing
            End Try

        End Function

#If False Then
        ''' <summary>
        ''' Picks the first status whose translation matches the configured language code, or
        ''' Nothing if no translation matches.
        ''' </summary>
        Public Function GetJournalStatus(pJournalKeyStatus As DevTypes.JournalKeyStatus) As tbl_JournalStatus

            Return (From s In Context.tbl_JournalStatusTranslations Where s.tbl_JournalStatus.col_StatusTypeEnumID = pJournalKeyStatus _
                    AndAlso s.col_LanguageCode = Settings.Application.LanguageCode
                    Select s.tbl_JournalStatus).FirstOrDefault

        End Function

        Public Function GetCurrentUserEntity() As tbl_User

            ' SingleOrDefault gives Nothing when no user has this id and throws if several do.
            Return (From u In Context.tbl_Users Where u.col_ID = Torritix.Security.User.UserId).SingleOrDefault

        End Function

        Public Function GetUserDepartmentEntity() As tbl_Department

            Return (From d In Context.tbl_Departments Where d.col_ID = Torritix.Security.User.DepartmentId).SingleOrDefault

        End Function

        Public Function GetAnimalEntityById(ByVal pAnimalId As Integer) As tbl_Animal

            Dim q = From a In Context.tbl_Animals Where a.col_ID = pAnimalId Select a

            ' Refresh with OverwriteCurrentValues reloads the animal from the database, so unsaved
            ' in-memory edits to it are lost.
            Context.Refresh(RefreshMode.OverwriteCurrentValues, q)

            Return q.SingleOrDefault

        End Function

        Public Function AnimalIsInactive(ByVal pAnimalId As Integer) As Boolean

            Dim animal = (From a In Context.tbl_Animals Where a.col_ID = pAnimalId Select a).FirstOrDefault

            If animal IsNot Nothing Then Context.Refresh(RefreshMode.OverwriteCurrentValues, animal)

            If animal IsNot Nothing Then
                ' An animal counts as inactive if either an inactivity reason id or an inactive
                ' date is set.
                If animal.col_AnimalInactiveID.HasValue OrElse animal.col_InactiveDate.HasValue Then
                    Return True
                Else
                    Return False
                End If
            Else
                ' A missing animal raises an exception instead of returning a result.
                Throw New Exception(LanguageLib.GetStringsResText(StringsResKeys.msgCantFindAnimalForRecord))
            End If

        End Function

        Public Function IsAnimalActiveForJournal(ByVal pAnimalId As Integer) As Boolean

            Dim animal = (From a In Context.tbl_Animals Where a.col_ID = pAnimalId Select a).FirstOrDefault

            If animal IsNot Nothing Then Context.Refresh(RefreshMode.OverwriteCurrentValues, animal)

            If animal IsNot Nothing Then
                If animal.col_AnimalInactiveID.HasValue OrElse animal.col_InactiveDate.HasValue Then

                    ' Reads col_RemoveFrom of the animal's inactivity record; SingleOrDefault
                    ' yields the type's default when no such record exists.
                    Dim activeBy = (From a In Context.tbl_AnimalInactives Where a.col_ID = animal.col_AnimalInactiveID Select a.col_RemoveFrom).SingleOrDefault

                    ' For example, col_RemoveFrom of 0, or no matching record, treats the animal
                    ' as active for a journal, while any nonzero value blocks it.
                    If activeBy = 0 Then
                        Return True
                    Else
                        Return False
                    End If

                Else
                    Return True
                End If
            Else
                Throw New Exception(LanguageLib.GetStringsResText(StringsResKeys.msgCantFindAnimalForRecord))
            End If

        End Function
#End If

    End Class
End Class
