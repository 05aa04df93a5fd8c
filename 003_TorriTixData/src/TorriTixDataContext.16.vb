' Creates, duplicates and removes patient journal rows (tbl_Journal) for the nested MedicalRecord
' class. CreateNewMedicalRecord checks the business rules, builds and saves a journal on the
' shared Context, then hands the new id to the offer check and to the charge service.
' DuplicateMedicalRecord copies a source journal into a new row for a given department but only
' queues the insert. CreateTestMedicalRecord saves a fixed-date journal for a newly added test
' customer and animal. DeleteTestMedicalRecord tears that data down again on its own context
' inside one transaction, using the two BuildDeleteQuery overloads to produce raw SQL deletes.
Imports System.Data.Linq
Imports Torritix.Common.Bus
Imports Torritix.Common
Imports Torritix.Common.BusinessLayer
Imports Torritix.Common.DevTypes
Imports Torritix.Common.Misc
Imports Torritix.Common.Reports.Res
Imports Torritix.Common.Resources
Imports Torritix.Common.Bll.Exceptions
Imports Torritix.Interop
Imports System.Transactions
Imports Torritix.Binaries
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports Torritix.Security
Imports System.Text
Imports Torritix.Core.Bus


Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class MedicalRecord

        ''' <summary>
        ''' creates a new tbl_Journal as patientRecord and Inserts it in Context
        ''' </summary>
        Public Function CreateNewMedicalRecord(pAnimalId As Integer, pVisitId As Integer?, Optional pOverrideBusinessRuleHasOpenRecord As Boolean = False, Optional pOverrideBusinessRuleIsHospitalized As Boolean = False, Optional pResponsibleUserId As Integer = 0, Optional pRegistrationDate As Date = #12:00:00 AM#) As tbl_Journal

            Dim vVisitId As Integer? = pVisitId

            Dim vResponsibleUserId = pResponsibleUserId

            ' A visit id of 0 is turned into Nothing, so 0 and Nothing both create a journal with
            ' no visit and skip the visit lookup further down.
            If vVisitId.HasValue AndAlso vVisitId.Value = 0 Then vVisitId = Nothing

            ' The animal is loaded before the rule checks so that its col_Name can start each
            ' exception message: the name, a space, then the localized text.
            Dim vAnimal As tbl_Animal = GetAnimalEntityById(pAnimalId)

            ' Business Rules
            If Not pOverrideBusinessRuleIsHospitalized Then
                If IsAnimalHospitalized(pAnimalId) Then Throw New AnimalIsHospitalizedException(vAnimal.col_Name & " " & StringsRes.MedicalRecordAnimalIsHospitalised)
            End If

            ' The caller may skip the hospitalization and open-record rules, but the
            ' inactive-animal check below has no override.
            If Not pOverrideBusinessRuleHasOpenRecord Then
                If AnimalHasOpenRecords(pAnimalId) Then Throw New AnimalHasOpenRecordsException(vAnimal.col_Name & " " & StringsRes.MedicalRecordHasOpenRecords)
            End If

            If Not IsAnimalActiveForJournal(pAnimalId) Then Throw New AnimalIsInactiveException(vAnimal.col_Name & " " & StringsRes.MedicalRecordAnimalIsInactive)

            ' Zero means no responsible user was passed, so the logged-in user is taken and
            ' checked with the parameterless IsResponsibleUser. Otherwise the given id is checked.
            ' Either failure throws before anything is inserted.
            If vResponsibleUserId = 0 Then ' user context
                vResponsibleUserId = User.UserId
                If Not IsResponsibleUser() Then
                    Throw New NotResponsibleUserException("No Rights")
                End If
            Else
                If Not IsResponsibleUser(vResponsibleUserId) Then
                    Throw New NotResponsibleUserException("No Rights")
                End If
            End If

            ' The default of this parameter is the Date default (midnight, 1 January of year 1)
            ' and marks "not supplied"; it becomes Now. This date only reaches the charge call at
            ' the end, not the journal's own date columns.
            If pRegistrationDate = #12:00:00 AM# Then
                pRegistrationDate = Now
            End If

            Dim vVisit As tbl_Visit = Nothing

            Dim patientRecord As tbl_Journal

            ' First throws when no visit has this id, so an unknown visit id fails before any
            ' insert.
            If vVisitId.HasValue Then vVisit = Context.tbl_Visits.First(Function(u) u.col_ID = vVisitId.Value)

            ' All journal dates start as Now and the status is Open. The year comes from the
            ' current clock, and the prefix from the logged-in user's department rather than the
            ' responsible user's.
            patientRecord = New tbl_Journal With { _
             .tbl_Animal = GetAnimalEntityById(pAnimalId), _
             .col_Date = Now, _
             .tbl_Department = GetUserDepartmentEntity(), _
             .col_IsJournalLocked = 0, _
             .col_RDate = Now, _
             .col_UDate = Now, _
             .tbl_JournalStatus = GetJournalStatus(JournalKeyStatus.Open), _
             .col_JournalYear = Now.Year, _
             .col_JournalPrefix = AppConfig.NumberPrefix.Journal(Security.User.DepartmentId)
            }

            ' When the value is still zero the current user's entity is used. Otherwise the user
            ' row with that id is used, where First throws if none matches.
            If vResponsibleUserId = 0 Then
                patientRecord.tbl_User = GetCurrentUserEntity()
            Else
                patientRecord.tbl_User = Context.tbl_Users.First(Function(u) u.col_ID = vResponsibleUserId)
            End If

            ' col_UserID records the logged-in user even when tbl_User holds a different
            ' responsible user.
            patientRecord.col_UserID = User.UserId

            ' Opening a journal sets the animal's status to NeedsReview. The animal is tracked by
            ' the same context, so the status change is saved together with the insert.
            patientRecord.tbl_Animal.tbl_AnimalStatus = GetAnimalStatus(AnimalStatusID.NeedsReview)

            ' With a visit the journal date is taken from the visit, replacing Now.
            If vVisit IsNot Nothing Then
                patientRecord.tbl_Visit = vVisit
                patientRecord.col_Date = vVisit.col_Date
            End If

            Context.tbl_Journals.InsertOnSubmit(patientRecord)

            ' Saving must come first so that the database assigns col_ID, which the lookup and
            ' both follow-up calls depend on.
            Context.SubmitChanges()

            Dim vJournal As tbl_Journal = Context.tbl_Journals.Where(Function(j) j.col_ID = patientRecord.col_ID).First()

            ' The offer check and the charge call run after SubmitChanges. Unless the caller wraps
            ' this method in a larger transaction, an exception from either leaves the journal
            ' saved.
            Interfaces.Main.CheckForOpenOffers(Nothing, vJournal.col_ID)

            JournalService.Instance.AddApplicableGeneralAndOneTimeCharges(vJournal.col_ID, pRegistrationDate, vResponsibleUserId)

            Return patientRecord

        End Function

        ''' <summary>
        ''' creates a new tbl_Journal as patientRecord from pPatientRecord and Inserts it in Context
        ''' </summary>
        Public Function DuplicateMedicalRecord(pPatientRecord As tbl_Journal, pDepartmentID As Integer, Optional pOverrideBusinessRuleHasOpenRecord As Boolean = False, Optional pOverrideBusinessRuleIsHospitalized As Boolean = False) As tbl_Journal

            ' A local copy is used inside the department lambda below.
            Dim vDepartmentID As Integer = pDepartmentID

            ' Business Rules
            If Not pOverrideBusinessRuleIsHospitalized Then
                ' The same rules as creation apply, but these messages carry no animal name, and
                ' the responsible-user check always uses the logged-in user.
                If IsAnimalHospitalized(pPatientRecord.col_AnimalID) Then Throw New AnimalIsHospitalizedException(StringsRes.MedicalRecordAnimalIsHospitalised)
            End If

            If Not pOverrideBusinessRuleHasOpenRecord Then
                If AnimalHasOpenRecords(pPatientRecord.col_AnimalID) Then Throw New AnimalHasOpenRecordsException(StringsRes.MedicalRecordHasOpenRecords)
            End If

            If Not IsAnimalActiveForJournal(pPatientRecord.col_AnimalID) Then Throw New AnimalIsInactiveException(StringsRes.MedicalRecordAnimalIsInactive)

            If Not IsResponsibleUser() Then Throw New NotResponsibleUserException("No Rights")

            ' Animal, date, creating user, status, year and responsible id come from the source
            ' journal. Department and prefix come from pDepartmentID. SingleOrDefault leaves
            ' tbl_Department as Nothing when no department matches and throws when more than one
            ' does.
            Dim patientRecord As tbl_Journal = New tbl_Journal With { _
             .tbl_Animal = pPatientRecord.tbl_Animal, _
             .col_Date = pPatientRecord.col_Date, _
             .tbl_Department = Context.tbl_Departments.Where(Function(d) d.col_ID = vDepartmentID).Select(Function(d) d).SingleOrDefault, _
             .col_IsJournalLocked = 0, _
             .col_RDate = Now, _
             .tbl_User = pPatientRecord.tbl_User, _
             .col_UDate = Now, _
             .tbl_JournalStatus = pPatientRecord.tbl_JournalStatus, _
             .col_JournalYear = pPatientRecord.col_JournalYear, _
             .col_JournalPrefix = AppConfig.NumberPrefix.Journal(vDepartmentID), _
             .col_ResponsibleUserID = pPatientRecord.col_ResponsibleUserID, _
             .col_UserID = User.UserId
            }

            ' The insert is only queued; nothing is saved until the caller runs SubmitChanges, and
            ' col_ID stays unassigned until then.
            Context.tbl_Journals.InsertOnSubmit(patientRecord)

            Return patientRecord

        End Function

        ''' <summary>
        ''' Create Test Medical Record
        ''' </summary>
        Public Function CreateTestMedicalRecord(vSpeciesId As Integer) As tbl_Journal

            ' Both repositories share Context, so the test customer, animal and journal are
            ' tracked together.
            Dim randCustomerRepository As New CustomerRepository(Context)
            Dim randAnimalRepository As New AnimalRepository(Context)

            Dim PatientRecord As tbl_Journal
            ' A fixed date of 1 January 1900 fills every journal date and gives a journal year of
            ' 1900.
            Dim RegistrationDate As New Date(1900, 1, 1)
            ' The customer is created first because the animal needs its col_ID.
            Dim vCustomer As tbl_Customer = randCustomerRepository.AddTestCustomer
            Dim vAnimal As tbl_Animal = randAnimalRepository.AddTestAnimal(vCustomer.col_ID, vSpeciesId)

            PatientRecord = New tbl_Journal With {
                .tbl_Animal = vAnimal,
                .col_Date = RegistrationDate,
                .tbl_Department = GetUserDepartmentEntity(),
                .col_IsJournalLocked = 0,
                .col_RDate = RegistrationDate,
                .col_UDate = RegistrationDate,
                .tbl_JournalStatus = GetJournalStatus(JournalKeyStatus.Open),
                .col_JournalYear = RegistrationDate.Year,
                .col_JournalPrefix = AppConfig.NumberPrefix.Journal(Security.User.DepartmentId),
                .tbl_User = GetCurrentUserEntity()
            }

            PatientRecord.tbl_Animal.tbl_AnimalStatus = GetAnimalStatus(AnimalStatusID.NeedsReview)

            Context.tbl_Journals.InsertOnSubmit(PatientRecord)

            ' Unlike CreateNewMedicalRecord, this path checks no business rules and triggers no
            ' offers or charges.
            Context.SubmitChanges()

            Return PatientRecord

        End Function

        ''' <summary>
        ''' Delete Test Medical Record
        ''' </summary>
        Public Sub DeleteTestMedicalRecord(pJournalId As Integer)

            Dim vJournalId As Integer = pJournalId
            Dim vAnimalId As Integer = 0
            Dim vCustomerId As Integer = 0

            ' A fresh context, disposed at End Using, does all deletes, so the raw commands and
            ' the transaction never involve Context.
            Using cntx As New TorriTixDataContext

                ' Get Journal
                Dim vJournal As tbl_Journal = _
                     (From f In cntx.tbl_Journals
                      Where f.col_ID = vJournalId).FirstOrDefault()

                ' An unknown journal id returns without deleting anything.
                If vJournal Is Nothing Then Exit Sub

                vAnimalId = vJournal.col_AnimalID


                ' The customer id is read now because the animal row that holds it is deleted
                ' later.
                vCustomerId = vJournal.tbl_Animal.col_CustomerID

                'Delete child tables rows
                If cntx.Connection.State = ConnectionState.Closed Then cntx.Connection.Open()

                cntx.Transaction = cntx.Connection.BeginTransaction

                ' Every entity table in the LINQ mapping is visited in mapping order. Rows are
                ' matched by column name, so any mapped table with col_AnimalID or col_JournalID
                ' loses the rows of this animal or journal.
                Dim lstTables = From f In cntx.Mapping.GetTables Where f.RowType.IsEntity

                For Each table In lstTables

                    ' Bills are chosen by customer, not by journal, and bill lines are deleted
                    ' before bills. This block matches both table names, so it can run twice; the
                    ' second time the bills are gone, plist is empty and nothing runs.
                    If table.TableName = "dbo.tbl_BillSub" Or table.TableName = "dbo.tbl_Bill" Then
                        Dim plist As Integer() = (
                            From f In cntx.tbl_Bills
                            Where f.col_CustomerID = vCustomerId
                            Select f.col_ID
                        ).ToArray()

                        If plist.Any Then
                            Dim q As String = BuildDeleteQuery("dbo.tbl_BillSub", "col_BillID", String.Join(",", plist))
                            cntx.ExecuteCommand(q)
                            q = BuildDeleteQuery("dbo.tbl_Bill", "col_ID", String.Join(",", plist))
                            cntx.ExecuteCommand(q)
                        End If

                    End If

                    ' Summary and form-data rows of this journal's attachments are removed here.
                    ' The attachments themselves go later through the col_JournalID column loop.
                    If table.TableName = "dbo.tbl_JournalAttachment" Then
                        Dim plist() As Integer = (
                            From f In cntx.tbl_JournalAttachments
                            Where f.col_JournalID = vJournalId
                            Select f.col_ID
                        ).ToArray()

                        If plist.Any Then
                            Dim q As String = BuildDeleteQuery("dbo.tbl_JournalSummary", "col_JournalAttachmentID",
                                String.Join(",", plist))
                            cntx.ExecuteCommand(q)

                            q = BuildDeleteQuery("dbo.tbl_VarFormControlUserData", "col_JournalAttachmentID",
                                String.Join(",", plist))
                            cntx.ExecuteCommand(q)
                        End If
                    End If


                    ' Reminders, then prescription medicines, then prescriptions are removed for
                    ' this journal. Reminders and prescriptions are matched only where
                    ' col_JournalID has a value.
                    If table.TableName = "dbo.tbl_Journal" Then

                        Dim plist = (From f In cntx.tbl_Reminders
                                 Where f.col_JournalID.HasValue AndAlso f.col_JournalID.Value = vJournalId
                                 Select f.col_ID).ToArray()

                        If plist.Any Then
                            Dim q As String = BuildDeleteQuery("dbo.tbl_Reminder", "col_ID",
                                String.Join(",", plist))
                            cntx.ExecuteCommand(q)

                        End If

                        Dim prescriptionIds As Integer() = (
                            From f In cntx.tbl_Prescriptions
                            Where f.col_JournalID.HasValue AndAlso f.col_JournalID.Value = vJournalId
                            Select f.col_ID).ToArray()

                        If prescriptionIds.Any Then
                            Dim q As String = BuildDeleteQuery("dbo.tbl_JournalMedicine", "col_PrescriptionID",
                                String.Join(",", prescriptionIds))
                            cntx.ExecuteCommand(q)
                        End If

                        ' vJournalId is an Integer, so the single-value overload is used, and its
                        ' IF EXISTS makes it do nothing when no prescription exists.
                        Dim q2 As String = BuildDeleteQuery("dbo.tbl_Prescription", "col_JournalID", vJournalId)
                        cntx.ExecuteCommand(q2)

                    End If

                    ' Each table's columns are scanned by name. One table can trigger both an
                    ' animal delete and a journal delete.
                    For Each column In table.RowType.DataMembers

                        If column.Name.Equals("col_AnimalID") Then
                            ' Roster appointment rows are kept even though they carry the animal
                            ' id.
                            If table.TableName = "dbo.tbl_RosterAppointments" Then
                                Continue For
                            Else
                                Dim str As String = BuildDeleteQuery(table.TableName, column.Name, vAnimalId)
                                cntx.ExecuteCommand(str)
                            End If
                        End If

                        If column.Name.Equals("col_JournalID") Then

                            ' For the diagnosis table, medicines with this journal id are deleted
                            ' first. Diagnosis locations follow before the diagnoses themselves
                            ' are removed just below.
                            If table.TableName = "dbo.tbl_JournalDiagnosis" Then
                                Dim str As String = BuildDeleteQuery("dbo.tbl_JournalMedicine", column.Name, vJournalId)
                                cntx.ExecuteCommand(str)

                                Dim pList = (
                                    From f In cntx.tbl_JournalDiagnosis
                                    Where f.col_JournalID = vJournalId
                                    Select f.col_ID).ToArray()

                                If pList.Any Then

                                    str = BuildDeleteQuery("dbo.tbl_JournalDiagnosisLocation", "col_JournalDiagnosisID",
                                        String.Join(",", pList))
                                    cntx.ExecuteCommand(str)

                                End If


                            End If

                            Dim str1 As String = BuildDeleteQuery(table.TableName, column.Name, vJournalId)
                            cntx.ExecuteCommand(str1)
                        End If
                    Next

                Next


                'Delete parent

                If vJournal IsNot Nothing Then
                    ' The parent journal goes after its child rows. The check is always true here
                    ' because a missing journal already returned.
                    cntx.ExecuteCommand(BuildDeleteQuery("dbo.tbl_Journal", "col_ID", vJournalId))
                End If

                ' This flushes any pending changes on cntx inside the open transaction.
                cntx.SubmitChanges()

                Dim animalRep As AnimalRepository = New AnimalRepository(cntx)
                ' The animal is deleted before its customer, both through repositories built on
                ' cntx.
                animalRep.DeleteAnimal(vAnimalId)

                Dim customerRepository As CustomerRepository = New CustomerRepository(cntx)
                customerRepository.DeleteCustomer(vCustomerId)

                ' A failed commit is rolled back and the exception is rethrown to the caller.
                Try
                    ' Only a commit failure is caught and rolled back. An exception thrown earlier
                    ' leaves the Using block without a commit.
                    cntx.Transaction.Commit()
                Catch ex As Exception
                    cntx.Transaction.Rollback()
                    Throw
                End Try

            End Using

        End Sub

        ''' <summary>
        ''' The integer is concatenated into the SQL text. For example, ("dbo.tbl_Reminder",
        ''' "col_ID", 5) gives IF EXISTS(SELECT * FROM dbo.tbl_Reminder WHERE col_ID = 5), BEGIN,
        ''' EXEC sp_executesql N'DELETE FROM dbo.tbl_Reminder WHERE col_ID = 5', END.
        ''' </summary>
        Private Function BuildDeleteQuery(pTableName As String, pFieldName As String, pValue As Integer) As String
            Dim sb As New StringBuilder

            sb.AppendLine("IF EXISTS(SELECT * FROM " & pTableName & " WHERE " & pFieldName & " = " & pValue & ")")
            sb.AppendLine("BEGIN")
            sb.AppendLine("EXEC sp_executesql N'DELETE FROM " & pTableName & " WHERE " & pFieldName & " = " & pValue & "'")
            sb.AppendLine("END")

            Return sb.ToString()
        End Function

        ''' <summary>
        ''' pValues is a comma list such as "3,7", placed inside IN (3,7). Callers check Any first
        ''' because an empty list would give IN (), which is not valid SQL.
        ''' </summary>
        Private Function BuildDeleteQuery(pTableName As String, pFieldName As String, pValues As String) As String
            Dim sb As New StringBuilder

            sb.AppendLine("IF EXISTS(SELECT * FROM " & pTableName & " WHERE " & pFieldName & " IN (" & pValues & "))")
            sb.AppendLine("BEGIN")
            sb.AppendLine("EXEC sp_executesql N'DELETE FROM " & pTableName & " WHERE " & pFieldName & " IN (" & pValues & ")'")
            sb.AppendLine("END")

            Return sb.ToString()
        End Function


    End Class

End Class
