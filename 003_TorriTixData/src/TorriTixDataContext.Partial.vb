' Stores rich-text documents against a form record. InsertDocument checks the record, adds a
' metadata row and its content row, turns merge-code names into codes and then into actual values,
' and submits. It then links the new document to a journal attachment and raises an inserted
' event. The read methods narrow metadata by the permission, animal, customer, record and
' letter-type options in the filter. Update and delete use the same pattern of submitting or
' discarding changes. All work goes through the shared Context, so the changes pending there are
' submitted or discarded together.
Imports System.Windows.Forms
Imports Torritix.Common
Imports Torritix.Common.DevTypes
Imports Torritix.Common.Bll
Imports Torritix.Common.Resources

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class RichTextDocumentMetaData
        Implements IDisposable

#If False Then
        ''' <summary>
        ''' Each filter narrows the previous query, and a filter applies only when the record holds
        ''' the matching id. A missing animal or customer id therefore widens the result rather than
        ''' emptying it.
        ''' </summary>
        Public Function GetDocumentMetaDataForFormRecord(pFormRecord As FormRecord, pFilter As FormRecordFilter) As IEnumerable(Of tbl_RTFDocumentMetaData)
            Dim CanUseFormRecord = pFormRecord.RecordId.HasValue
            Dim result As IEnumerable(Of tbl_RTFDocumentMetaData) = From s In Context.tbl_RTFDocumentMetaDatas

            ' A record without a RecordId gets a filter that matches nothing, so callers get an
            ' empty sequence rather than Nothing.
            If Not CanUseFormRecord Then
                result = From s In result
                         Where s.col_RecID = Integer.MinValue 'so returns empty
                Return result.AsEnumerable
            End If

            ' AccessGranted limits the rows to those owned by the current user.
            If pFilter.UserPermission = FormRecordFilter.RecordPermissions.AccessGranted Then
                result = From s In result Where s.col_UserID.Equals(Security.User.UserId)
            End If

            If pFilter.Animal AndAlso pFormRecord.AnimalId.HasValue Then result = From s In result Where s.col_AnimalID = pFormRecord.AnimalId
            If pFilter.Customer AndAlso pFormRecord.CustomerId.HasValue Then result = From s In result Where s.col_CustomerID = pFormRecord.CustomerId

            If pFilter.Record AndAlso pFormRecord.RecordId.HasValue AndAlso pFormRecord.FormId.HasValue Then
                result = From s In result Where s.col_RecID = pFormRecord.RecordId.Value
                result = From s In result Where s.col_FormID = pFormRecord.FormId.Value
            End If

            ' Length is used as the condition, so this filter applies only to a non-empty list of
            ' letter types.
            If pFilter.DocumentTypes AndAlso pFormRecord.UseStandarLetterTypes IsNot Nothing AndAlso pFormRecord.UseStandarLetterTypes.Length Then result = From s In result Where pFormRecord.UseStandarLetterTypes.Contains(s.col_StandardLetterTypeEnumID)

            ' When the record lacks values, Integer.MinValue on both columns empties the result
            ' after all the other filters were built.
            If Not pFormRecord.HasValues Then
                result = From s In result Where s.col_RecID = Integer.MinValue
                result = From s In result Where s.col_FormID = Integer.MinValue 'Make sure no results are given. 
            End If

            ' These are stored so ApplyReadOnlyBusinessRules can consult the current filter and
            ' record for each row.
            m_Filter = pFilter
            m_FormRecord = pFormRecord

            For Each r In result
                ApplyReadOnlyBusinessRules(r)
            Next

            ' Enumerable.OrderByDescending is a stable sort. After the three passes, rows come
            ' newest col_RDate first, with ties ordered by col_RecID and then by col_FormID, all
            ' descending.
            result = result.OrderByDescending(Function(w) w.col_FormID)
            result = result.OrderByDescending(Function(w) w.col_RecID)
            result = result.OrderByDescending(Function(w) w.col_RDate)
            Return result.AsEnumerable
        End Function

        ''' <summary>
        ''' SingleOrDefault gives Nothing for an unknown id and throws when more than one row has
        ''' that id.
        ''' </summary>
        Public Function GetDocumentMetaDataById(ByVal pId As Integer) As tbl_RTFDocumentMetaData
            Dim result = (From d In Context.tbl_RTFDocumentMetaDatas
                         Where d.col_ID = pId
                         Select d).SingleOrDefault
            ApplyReadOnlyBusinessRules(result)
            Return result
        End Function

        Public Function GetDocumentContentByMetaId(ByVal pId As Integer) As tbl_RTFDocumentContent
            ' The metadata row is resolved first, then the content is loaded by its col_ContentId.
            Dim contentId As Integer = Me.GetDocumentMetaDataById(pId).col_ContentId
            Return Context.RichText.RichTextDocumentContent.GetDocumentTextById(contentId)
        End Function


        Public Function GetTemplateFolders() As IEnumerable(Of tbl_RTFTemplateMetaData)
            ' Returns folders plus rows typed as standard letters or templates, ordered by id and
            ' then by parent row id.
            Dim templates = From t In Context.tbl_RTFTemplateMetaDatas
                            Where t.col_IsFolder = True OrElse t.col_StandardLetterTypeEnumID = RichTextTemplate.StandardLetters OrElse t.col_StandardLetterTypeEnumID = RichTextTemplate.Templates
                            Order By t.col_ID, t.col_ParentRowID
                            Select t
            Return templates.AsEnumerable
        End Function
#End If

        ''' <summary>
        ''' pAttachmentTypeId and pTemplateMetaId are passed on to the journal attachment, and both
        ''' default to 0.
        ''' </summary>
        Public Function InsertDocument(ByVal pRTFDocumentContent As String, ByVal pTitle As String, ByVal pStandardLetterType As RichTextTemplate, ByVal pFormRecord As FormRecord, Optional ByVal pAttachmentTypeId As Integer = 0, Optional ByVal pTemplateId As Integer = 0, Optional pTemplateMetaId As Integer = 0) As tbl_RTFDocumentMetaData
            ' Both guards run before any row is added to the context, so a rejected call leaves
            ' nothing pending.
            If Not pFormRecord.HasValues Then Throw New TorriTixException($"{ErrorsRes.CannotInsertDocument} {ErrorsRes.NoCurrentRecord}")
            If pFormRecord.ReadOnly Then Throw New TorriTixException($"{ErrorsRes.CannotInsertDocument} {ErrorsRes.CurrentRecordIsReadOnly}")
            Dim tr As New tbl_RTFDocumentMetaData
            ' The row is queued before its fields are set; nothing is written until SubmitChanges.
            Context.tbl_RTFDocumentMetaDatas.InsertOnSubmit(tr)
            With tr
                .col_Caption = pTitle
                ' FormId and RecordId are unwrapped with .Value, so a record without them throws
                ' here.
                .col_FormID = pFormRecord.FormId.Value
                .col_RecID = pFormRecord.RecordId.Value
                .col_AnimalID = pFormRecord.AnimalId
                .col_CustomerID = pFormRecord.CustomerId
                .col_StandardLetterTypeEnum = pStandardLetterType
                .col_UserID = Torritix.Security.User.UserId
                ' Journal documents take the department of their journal row. SingleOrDefault
                ' leaves the department as Nothing when no journal row matches.
                If pFormRecord.FormId = FormType.formJournal Then
                    .tbl_Department = (From mr In Context.tbl_Journals Where mr.col_ID = pFormRecord.RecordId Select mr.tbl_Department).SingleOrDefault
                End If
            End With
            tr.tbl_RTFDocumentContent = Context.RichText.RichTextDocumentContent.InsertDocumentText(pRTFDocumentContent)
            ' Merge-code names are converted to codes first, so the next call finds codes it can
            ' replace with values for this row.
            tr.tbl_RTFDocumentContent.col_Text = MergeCodes.ChangeMergeCodeNamesToMergeCodes(tr.tbl_RTFDocumentContent.col_Text)
            Context.RichText.RichTextDocumentContent.ChangeMergeCodesIntoActualValues(tr)
            Try
                ' The attachment is created after the submit, so it can reference the new row's
                ' col_ID.
                Context.SubmitChanges()
                Dim ja As tbl_JournalAttachment = Nothing
                ja = Context.JournalControllerInstance.JournalAttachment.CreateJournalAttachment(pFormRecord.RecordId.Value, pAttachmentTypeId, tr.col_Caption, True, 0, tr.col_Caption, pTemplateMetaId, 0, tr.col_ID, 0)
            Catch ex As Exception
                ' On any failure, inserts and deletes pending in the context are discarded and the
                ' exception propagates.
                Context.RichText.DiscardInsertsAndDeletes(Context)
                Throw ex
            End Try
            ' The event fires only after both the submit and the attachment have succeeded.
            InvokeDocumentInsertedEvent(tr)
            Return tr
        End Function

#If False Then
        Public Function UpdateDocument(ByVal pRTFDocument As tbl_RTFDocumentMetaData) As Boolean
            ' This is the same two-step merge-code conversion as InsertDocument, applied to the
            ' edited content before submitting.
            pRTFDocument.tbl_RTFDocumentContent.col_Text = MergeCodes.ChangeMergeCodeNamesToMergeCodes(pRTFDocument.tbl_RTFDocumentContent.col_Text)
            Context.RichText.RichTextDocumentContent.ChangeMergeCodesIntoActualValues(pRTFDocument)
            Try
                Context.SubmitChanges()
            Catch ex As Exception
                Context.RichText.DiscardInsertsAndDeletes(Context)
                Throw ex
            End Try
            Return True
        End Function

        Public Function DeleteDocument(ByVal pId As Integer) As Boolean
            Dim selection = From s In Context.tbl_RTFDocumentMetaDatas
                            Where s.col_ID = pId
                            Select s
            ' Single throws unless exactly one row has pId. The content is removed through its
            ' col_ContentId before the shared submit.
            Context.tbl_RTFDocumentMetaDatas.DeleteAllOnSubmit(selection)
            Context.RichText.RichTextDocumentContent.DeleteDocument(selection.Single.col_ContentId.Value)
            Try
                Context.SubmitChanges()
            Catch ex As Exception
                Context.RichText.DiscardInsertsAndDeletes(Context)
                Throw ex
            End Try
            ' The deleted event fires only when the submit succeeds.
            InvokeDocumentDeletedEvent(pId)
            Return True
        End Function

        ''' <summary>
        ''' Returns the new document's id, or Integer.MinValue when the user does not answer Yes.
        ''' </summary>
        Public Function CreateDocumentBasedOnTemplateInForm(ByVal pTemplateId As Integer, ByVal pFormType As FormType, ByVal pFormRecordId As Integer) As Integer
            Dim rt As tbl_RTFTemplateMetaData = (From t In Context.tbl_RTFTemplateMetaDatas Where t.col_ID = pTemplateId Select t).Single
            Dim headerText As String = rt.col_Caption
            Dim rtfTemplateText As String = rt.tbl_RTFTemplateContent.col_Text
            Dim srt As RichTextTemplate = CType(rt.col_StandardLetterTypeEnumID, RichTextTemplate)
            ' Only the form type and record id are set, so InsertDocument's HasValues check
            ' decides whether this record can take the document.
            Dim fr As New FormRecord With {
                .FormId = pFormType,
                .RecordId = pFormRecordId
            }
            If DevExpress.XtraEditors.XtraMessageBox.Show(String.Format(StringsRes.ConfirmAddingXOfTypeY, [Enum].GetName(GetType(RichTextTemplate), srt), rt.col_Caption), My.Application.Info.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return Integer.MinValue
            Dim result = InsertDocument(rtfTemplateText, headerText, srt, fr)
            Return result.col_ID
        End Function
#End If
    End Class

End Class
