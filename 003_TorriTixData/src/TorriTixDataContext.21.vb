' Merge codes in rich-text template documents are replaced by values taken from journal, animal,
' customer, department and appointment records, and template content rows are loaded, created and
' queued for insert through the shared Context. Loading resolves content through its metadata row
' and falls back to an unsaved empty template. Some create methods only queue an insert, so the
' row gets its ID on a later SubmitChanges. The merge methods first clean the document with
' MergeFieldsCleaner and then replace each merge code they find.
Option Strict On

Imports System
Imports System.Data.Linq
Imports System.Linq
Imports System.Data.Linq.SqlClient
Imports System.Reflection
Imports Torritix.Common
Imports Torritix.Common.DevTypes
Imports Torritix.Common.Bll
Imports Torritix.AppConfig
Imports Torritix.Security
Imports System.Linq.Expressions
Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class RichTextTemplateContent
        Implements IDisposable

#Region " Templates "

#Region " Template Content "

        ''' <summary>
        ''' Content is found through its metadata row, so the ID passed in is a metadata ID (default
        ''' 1), not a content ID. With RefreshAll, pending edits to any content entity are discarded
        ''' first by reloading database values.
        ''' </summary>
        Public Function GetTemplateContentById(Optional pTemplateMetDataId As Int32 = 1, Optional RefreshAll As Boolean = False, Optional pReadOnly As Boolean = False) As tbl_RTFTemplateContent
            Dim t As tbl_RTFTemplateContent = Nothing
            If RefreshAll Then
                ' GetChangeSet is read again on each pass and a refreshed entity can drop out of
                ' Updates, so counting down keeps the remaining indices valid.
                For i = Context.GetChangeSet.Updates.Count - 1 To 0 Step -1
                    If TypeOf Context.GetChangeSet.Updates(i) Is tbl_RTFTemplateContent Then
                        t = DirectCast(Context.GetChangeSet.Updates(i), tbl_RTFTemplateContent)
                        Context.Refresh(RefreshMode.OverwriteCurrentValues, t)
                    End If
                Next

            End If

            t = (From c In Context.tbl_RTFTemplateContents
                 Join g In Context.tbl_RTFTemplateMetaDatas On g.col_ContentID Equals c.col_ID
                 Where g.col_ID = pTemplateMetDataId
                 Select c).FirstOrDefault
            If t IsNot Nothing Then
                ' This rewrites the text of the loaded entity, so the stored merge codes appear as
                ' names to the caller.
                t.col_Text = MergeCodes.ChangeMergeCodesToMergeCodeNames(t.col_Text)
                If pReadOnly Then
                    t.ReadOnly = True
                Else
                    t.ReadOnly = False
                End If
                Return t
            Else
                ' The fallback is not queued for insert and has no database ID.
                Return GetEmptyTemplateContent()
            End If

        End Function


        ''' <summary>
        ''' The new row is only queued for insert, so col_ID stays unset until the context's
        ''' SubmitChanges runs.
        ''' </summary>
        Public Function GetNewTemplateContent() As tbl_RTFTemplateContent

            Dim t As New tbl_RTFTemplateContent
            With t

                .col_Text = GetTemplateContentEmptyTemplate()

                .col_UserID = User.UserId
            End With
            Context.tbl_RTFTemplateContents.InsertOnSubmit(t)

            Return t

        End Function

        Public Function InsertTemplateContent(pNewTemplateContent As tbl_RTFTemplateContent, pCurrentStandardTexctGroupId As Int32) As Int32
            With Context
                .tbl_RTFTemplateContents.InsertOnSubmit(pNewTemplateContent)
                ' SubmitChanges writes every pending change in the context, not only this row, and
                ' it fills in the generated col_ID that the next line needs.
                .SubmitChanges()
            End With

            ' The saved content is attached to metadata under the given standard text group, and
            ' the value returned is whatever that call returns.
            Return Context.RichText.RichTextTemplateMetaData.AddTemplateFromParentNodeForContent(pCurrentStandardTexctGroupId, pNewTemplateContent.col_ID)
        End Function

        Public Function InsertContent(pNewContent As String) As tbl_RTFTemplateContent
            Dim t As New tbl_RTFTemplateContent
            With t
                .col_Text = pNewContent
                .col_UserID = User.UserId

            End With
            ' This only queues the row for insert, so nothing is written until the caller submits.
            Context.tbl_RTFTemplateContents.InsertOnSubmit(t)
            Return t
        End Function

        Public Function GetEmptyTemplateContent() As tbl_RTFTemplateContent


            Dim t As New tbl_RTFTemplateContent
            With t

                .col_Text = GetTemplateContentEmptyTemplate()

                .col_UserID = User.UserId
            End With

            Return t
        End Function

        ''' <summary>
        ''' Unlike GetNewTemplateContent, this submits at once so that the generated ID can be
        ''' returned.
        ''' </summary>
        Private Function NewTemplateContent() As Int32

            Dim t As New tbl_RTFTemplateContent
            With t

                .col_Text = GetTemplateContentEmptyTemplate()

                .col_UserID = User.UserId
            End With
            Context.tbl_RTFTemplateContents.InsertOnSubmit(t)
            Context.SubmitChanges()

            Return t.col_ID
        End Function


        Public Function ChangeMergeCodesIntoActualValues(pDocument As String, pRecord As tbl_Journal) As String

            'Cleani first
            pDocument = MergeFieldsCleaner.CleanDocument(pDocument, "\{", "\}")
            'Now for the merge code processing
            For Each code In MergeCodes.GetMergeCodes
                ' Replace swaps every occurrence of the code, so a code that appears several times
                ' is resolved only once.
                If pDocument.Contains(code.Id) Then
                    Dim str As String = GetActualMergeFieldValue(code, pDocument, pRecord)
                    ' When the value is Nothing, the code is left in the document as written.
                    If str IsNot Nothing Then
                        Dim value As String
                        ' A value that already holds this RTF paragraph run counts as finished
                        ' RTF. Any other value is escaped by GetRtfString so that it cannot break
                        ' the document's markup.
                        If str.Contains("\f1\par\pard\plain\ql\sa192") Then
                            value = str
                        Else
                            value = MergeFieldsCleaner.GetRtfString(str)
                        End If

                        pDocument = pDocument.Replace(code.Id, value)
                    End If
                End If

            Next
            Return pDocument
        End Function


        Public Function ChangeMergeCodesIntoActualValuesMail(pDocument As String, pAnimal As tbl_Animal, pCustomer As tbl_Customer, pJournal As tbl_Journal, pAppointemnt As tbl_RosterAppointment) As String

            'Cleani first
            pDocument = MergeFieldsCleaner.CleanDocument(pDocument, "\{", "\}")
            'Now for the merge code processing
            For Each code In MergeCodes.GetMergeCodes
                If pDocument.Contains(code.Id) Then
                    Dim actualValue As String = GetActualMergeFieldValue(code, pDocument, pAnimal, pCustomer, pJournal, pAppointemnt)
                    ' There is no Nothing check or RTF escaping here. String.Replace removes the
                    ' code when actualValue is Nothing, and inserts any other text exactly as
                    ' returned.
                    pDocument = pDocument.Replace(code.Id, actualValue)

                End If
            Next

            Return pDocument
        End Function


        Public Function ChangeMergeCodesIntoActualValues(pTemplate As String, pDepartment As tbl_Department, Optional pAccountClient As tbl_AccountClient = Nothing, Optional pCustomer As tbl_Customer = Nothing, Optional pAnimal As tbl_Animal = Nothing, Optional pUser As tbl_User = Nothing, Optional pReportTitle As String = "", Optional pShowRecipient As Boolean = True, Optional pReportNumber As String = "", Optional pReportAccountingDate As String = "", Optional pHeaderType As RichTextTemplate = Nothing, Optional pJournal As tbl_Journal = Nothing) As String
            Dim document As String = String.Empty
            If pTemplate Is Nothing Then
                ' A missing template still produces a document, which is this message, so callers
                ' get readable text instead of an exception.
                document = "Bad or Missing Template Definition. Check your Templates and ensure that not the wrong folder has been defined as a header or footer template."
            Else
                'This is a special case for Norway where an alternate header template is used for Cash Sales
                If Settings.Enterprise.CountryCode = "no" AndAlso Not Settings.Enterprise.UsePosModuleOption AndAlso pHeaderType = RichTextTemplate.CashSaleTemplateFolderid Then
                    ' This runs only for Norwegian enterprises that do not use the POS module, and
                    ' only when the cash-sale header folder is requested.
                    pTemplate = CheckMergeCodesForCashSale(pTemplate)
                End If
                'Cleani first
                document = MergeFieldsCleaner.CleanDocument(pTemplate, "\{", "\}")
            End If
            'Now for the merge code processing
            For Each code In MergeCodes.GetMergeCodes
                If document.Contains(code.Id) Then
                    Dim str As String = GetActualMergeFieldValue(code, document, pDepartment, pAccountClient, pCustomer, pAnimal, pUser, pReportTitle, pShowRecipient, pReportNumber, pReportAccountingDate, pHeaderType, pJournal)
                    If str IsNot Nothing Then
                        Dim value As String
                        If str.Contains("\line") OrElse str.Contains("\u") Then
                            value = str
                        Else
                            value = MergeFieldsCleaner.GetRtfString(str)
                        End If

                        document = document.Replace(code.Id, value)
                    End If
                End If

            Next
            Return document
        End Function

#End Region 'Content

#Region " Meta Data "

#End Region

#End Region

    End Class


End Class
