Imports System
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq
Imports System.Linq.Expressions
Imports TorriTix.Common
Imports TorriTix.Common.Resources
Imports Torritix.Security
Imports DevExpress.XtraEditors
Imports System.Windows.Forms

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext
    
    Partial Public NotInheritable Class MedicalRecord
    
        Public Function CreateNewAnamnesis(ByVal pMedicalRecordId As Integer) As tbl_JournalAnamnesi
            
            Dim aMedicalRecord As tbl_Journal = (From j In Context.tbl_Journals Where j.col_ID = pMedicalRecordId).Single
            
            Dim lNewAnamnesis As New tbl_JournalAnamnesi
            
            With lNewAnamnesis
                .col_Comment = "   "
                .col_Date = Now
                .col_DepartmentID = aMedicalRecord.col_DepartmentID
                .col_JournalID = pMedicalRecordId
                .col_RDate = Now
                
                If IsResponsibleUser() Then
                    .tbl_User1 = (From w In Context.tbl_Users Where w.col_ID = User.UserId).SingleOrDefault
                    .col_UserID = User.UserId
                Else
                    .tbl_User1 = (From w In Context.tbl_Users Where w.col_ID = aMedicalRecord.col_UserID).SingleOrDefault
                    .col_UserID = aMedicalRecord.col_UserID
                End If
                .tbl_User = (From w In Context.tbl_Users Where w.col_ID = User.UserId).SingleOrDefault
                .tbl_Journal = aMedicalRecord
            End With
            
            Try
                Context.tbl_JournalAnamnesis.InsertOnSubmit(lNewAnamnesis)
                Context.SubmitChanges()
                Return lNewAnamnesis
            Catch ex As Exception
                Context.MedicalRecords.DiscardInsertsAndDeletes(Context)
                Return Nothing
            End Try
        End Function

        Public Function DeleteAnamnesis(ByVal pAnamnesisId As Integer) As Boolean
            Dim lAnamnesisToDelete As tbl_JournalAnamnesi = (From a In Context.tbl_JournalAnamnesis Where a.col_ID = pAnamnesisId).SingleOrDefault
            
            If Not (lAnamnesisToDelete Is Nothing) Then
                Try
                    Context.tbl_JournalAnamnesis.DeleteOnSubmit(lAnamnesisToDelete)
                    lAnamnesisToDelete.tbl_Journal.col_UDate = Now
                    lAnamnesisToDelete.tbl_Journal.tbl_User = (From w In Context.tbl_Users Where w.col_ID = User.UserId).SingleOrDefault
                    Context.MedicalRecords.ChangeLogHelp.InsertChangeLogHelp(pAnamnesisId, "tbl_JournalAnamnesis", User.UserId, Now)
                    Context.SubmitChanges()
                    Return True
                Catch ex As Exception
                    Context.MedicalRecords.DiscardInsertsAndDeletes(Context)
                    Return False
                End Try
            Else
                Return False
            End If
        End Function
        
        Public Function DeleteAttachment(ByVal pAttachment As tbl_JournalAttachment) As Boolean
            Try
                Context.tbl_JournalAttachments.DeleteOnSubmit(pAttachment)
                Dim lTableName As String = pAttachment.tbl_JournalAttachmentType.col_TableName
                Dim lCommandText As String = "DELETE FROM " & lTableName & " WHERE col_ID = {0}"
                If Not (pAttachment.col_RefID Is Nothing) Then
                    Dim lRefID As Integer = CInt(pAttachment.col_RefID)
                    Context.MedicalRecords.ChangeLogHelp.InsertChangeLogHelp(lRefID, lTableName, User.UserId, Now)
                End If
                
                pAttachment.tbl_Journal.col_UDate = Now
                pAttachment.tbl_Journal.tbl_User = (From w In Context.tbl_Users Where w.col_ID = User.UserId).SingleOrDefault
                Context.MedicalRecords.ChangeLogHelp.InsertChangeLogHelp(pAttachment.col_ID, "tbl_JournalAttachment", User.UserId, Now)
                Context.SubmitChanges()
                If Not (pAttachment.col_RefID Is Nothing) Then
                    Context.ExecuteCommand(lCommandText, CInt(pAttachment.col_RefID))
                End If
                Return True
            Catch ex As Exception
                Dim lErrorMessage As String

                Dim lRefIDLabel As String = "<Not Specified>"
                If Not (pAttachment.col_RefID Is Nothing) Then
                    lRefIDLabel = CInt(pAttachment.col_RefID).ToString
                End If

                lErrorMessage = String.Format(ErrorsRes.WronglyConfiguredMRNode, pAttachment.tbl_JournalAttachmentType.col_TableName, lRefIDLabel)
                XtraMessageBox.Show(lErrorMessage, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Context.MedicalRecords.DiscardInsertsAndDeletes(Context)
                Return False
            End Try
        End Function

        Public Function DeleteDiagnosis(ByVal pDiagnosis As tbl_JournalDiagnosi) As Boolean
            Try
                Context.tbl_JournalDiagnosis.DeleteOnSubmit(pDiagnosis)
                pDiagnosis.tbl_Journal.col_UDate = Now
                pDiagnosis.tbl_Journal.tbl_User = (From w In Context.tbl_Users Where w.col_ID = User.UserId).SingleOrDefault
                Context.MedicalRecords.ChangeLogHelp.InsertChangeLogHelp(pDiagnosis.col_ID, "tbl_JournalDiagnosis", User.UserId, Now)
                Context.SubmitChanges()
                Return True
            Catch ex As Exception
                Context.MedicalRecords.DiscardInsertsAndDeletes(Context)
                Return False
            End Try
        End Function
        
        Public Function GetDiagnosisById(ByVal pDiagnosisID As Integer) As tbl_JournalDiagnosi
            Return (From d In Context.tbl_JournalDiagnosis Where d.col_ID = pDiagnosisID).Single
        End Function
        
        Public Function GetExaminationById(ByVal PRecordId As Integer) As tbl_JournalInvestigate
            Return (From i In Context.tbl_JournalInvestigates Where i.col_ID = PRecordId).Single
        End Function
        
        Public Function CreateNewExamination(ByVal pMedicalRecordId As Integer) As tbl_JournalInvestigate
            Dim aMedicalRecord As tbl_Journal = (From j In Context.tbl_Journals Where j.col_ID = pMedicalRecordId).Single
            
            Dim lNewExamination As New tbl_JournalInvestigate
            
            With lNewExamination
                .col_Comment = "   "
                .col_Date = Now
                .col_DepartmentID = aMedicalRecord.col_DepartmentID
                .col_JournalID = pMedicalRecordId
                .col_RDate = Now
                
                If IsResponsibleUser() Then
                    .col_UserID = User.UserId
                    .tbl_User = (From u In Context.tbl_Users Where (u.col_ID = User.UserId)).SingleOrDefault
                Else
                    .col_UserID = aMedicalRecord.col_UserID
                    .tbl_User1 = (From w In Context.tbl_Users Where w.col_ID = aMedicalRecord.col_UserID).SingleOrDefault
                End If
                
                .tbl_Journal = aMedicalRecord
            End With
            
            Try
                Context.tbl_JournalInvestigates.InsertOnSubmit(lNewExamination)
                Context.SubmitChanges()
                Return lNewExamination
            Catch ex As Exception
                Context.MedicalRecords.DiscardInsertsAndDeletes(Context)
                Return Nothing
            End Try
        End Function
    End Class

End Class
