' Creates, fetches and deletes entries of a medical record (a tbl_Journals row): free-text
' entries, treatments and attachments. Each create method loads the parent journal by id, fills a
' new row, queues it with InsertOnSubmit and calls SubmitChanges at once, so the returned row is
' already saved. When IsResponsibleUser returns True, the current User owns the new entry;
' otherwise the owner is taken from the journal. The lookups by id return Nothing when no row
' matches.
Imports Torritix.Common
Imports Torritix.Common.DevTypes
Imports Torritix.Common.Resources
Imports Torritix.Security

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

#Region " Class MedicalRecord "

    Partial Public NotInheritable Class MedicalRecord

#Region " Freetext "

        ''' <summary>
        ''' Returns False and changes nothing when no free text has this id. SingleOrDefault throws
        ''' if more than one row matches.
        ''' </summary>
        Public Function DeleteFreetext(pFreetextId As Integer) As Boolean
            Dim record = Context.tbl_JournalFreeTexts.SingleOrDefault(Function(a) a.col_ID = pFreetextId)

            If Not record Is Nothing Then
                Context.tbl_JournalFreeTexts.DeleteOnSubmit(record)
                ' The parent journal's update date and user are set before the single
                ' SubmitChanges, so the delete and the journal stamp are saved together.
                record.tbl_Journal.col_UDate = Now
                record.tbl_Journal.col_UserID = User.UserId
                Context.SubmitChanges()
                Return True
            Else
                Return False
            End If
        End Function


        Public Function GetFreetextById(pRecordId As Integer) As tbl_JournalFreeText
            Return Context.tbl_JournalFreeTexts.SingleOrDefault(Function(t) t.col_ID = pRecordId)
        End Function

#End Region


#Region " Treatment "
        ''' <summary>
        ''' Returns Nothing when no treatment has this id.
        ''' </summary>
        Public Function GetTreatmentById(pRecordId As Integer) As tbl_JournalTreatment
            Return Context.tbl_JournalTreatments.SingleOrDefault(Function(t) t.col_ID = pRecordId)
        End Function

#End Region

#Region " Rtf Freetext Section "

#Region " Treatment "
        ''' <summary>
        ''' Returns Nothing, and inserts nothing, when no journal has pMedicalRecordId.
        ''' </summary>
        Public Function CreateNewTreatment(pMedicalRecordId As Integer) As tbl_JournalTreatment
            Dim lJournal = Context.tbl_Journals.SingleOrDefault(Function(j) j.col_ID = pMedicalRecordId)
            If lJournal IsNot Nothing Then
                Dim lNewRecord = New tbl_JournalTreatment()
                With lNewRecord
                    .col_Comment = "   "
                    .col_Date = Now
                    .col_DepartmentID = lJournal.col_DepartmentID
                    .col_JournalID = pMedicalRecordId
                    .col_RDate = Now
                    ' Both col_UserID and the tbl_User1 navigation property are set so that the id
                    ' and the loaded entity agree.
                    If IsResponsibleUser() Then
                        .col_UserID = User.UserId
                        .tbl_User1 = Context.tbl_Users.SingleOrDefault(Function(u) u.col_ID = User.UserId)
                    Else
                        ' In this branch the id comes from the journal's col_UserID, but tbl_User1
                        ' is looked up by col_ResponsibleUserID. Calling .Value requires that
                        ' nullable column to hold a value.
                        .col_UserID = lJournal.col_UserID
                        .tbl_User1 = Context.tbl_Users.SingleOrDefault(Function(w) w.col_ID = lJournal.col_ResponsibleUserID.Value)
                    End If
                    ' The creator is always the current user, whichever branch chose the owner.
                    .col_CreatedByID = User.UserId
                    .tbl_User = Context.tbl_Users.SingleOrDefault(Function(u) u.col_ID = User.UserId)
                    .tbl_Journal = lJournal
                End With

                Context.tbl_JournalTreatments.InsertOnSubmit(lNewRecord)

                Context.SubmitChanges()

                Return lNewRecord

            End If
            Return Nothing

        End Function

#End Region

#Region " freetext "

        ''' <summary>
        ''' Adds a placeholder free text whose type is taken from the given structure node.
        ''' </summary>
        Public Function CreateNewFreetext(pMedicalRecordId As Integer, pNodeId As Integer) As tbl_JournalFreeText

            '1. Get the current medical record
            '2. Get the tbl_JournalFreetextType corresponding to the specified node
            Dim lJournal = Context.tbl_Journals.FirstOrDefault(Function(j) j.col_ID = pMedicalRecordId)
            Dim lNode = Context.tbl_JournalStructureNodes.FirstOrDefault(Function(v) v.col_Id = pNodeId)
            ' This check runs before any row is built, so a node without a free-text type raises
            ' the validation exception and nothing is inserted.
            If lNode.tbl_JournalFreetextType Is Nothing Then
                Throw New TorriTixValidationException(ErrorsRes.MissingFreetextTypeForInlineFreetextField)
            End If


            '3. Create a new tbl_JournalFreetext

            Dim lNewRecord = New tbl_JournalFreeText()
            With lNewRecord
                .col_Content = "   "
                .col_Date = Now
                .tbl_Journal = lJournal
                ' The department is copied from the journal, so the entry follows the journal's
                ' department.
                .tbl_Department = lJournal.tbl_Department
                .col_RDate = Now
                .col_IsPending = False
                .tbl_JournalFreetextType = lNode.tbl_JournalFreetextType
                If IsResponsibleUser() Then
                    .col_UserID = User.UserId
                    .tbl_User = Context.tbl_Users.SingleOrDefault(Function(u) u.col_ID = User.UserId)
                Else
                    ' Unlike CreateNewTreatment, both the id and tbl_User come from the journal's
                    ' col_UserID.
                    .col_UserID = lJournal.col_UserID
                    .tbl_User = Context.tbl_Users.SingleOrDefault(Function(w) w.col_ID = lJournal.col_UserID)
                End If
                .col_CreatedByID = User.UserId
            End With

            Context.tbl_JournalFreeTexts.InsertOnSubmit(lNewRecord)

            Context.SubmitChanges()

            Return lNewRecord

        End Function


        ''' <summary>
        ''' Same as the placeholder overload, except that the content comes from pTemplate. Single
        ''' throws unless exactly one journal and exactly one node match.
        ''' </summary>
        Public Function CreateNewFreetext(pMedicalRecordId As Integer, pNodeId As Integer, pTemplate As tbl_RTFTemplateMetaData) As tbl_JournalFreeText

            '1. Get the current medical record
            '2. Get the tbl_JournalFreetextType corresponding to the specified node
            Dim lJournal = (From j In Context.tbl_Journals Where j.col_ID = pMedicalRecordId).[Single]()
            Dim lNode = (From v In Context.tbl_JournalStructureNodes Where v.col_Id = pNodeId).[Single]()
            'Get the template content of the specified template
            Dim lTemplateContent = (From t In Context.tbl_RTFTemplateContents
                                    Where t.tbl_RTFTemplateMetaDatas.Contains(pTemplate)).FirstOrDefault().col_Text


            '3. Create a new tbl_JournalFreetext

            Dim lNewRecord = New tbl_JournalFreeText()
            With lNewRecord
                ' Merge codes in the template text are replaced with values from this journal
                ' before the text is stored.
                .col_Content = Context.RichText.RichTextTemplateContent.ChangeMergeCodesIntoActualValues(lTemplateContent, lJournal)
                .col_Date = Now
                .tbl_Journal = lJournal
                .tbl_Department = lJournal.tbl_Department
                .col_RDate = Now
                .col_IsPending = False
                .tbl_JournalFreetextType = lNode.tbl_JournalFreetextType
                If IsResponsibleUser() Then
                    .col_UserID = User.UserId
                    .tbl_User = Context.tbl_Users.SingleOrDefault(Function(u) u.col_ID = User.UserId)
                Else
                    .col_UserID = lJournal.col_UserID
                    .tbl_User = Context.tbl_Users.SingleOrDefault(Function(w) w.col_ID = lJournal.col_UserID)
                End If
                .col_CreatedByID = User.UserId
            End With

            Context.tbl_JournalFreeTexts.InsertOnSubmit(lNewRecord)

            Context.SubmitChanges()

            Return lNewRecord

        End Function

#End Region


        ''' <summary>
        ''' Only the journal, the type and the two user ids are set. pResponsibleID fills both the
        ''' responsible column and the owner column, and no date or creator is stamped.
        ''' </summary>
        Public Function CreateNewAttachment(pMedicalRecordId As Integer, pType As Integer, pResponsibleID As Integer) As tbl_JournalAttachment

            Dim lNewRecord = New tbl_JournalAttachment()
            With lNewRecord
                ' Single throws unless exactly one journal has pMedicalRecordId, so an unknown id
                ' stops the method before anything is queued.
                .tbl_Journal = (From j In Context.tbl_Journals Where j.col_ID = pMedicalRecordId).[Single]()
                .col_JournalAttachmentTypeID = pType
                .col_ResponsibleUserID = pResponsibleID
                .col_UserID = pResponsibleID
            End With

            Context.tbl_JournalAttachments.InsertOnSubmit(lNewRecord)

            Context.SubmitChanges()

            Return lNewRecord

        End Function


#End Region
    End Class

#End Region

End Class
