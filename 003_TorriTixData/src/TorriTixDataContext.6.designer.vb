Imports System.Data.Linq
Imports Torritix.Security
Imports TorriTix.Journal.Bll


Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext
    
    Partial Public NotInheritable Class MedicalRecord
        
#If False Then
        Public Function CreateNewFreetext(ByVal pMedicalRecordId As Integer, ByVal pNodeId As Integer) As tbl_JournalFreeText
            Dim result As tbl_JournalFreeText
            Dim newFreeText As tbl_JournalFreeText
            Dim journal As tbl_Journal = (From j In Context.tbl_Journals Where j.col_ID = pMedicalRecordId Select j).Single
            Dim structureNode As tbl_JournalStructureNode = (From v In Context.tbl_JournalStructureNodes Where v.col_Id = pNodeId Select v).Single

            newFreeText = New tbl_JournalFreeText
            With newFreeText
                .col_Content = "   "
                .col_Date = Now
                .tbl_Journal = journal
                .tbl_Department = journal.tbl_Department
                .col_RDate = Now
                .col_IsPending = False
                .tbl_JournalFreetextType = structureNode.tbl_JournalFreetextType
                If IsResponsibleUser() Then
                    .col_UserID = User.UserId
                    .tbl_User = (From u As tbl_User In Context.tbl_Users _
                    Where u.col_ID = User.UserId).SingleOrDefault
                Else
                    .col_UserID = journal.col_UserID
                    .tbl_User = (From w As tbl_User In Context.tbl_Users _
                    Where w.col_ID = journal.col_UserID).SingleOrDefault
                End If
            End With

            Try
                Context.tbl_JournalFreeTexts.InsertOnSubmit(newFreeText)
                Context.SubmitChanges()
                result = newFreeText
            Catch ex As Exception
                Context.MedicalRecords.DiscardInsertsAndDeletes(Context)
                result = Nothing
            End Try
            Return result
        End Function
        Public Function CreateNewFreetext(ByVal pMedicalRecordId As Integer, ByVal pNodeId As Integer, ByVal pTemplate As tbl_RTFTemplateMetaData) As tbl_JournalFreeText
            Dim result As tbl_JournalFreeText
            Dim newFreeText As tbl_JournalFreeText
            Dim journal As tbl_Journal = (From j In Context.tbl_Journals Where j.col_ID = pMedicalRecordId Select j).Single
            Dim structureNode As tbl_JournalStructureNode = (From v In Context.tbl_JournalStructureNodes Where v.col_Id = pNodeId Select v).Single
            Dim templateContent As String = (From t In Context.tbl_RTFTemplateContents Where t.tbl_RTFTemplateMetaDatas.Contains(pTemplate) Select t.col_Text).FirstOrDefault

            newFreeText = New tbl_JournalFreeText
            With newFreeText
                .col_Content = Context.RichText.RichTextTemplateContent.ChangeMergeCodesIntoActualValues(templateContent, journal)
                .col_Date = Now
                .tbl_Journal = journal
                .tbl_Department = journal.tbl_Department
                .col_RDate = Now
                .col_IsPending = False
                .tbl_JournalFreetextType = structureNode.tbl_JournalFreetextType
                If IsResponsibleUser() Then
                    .col_UserID = User.UserId
                    .tbl_User = (From u As tbl_User In Context.tbl_Users _
                    Where u.col_ID = User.UserId).SingleOrDefault
                Else
                    .col_UserID = journal.col_UserID
                    .tbl_User = (From w As tbl_User In Context.tbl_Users _
                    Where w.col_ID = journal.col_UserID).SingleOrDefault
                End If
            End With

            Try
                Context.tbl_JournalFreeTexts.InsertOnSubmit(newFreeText)
                Context.SubmitChanges()
                result = newFreeText
            Catch ex As Exception
                Context.MedicalRecords.DiscardInsertsAndDeletes(Context)
                result = Nothing
            End Try
            Return result
        End Function
        Public Function IsResponsibleUser() As Boolean
            Dim result As Boolean
            Dim r As tbl_User = (From u As tbl_User In Context.tbl_Users _
            Where u.col_ID = User.UserId Select u).SingleOrDefault
            If Not r Is Nothing Then
                Context.Refresh(RefreshMode.OverwriteCurrentValues, r)
                result = (r.col_IsResponsiblePersonal <> 0)
            Else
                result = False
            End If
            Return result
        End Function
#End If
        Public Function CreateNewTreatment(ByVal pMedicalRecordId As Integer, ByVal pCollectionJournal As tbl_CollectionJournal) As tbl_JournalTreatment
            Dim text As String = pCollectionJournal.col_CollectionName
            If Not pCollectionJournal.col_DefaultText Is Nothing Then
                text = pCollectionJournal.col_DefaultText
            End If

            Using ds As New TorriTix.Journal.Bll.JournalDataSet
                ds.FillByJournalID(pMedicalRecordId, False, Nothing)
                Dim row As TorriTix.Journal.Bll.JournalDataSet.tbl_JournalTreatmentRow = _
                DirectCast(ds.tbl_JournalTreatment.NewRow, TorriTix.Journal.Bll.JournalDataSet.tbl_JournalTreatmentRow)
                With row
                    .col_Comment = text
                    .col_Date = Now
                    .col_DepartmentID = User.DepartmentId
                    .col_JournalID = pMedicalRecordId
                    .col_RDate = Now
                    If IsResponsibleUser() Then
                        .col_ResponsibleUserID = User.UserId
                    Else
                        .col_ResponsibleUserID = (From j In Context.tbl_Journals Where j.col_ID = pMedicalRecordId).SingleOrDefault.col_ResponsibleUserID
                    End If
                    .col_UserID = User.UserId
                    .col_JournalID = pMedicalRecordId
                    .col_TreatmentType = pCollectionJournal.col_CollectionName
                End With
                ds.tbl_JournalTreatment.Rows.Add(row)
                row.col_CollectionJournalIDUB = pCollectionJournal.col_ID.ToString
                ds.UpdateJournalTreatment(row, Nothing, False)
                Dim result As tbl_JournalTreatment = GetTreatmentById(row.col_ID)
                Context.Refresh(RefreshMode.OverwriteCurrentValues, result)
                Return result
            End Using
        End Function
#If False Then
        Public Function DeleteTreatment(ByVal pTreatmentId As Integer, ByVal pMedicalRecordId As Integer) As Boolean

            Try
                Using ds As New TorriTix.Journal.Bll.JournalDataSet
                    ds.FillByJournalID(pMedicalRecordId, False, Nothing)
                    Dim row As TorriTix.Journal.Bll.JournalDataSet.tbl_JournalTreatmentRow = _
                    ds.tbl_JournalTreatment.FindBycol_ID(pTreatmentId)
                    row.col_CollectionJournalIDUB = row.col_ID.ToString
                    row.Delete()
                    ds.UpdateJournalTreatment(row, Nothing, False)
                End Using
                Return True
            Catch ex As Exception
                Context.MedicalRecords.DiscardInsertsAndDeletes(Context)
                Return False
            End Try

        End Function
        Public Function DeleteTreatment(ByVal pTreatmentId As Integer) As Boolean
            Dim treatment As tbl_JournalTreatment = (From t In Context.tbl_JournalTreatments Where t.col_ID = pTreatmentId Select t).SingleOrDefault
            If Not treatment Is Nothing Then
                Context.tbl_JournalTreatments.DeleteOnSubmit(treatment)
                treatment.tbl_Journal.tbl_User = (From w As tbl_User In Context.tbl_Users Where w.col_ID = User.UserId).SingleOrDefault
                Context.MedicalRecords.ChangeLogHelp.InsertChangeLogHelp(pTreatmentId, "tbl_JournalTreatment", User.UserId, Now)
                Context.SubmitChanges()
                Return True
            Else
                Return False
            End If

        End Function
#End If
    End Class

End Class
