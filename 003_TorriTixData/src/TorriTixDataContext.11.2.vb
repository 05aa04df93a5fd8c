' Creates, updates and deletes rich-text documents attached to a form record, and lists template
' folders, all through the shared data context. Insert and update first turn merge code names into
' internal merge codes and then replace them with actual values. They then submit the context.
' Insert, update and delete all discard pending inserts and deletes if the submit fails, then
' rethrow. Insert and delete raise their event only after a successful submit. The template-based
' path asks the user for confirmation in a message box and then delegates to the insert.
Imports System.Data.Linq
Imports System.Windows.Forms
Imports System.Linq.Expressions
Imports System.Transactions
Imports TorriTix.Common.Bll
Imports TorriTix.Common
Imports TorriTix.Common.CommonTypes
Imports TorriTix.Common.Bll.Hospitalization
Imports TorriTix.Common.DevTypes
Imports DevExpress.XtraEditors
Imports Torritix.Security
Imports TorriTix.Journal.Bll.ControllerInstances

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

#Region " Document text functions "
    Partial Public NotInheritable Class RichTextDocumentMetaData

        Public Function GetTemplateFolders() As IEnumerable(Of tbl_RTFTemplateMetaData)
            ' Returns only folder rows of the _80200_Novinky letter type, ordered by ID and then
            ' by parent row ID, as a deferred query.
            Return (From t In Context.tbl_RTFTemplateMetaDatas Where t.col_IsFolder = True AndAlso t.col_StandardLetterTypeEnumID = StandardLetterType._80200_Novinky Order By t.col_ID, t.col_ParentRowID).AsEnumerable()
        End Function


        ''' <summary>
        ''' Insert document
        ''' </summary>
        ''' <returns>Returns an inserted record</returns>
        Public Function InsertDocument(ByVal pRTFDocumentContent As String, ByVal pTitle As String, ByVal pStandardLetterType As StandardLetterType, ByVal pFormRecord As FormRecord, Optional ByVal pAttachmentTypeId As Integer = 0) As tbl_RTFDocumentMetaData

            ' Preconditions: the form record must report values and must not be read-only;
            ' otherwise a TorriTixException with two localized error texts is thrown before
            ' anything is queued.
            If Not pFormRecord.HasValues Then Throw New TorriTixException(LanguageLib.GetErrorResText(ErrorsResKeys._30025_Function_Error) & " " & LanguageLib.GetErrorResText(ErrorsResKeys._30008_Parameter_IsNothing))
            If pFormRecord.ReadOnly Then Throw New TorriTixException(LanguageLib.GetErrorResText(ErrorsResKeys._30025_Function_Error) & " " & LanguageLib.GetErrorResText(ErrorsResKeys._30024_RecordIsReadOnly))

            Dim entityRecord As New tbl_RTFDocumentMetaData
            ' The new row is only queued here; nothing reaches the database until SubmitChanges,
            ' so every property set below is included in that one insert.
            Context.tbl_RTFDocumentMetaDatas.InsertOnSubmit(entityRecord)

            With entityRecord
                .col_Caption = pTitle
                ' FormId and RecordId are read through .Value, so both must hold values or this
                ' line throws.
                .col_FormID = pFormRecord.FormId.Value

                .col_RecID = pFormRecord.RecordId.Value
                .col_AnimalID = pFormRecord.AnimalId
                .col_CustomerID = pFormRecord.CustomerId
                .col_StandardLetterTypeEnum = pStandardLetterType
                .col_UserID = User.UserId
                ' Only medical-record forms get a department, taken from the journal with the same
                ' ID; SingleOrDefault leaves it Nothing when no journal matches.
                If pFormRecord.FormId = FormType._40_MedicalRecord Then .tbl_Department = (From mr In Context.tbl_Journals Where mr.col_ID = pFormRecord.RecordId Select mr.tbl_Department).SingleOrDefault

            End With

            ' insert document
            entityRecord.tbl_RTFDocumentContent = Context.RichText.RichTextDocumentContent.InsertDocumentText(pRTFDocumentContent)
            ' Names must become internal merge codes first, because the next step replaces merge
            ' codes, not names, with actual values.
            entityRecord.tbl_RTFDocumentContent.col_Text = MergeCodes.ChangeMergeCodeNamesToMergeCodes(entityRecord.tbl_RTFDocumentContent.col_Text)

            ' Values are filled into the entity's content text before the submit, so the stored
            ' text already holds them.
            Context.RichText.RichTextDocumentContent.ChangeMergeCodesIntoActualValues(entityRecord)
            Try
                Context.SubmitChanges()

                ' Insert attachment based on document

                Dim attachment As tbl_JournalAttachment = Nothing
                ' Runs after SubmitChanges so that entityRecord.col_ID holds the key of the stored
                ' row, which the attachment references; the caption is passed both as name and
                ' description.
                attachment = Context.JournalControllerInstance.JournalAttachment.CreateJournalAttachment(pFormRecord.RecordId.Value, _
                                                                                                         pAttachmentTypeId, _
                                                                                                         entityRecord.col_Caption, _
                                                                                                         True, _
                                                                                                         0, _
                                                                                                         entityRecord.col_Caption, _
                                                                                                         0, _
                                                                                                         0, _
                                                                                                         entityRecord.col_ID, _
                                                                                                         0)

            Catch ex As Exception
                ' Clears the pending inserts and deletes so that a later SubmitChanges on the
                ' shared context does not try to write the failed rows again.
                Context.RichText.DiscardInsertsAndDeletes(Context)
                Throw ex
            End Try
            ' Reached only when both the submit and the attachment creation succeeded; any
            ' exception leaves through the Throw above and skips the event.
            InvokeDocumentInsertedEvent(entityRecord)
            Return entityRecord ' Return an inserted record
        End Function

        ''' <summary>
        ''' Returns True on success and otherwise throws; the document must already have its content
        ''' loaded, because its text is rewritten in place.
        ''' </summary>
        Public Function UpdateDocument(ByVal pRTFDocument As tbl_RTFDocumentMetaData) As Boolean

            ' Change merge code names into internal merge codes

            pRTFDocument.tbl_RTFDocumentContent.col_Text = MergeCodes.ChangeMergeCodeNamesToMergeCodes(pRTFDocument.tbl_RTFDocumentContent.col_Text)

            ' Uses the same order as the insert: names to codes, then codes to values, then
            ' submit.
            Context.RichText.RichTextDocumentContent.ChangeMergeCodesIntoActualValues(pRTFDocument)
            Try
                Context.SubmitChanges()
            Catch ex As Exception
                Context.RichText.DiscardInsertsAndDeletes(Context)
                Throw ex
            End Try

            Return True
        End Function

        Partial Public Class StandardTextChangedArgs
        End Class

        ''' <summary>
        ''' Delete document
        ''' </summary>
        ''' <param name="pId">Id of document</param>
        ''' <returns>True if successful</returns>
        Public Function DeleteDocument(ByVal pId As Integer) As Boolean

            ' Zísání záznamu
            Dim rtfDocumentRecord = (From s In Context.tbl_RTFDocumentMetaDatas Where s.col_ID = pId)

            ' Smazání záznamu
            Context.tbl_RTFDocumentMetaDatas.DeleteAllOnSubmit(rtfDocumentRecord)


            ' Smazání obsahu
            Context.RichText.RichTextDocumentContent.DeleteDocument(rtfDocumentRecord.Single.col_ContentId.Value)

            ' ulození do uchovny
            Context.RichText.ChangeLogHelp.InsertChangeLogHelp(pId, "tbl_RTFDocumentMetaData", User.UserId, Now)
            ' The metadata delete, the content delete and the change-log row are all pending until
            ' here and are written together. The lookup's Single throws when no document has this
            ' ID.
            Try
                Context.SubmitChanges()
            Catch ex As Exception
                Context.RichText.DiscardInsertsAndDeletes(Context)
                Throw ex
            End Try
            ' Raised only after the delete has been stored.
            InvokeDocumentDeletedEvent(pId)
            Return True
        End Function


        ''' <summary>
        ''' Asks whether a new document based on this template should be created in the form
        ''' and creates it
        ''' </summary>
        ''' <param name="pTemplateId">Template Id</param>
        ''' <returns>Returns the Id of the document created based on the template in the form</returns>
        Public Function CreateDocumentBasedOnTemplateInForm(ByVal pTemplateId As Integer, ByVal pFormType As FormType, ByVal pFormRecordId As Integer) As Integer

            ' Get template
            Dim template = (From t In Context.tbl_RTFTemplateMetaDatas Where t.col_ID = pTemplateId).Single
            ' Caption, text and letter type are copied from the template, which Single requires to
            ' exist exactly once.
            Dim template_Caption As String = template.col_Caption
            Dim template_Text As String = template.tbl_RTFTemplateContent.col_Text
            Dim template_StandardLetterType As StandardLetterType = template.col_StandardLetterTypeEnumID

            ' Only the form type and record ID are set; animal and customer IDs stay at the
            ' FormRecord defaults when passed to InsertDocument.
            Dim newFormRecord As New FormRecord
            newFormRecord.FormId = pFormType
            newFormRecord.RecordId = pFormRecordId

            ' The question shows the enum member name of the letter type and the template caption;
            ' only a Yes answer creates a document.
            If XtraMessageBox.Show(String.Format(LanguageLib.GetStringsResText(StringsResKeys._00093_Question_Create_NewDocument_From_StandardText), _
                       [Enum].GetName(GetType(StandardLetterType), template_StandardLetterType), template_Caption), My.Application.Info.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                ' The attachment type argument is omitted, so the attachment is created with type
                ' 0.
                Dim newDocument = InsertDocument(template_Text, _
                                                 template_Caption, _
                                                 template_StandardLetterType, _
                                                 newFormRecord)
                Return newDocument.col_ID
            End If
            ' Integer.MinValue is returned when the user declines, so callers can tell this apart
            ' from a real document ID.
            Return Integer.MinValue

        End Function

#If False Then
        ''' <summary>
        ''' Delete documents whose caption contains the caption of a template
        ''' </summary>
        ''' <param name="pTemplateId">A template Id</param>
        ''' <returns>Returns true if successful</returns>
        Public Function DeleteDocumentBasedOnTemplateInForm(ByVal pTemplateId As Integer, _
                                                             ByVal pFormType As FormType, ByVal pFormRecordId As Integer) As Boolean
            ' The result is never changed below, so the method returns True even when deletions
            ' fail.
            Dim result As Boolean = True

            ' Get template
            Dim template = (From t In Context.tbl_RTFTemplateMetaDatas Where t.col_ID = pTemplateId).Single

            ' Get documents whose caption contains the template caption
            Dim documents = From d In Context.tbl_RTFDocumentMetaDatas _
                            Where d.col_Caption.Contains(template.col_Caption) _
                            AndAlso d.col_FormID = pFormType _
                            AndAlso d.col_RecID = pFormRecordId _
                            Select d

            ' The query filters on caption text, form and record. Every document of this form
            ' record whose caption contains the template caption is offered.
            For Each document In documents

                ' Caption and type are read before any deletion so that the messages can still
                ' show them.
                Dim documentCaption As String = document.col_Caption
                Dim documentStandardLetterType As StandardLetterType = document.col_StandardLetterTypeEnum


                ' Each matching document gets its own confirmation, so the user can keep some and
                ' delete others.
                If XtraMessageBox.Show(String.Format(LanguageLib.GetStringsResText(StringsResKeys._00094_Question_Delete_Document_based_on_StandardText), _
                                                   [Enum].GetName(GetType(StandardLetterType), documentStandardLetterType), documentCaption), My.Application.Info.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                    ' A failed deletion shows a message and the loop continues with the next
                    ' document.
                    Try
                        ' Delete document in the form
                        DeleteDocument(document.col_ID)

                    Catch ex As Exception
                        ' The failure message names the document by caption only.
                        XtraMessageBox.Show(String.Format(LanguageLib.GetErrorResText(ErrorsResKeys._02001_Erase_Failed_Description), documentCaption), My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    End Try
                End If

            Next
            Return result

        End Function

        ''' <summary>
        ''' Returns documents of the customer that are not yet printed, marking each one as printed
        ''' by the current user at the current time.
        ''' </summary>
        Public Function GetUnprintedDocumentsForClient(ByVal pCustomerId As Integer) As IEnumerable(Of tbl_RTFDocumentMetaData)
            Dim lssDocuments = From d In Context.tbl_RTFDocumentMetaDatas Where d.col_CustomerID = pCustomerId And d.col_IsPrinted = False


            ' The flags are set on tracked entities and are stored only when the context is next
            ' submitted.
            For Each document In lssDocuments
                With document
                    .col_IsPrinted = True
                    .col_PrintDate = Now
                    .col_PrintedBy = User.UserId
                End With
            Next
            ' Returns the same query, so enumerating the result runs it again.
            Return lssDocuments.AsEnumerable()
        End Function
#End If

    End Class
#End Region
End Class
