' Creates, loads and deletes the entries of a medical record (anamnesis, examination, diagnosis,
' attachment) through the shared Context, and each changing method commits its own work with
' SubmitChanges. Creation picks an owner: the current user when IsResponsibleUser() is true,
' otherwise the journal's responsible user. The current user is also recorded as creator. Deletes
' stamp the parent journal's col_UDate and col_UserID in the same submit. One CreateNewExamination
' overload and one DeleteExamination overload hand the work to Main instead of using Context
' directly.
Imports System.Data.Linq
Imports Torritix.Common.Resources
Imports Torritix.Interop.Interfaces
Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class MedicalRecord

        ''' <summary>
        ''' Single throws unless exactly one journal has this id, so the record must exist before an
        ''' anamnesis can be added.
        ''' </summary>
        Public Function CreateNewAnamnesis(pMedicalRecordId As Integer) As tbl_JournalAnamnesi
            Dim journal = (From j In Context.tbl_Journals Where j.col_ID = pMedicalRecordId Select j).Single
            Dim anamnesis As New tbl_JournalAnamnesi() With {
                .col_Comment = "   ",
                .col_Date = Now,
                .col_DepartmentID = journal.col_DepartmentID,
                .col_RDate = Now
            }
            ' In the else branch, tbl_User1 is looked up from the journal's responsible user,
            ' which needs col_ResponsibleUserID to have a value. col_UserID is copied from the
            ' journal's col_UserID instead.
            If IsResponsibleUser() Then
                anamnesis.tbl_User1 = (From w In Context.tbl_Users Where w.col_ID = Security.User.UserId).SingleOrDefault
                anamnesis.col_UserID = Security.User.UserId
            Else
                anamnesis.tbl_User1 = (From w In Context.tbl_Users Where w.col_ID = journal.col_ResponsibleUserID.Value).SingleOrDefault
                anamnesis.col_UserID = journal.col_UserID
            End If
            ' tbl_User is the current user in both branches, matching col_CreatedByID.
            anamnesis.tbl_User = (From w In Context.tbl_Users Where w.col_ID = Security.User.UserId).SingleOrDefault
            anamnesis.tbl_Journal = journal
            anamnesis.col_CreatedByID = Security.User.UserId
            ' The insert is submitted here, so the anamnesis returned to the caller is already
            ' stored.
            Context.tbl_JournalAnamnesis.InsertOnSubmit(anamnesis)
            Context.SubmitChanges()
            Return anamnesis
        End Function

        ''' <summary>
        ''' Returns False, with nothing submitted, when no anamnesis has this id. Otherwise the
        ''' delete and the journal stamp go out in one SubmitChanges.
        ''' </summary>
        Public Function DeleteAnamnesis(pAnamnesisId As Integer) As Boolean
            Dim rowsToDelete = (From a In Context.tbl_JournalAnamnesis Where a.col_ID = pAnamnesisId Select a).SingleOrDefault
            If rowsToDelete IsNot Nothing Then
                Context.tbl_JournalAnamnesis.DeleteOnSubmit(rowsToDelete)
                rowsToDelete.tbl_Journal.col_UDate = Date.Now
                rowsToDelete.tbl_Journal.col_UserID = Security.User.UserId
                Context.SubmitChanges()
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Returns True on every completed path; failures reach the caller as exceptions.
        ''' </summary>
        Public Function DeleteAttachment(pAttachment As tbl_JournalAttachment) As Boolean
            ' For attachment type 132, no delete is queued on Context. Instead, a separate
            ' TorriTixDataContext finds the exported insurance claim certificate row that points
            ' at this attachment.
            If pAttachment.col_JournalAttachmentTypeID.HasValue AndAlso
                pAttachment.col_JournalAttachmentTypeID = 132 Then
                Using context_ = New TorriTixDataContext()
                    Dim ClaimAttachement = (From i In context_.tbl_InsuranceClaimCertificateExporteds Where i.col_JournalAttachmentID = pAttachment.col_ID).SingleOrDefault()
                    If ClaimAttachement IsNot Nothing Then
                        Dim billId = ClaimAttachement.col_BillId
                        Dim billingR = New BillingRepository()
                        ' The check runs before cancelling, so a bill already tied to an insurance
                        ' bill raises the error and leaves the claim, the attachment and the
                        ' journal stamp unchanged.
                        If billingR.IsBillConnectedToInsuranceBill(billId) Then
                            Throw New InvalidOperationException(ErrorsRes.InsuranceSettlementRegistered)
                        End If
                        billingR.CancelInsuranceClaimForBill(billId)
                    End If
                End Using
            Else
                ' Other attachment types are deleted together with the attachments reached through
                ' their own tbl_JournalAttachments collection.
                Context.tbl_JournalAttachments.DeleteOnSubmit(pAttachment)
                If pAttachment.tbl_JournalAttachments.Any Then
                    Context.tbl_JournalAttachments.DeleteAllOnSubmit(pAttachment.tbl_JournalAttachments)
                End If
            End If

            ' Both branches then stamp the journal and submit.
            pAttachment.tbl_Journal.col_UDate = Date.Now
            pAttachment.tbl_Journal.col_UserID = Security.User.UserId

            Context.SubmitChanges()
            Return True
        End Function

        ''' <summary>
        ''' The diagnosis's location rows are queued for deletion with the diagnosis, so one
        ''' SubmitChanges removes the diagnosis, its locations and writes the journal stamp. The
        ''' method always returns True.
        ''' </summary>
        Public Function DeleteDiagnosis(pDiagnosis As tbl_JournalDiagnosi) As Boolean
            Dim locSet = pDiagnosis.tbl_JournalDiagnosisLocations
            If locSet.Any Then
                Context.tbl_JournalDiagnosisLocations.DeleteAllOnSubmit(locSet)
            End If
            Context.tbl_JournalDiagnosis.DeleteOnSubmit(pDiagnosis)
            pDiagnosis.tbl_Journal.col_UDate = Date.Now
            pDiagnosis.tbl_Journal.col_UserID = Security.User.UserId

            Context.SubmitChanges()
            Return True
        End Function

        ''' <summary>
        ''' Returns Nothing when no diagnosis matches.
        ''' </summary>
        Public Function GetDiagnosisById(pDiagnosisID As Integer) As tbl_JournalDiagnosi
            Return (From d In Context.tbl_JournalDiagnosis Where d.col_ID = pDiagnosisID Select d).SingleOrDefault
        End Function

        Public Function GetExaminationById(PRecordId As Integer) As tbl_JournalInvestigate
            Return (From i In Context.tbl_JournalInvestigates Where i.col_ID = PRecordId Select i).SingleOrDefault
        End Function

        ''' <summary>
        ''' Unlike CreateNewAnamnesis, a missing journal gives Nothing instead of an exception.
        ''' </summary>
        Public Function CreateNewExamination(pMedicalRecordId As Integer) As tbl_JournalInvestigate
            Dim journal = (From j In Context.tbl_Journals Where j.col_ID = pMedicalRecordId Select j).SingleOrDefault
            If journal IsNot Nothing Then
                Dim examination As New tbl_JournalInvestigate()
                With examination
                    .col_Comment = "   "
                    .col_Date = Now
                    .col_DepartmentID = journal.col_DepartmentID
                    .col_JournalID = pMedicalRecordId
                    .col_RDate = Now
                    ' The association roles are the reverse of CreateNewAnamnesis: here tbl_User
                    ' is the owner and tbl_User1 the creator.
                    If IsResponsibleUser() Then
                        .col_UserID = Security.User.UserId
                        .tbl_User = (From u In Context.tbl_Users Where u.col_ID = Security.User.UserId).SingleOrDefault
                    Else
                        .col_UserID = journal.col_UserID
                        .tbl_User = (From w In Context.tbl_Users Where w.col_ID = journal.col_ResponsibleUserID.Value).SingleOrDefault
                    End If
                    .tbl_User1 = (From u In Context.tbl_Users Where u.col_ID = Security.User.UserId).SingleOrDefault
                    .tbl_Journal = journal
                    .col_CreatedByID = Security.User.UserId
                End With
                Context.tbl_JournalInvestigates.InsertOnSubmit(examination)
                Context.SubmitChanges()
                Return examination
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' Builds the examination text and owner here, but Main.CreateNewExamination performs the
        ''' insert and returns the new row's id.
        ''' </summary>
        Public Function CreateNewExamination(pMedicalRecordId As Integer, pCollectionJournal As JournalCollectionTypeDescriptor) As tbl_JournalInvestigate

            Dim textExamination = pCollectionJournal.col_CollectionName
            ' Only col_DefaultText is projected. A collection row with the descriptor's id must
            ' exist, because FirstOrDefault's result is dereferenced directly.
            Dim sample = Context.tbl_CollectionJournals.Where(Function(c) c.col_ID = pCollectionJournal.col_ID).[Select](Function(c) New With {c.col_DefaultText}).FirstOrDefault().col_DefaultText
            ' A stored default text wins; otherwise the collection name is used as the text.
            If sample IsNot Nothing Then textExamination = sample
            Dim userId As Integer
            If (IsResponsibleUser()) Then
                userId = Security.User.UserId
            Else
                ' A non-responsible user files under the journal's responsible user, so the
                ' journal must exist and have one.
                userId = Context.tbl_Journals.Where(Function(j) j.col_ID = pMedicalRecordId).SingleOrDefault().col_ResponsibleUserID.Value
            End If
            Dim PRecordId = Main.CreateNewExamination(pMedicalRecordId, textExamination, userId, pCollectionJournal.col_CollectionName, pCollectionJournal.col_ID)
            Dim record = GetExaminationById(PRecordId)
            ' OverwriteCurrentValues replaces any copy of this row already tracked by Context with
            ' the values now in the database.
            Context.Refresh(System.Data.Linq.RefreshMode.OverwriteCurrentValues, record)
            Return record

        End Function

        ''' <summary>
        ''' Same flow as DeleteAnamnesis, applied to examinations.
        ''' </summary>
        Public Function DeleteExamination(pExaminationId As Integer) As Boolean
            Dim rowsToDelete = (From a In Context.tbl_JournalInvestigates Where a.col_ID = pExaminationId Select a).SingleOrDefault
            If rowsToDelete IsNot Nothing Then
                Context.tbl_JournalInvestigates.DeleteOnSubmit(rowsToDelete)
                rowsToDelete.tbl_Journal.col_UDate = Date.Now
                rowsToDelete.tbl_Journal.col_UserID = Security.User.UserId
                Context.SubmitChanges()
                Return True
            Else
                Return False
            End If
        End Function

        Public Function DeleteExamination(pExaminationId As Integer, pMedicalRecordId As Integer) As Boolean
            ' The arguments are passed to Main in the opposite order: medical record id first,
            ' then examination id.
            Return Main.DeleteExamination(pMedicalRecordId, pExaminationId)
        End Function

    End Class

End Class
