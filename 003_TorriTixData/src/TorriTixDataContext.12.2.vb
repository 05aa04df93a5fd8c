' Supplies the event arguments and handler delegates used when the selected standard text of the
' rich-text document metadata changes, and turns a template's rich text into a finished document
' by substituting merge codes. StandardTextChangedArgs snapshots the metadata's current item id
' when it is built, so a handler that rejects the switch can call Cancel to pass that earlier id
' back through the same context. The merge routine cleans the template text, then walks the global
' merge code list in order, asks for each present code's value and replaces every occurrence in
' the document.
Option Explicit On
Option Strict On

Imports System.Linq.Expressions

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

#Region "custom code. put your customizations in here."
    Partial Public NotInheritable Class RichTextDocumentMetaData

        Partial Public Class StandardTextChangedArgs


            ''' <summary>
            ''' Must be constructed before the metadata's CurrentItemId moves to the new item,
            ''' because the previous id is read right here; built afterwards, Cancel would hand back
            ''' the new id instead of the old one. ItemId is the incoming document id and may be
            ''' Nothing.
            ''' </summary>
            Public Sub New(ByRef Context As TorriTixDataContext, ByVal ItemId As Integer?, ByVal IsReadOnly As Boolean)
                ' The stored context is the one Cancel later goes through, so cancellation reaches
                ' the same metadata the old id was read from.
                Me.m_DbContext = Context
                m_OldStandardTextId = Context.RichText.RichTextDocumentMetaData.CurrentItemId
                m_CurrentDocumentId = ItemId
                m_ReadOnly = IsReadOnly
            End Sub

            ''' <summary>
            ''' If Standardtext changing failed, change back to old standartext.
            ''' </summary>
            Public Sub Cancel()
                ' Sends the id captured at construction, not the current one, so repeated Cancel
                ' calls all send the same value.
                m_DbContext.RichText.RichTextDocumentMetaData.CancelCurrentItemChangedEvent(m_OldStandardTextId)
            End Sub

            ' Reader properties
            Public ReadOnly Property ItemId() As Integer?
                Get
                    ' Nullable, so it is Nothing when the caller passed no document id; handlers
                    ' need to check HasValue before using it.
                    Return Me.m_CurrentDocumentId
                End Get
            End Property
            ''' <summary>
            ''' Brackets escape the ReadOnly keyword so the property can carry that name; callers
            ''' reference it as e.ReadOnly.
            ''' </summary>
            Public ReadOnly Property [ReadOnly]() As Boolean
                Get
                    Return Me.m_ReadOnly
                End Get
            End Property
        End Class

            ''' <summary>
            ''' standartext changed!
            ''' </summary>
            Public Delegate Sub SelectedItemChangedEventHandler(ByVal sender As Object, ByVal e As StandardTextChangedArgs)

            ''' <summary>
            ''' standartext changed cancelled
            ''' </summary>
            Public Delegate Sub SelectedItemChangedCancelledEventHandler(ByVal sender As Object, ByVal e As EventArgs)

            ''' <summary>
            ''' Deletion carries only plain EventArgs, so handlers get no id of the removed
            ''' document, while insertion reuses StandardTextChangedArgs with its new id, read-only
            ''' flag and Cancel.
            ''' </summary>
            Public Delegate Sub DocumentDeletedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
            Public Delegate Sub DocumentInsertedEventHandler(ByVal sender As Object, ByVal e As StandardTextChangedArgs)


        End Class

        Partial Public NotInheritable Class RichTextTemplateContent

#If False Then
            Public Sub New(ByVal DbContext As TorriTixDataContext)
                Me.Context = DbContext
            End Sub

            Public Property TemplateContentTemplateId() As Integer
                Get
                    Return m_TemplateContentTemplateId
                End Get
                Set(ByVal value As Integer)
                    m_TemplateContentTemplateId = value
                End Set
            End Property
            Public Function GetTemplateContentEmptyTemplate() As String
                Return My.Settings.Torritix_StandardTextEmptyContentTemplate
            End Function

            Public Function GetTemplateContents() As IEnumerable(Of tbl_RTFTemplateContent)
                Return (From c In Context.tbl_RTFTemplateContents Join g In Context.tbl_RTFTemplateMetaDatas On c.col_ID Equals g.col_ContentID Select c)
            End Function
            ''' <summary>
            ''' Get richtext template content by its id. If not exists, return an empty one from the empty content template.
            ''' </summary>
            Public Function GetTemplateContentById(Optional ByVal pTemplateMetDataId As Integer = 1, Optional ByVal RefreshAll As Boolean = False, Optional ByVal pReadOnly As Boolean = False) As tbl_RTFTemplateContent

                ' if anything is updated, refresh it before getting the data...
                If RefreshAll Then
                    For i = Context.GetChangeSet.Updates.Count - 1 To 0 Step -1

                        If TypeOf Context.GetChangeSet.Updates.Item(i) Is tbl_RTFTemplateContent Then
                            Dim modifiedContent = CType(Context.GetChangeSet.Updates.Item(i), tbl_RTFTemplateContent)

                            Context.Refresh(System.Data.Linq.RefreshMode.OverwriteCurrentValues, modifiedContent)
                        End If
                    Next
                End If
                ' retrieve data by its metadata id.
                Dim tItems = (From c In Context.tbl_RTFTemplateContents Join g In Context.tbl_RTFTemplateMetaDatas On c.col_ID Equals g.col_ContentID Where g.col_ID = pTemplateMetDataId Select c)
                If tItems.Count = 1 Then
                    Dim tStandardtext As tbl_RTFTemplateContent = tItems.Single
                    tStandardtext.col_Text = TorriTix.Common.Bll.MergeCodes.ChangeMergeCodesToMergeCodeNames(tStandardtext.col_Text)

                    If pReadOnly Then
                        tStandardtext.ReadOnly = True
                    Else
                        tStandardtext.ReadOnly = False
                    End If

                    Return tStandardtext
                End If
                ' if not exists, create one.
                Return GetEmptyTemplateContent()

            End Function

            ''' <summary>
            ''' Insert a new client standardtext content
            ''' </summary>
            Public Function GetNewTemplateContent() As tbl_RTFTemplateContent
                Dim newContent As New tbl_RTFTemplateContent
                With newContent
                    .col_Text = GetTemplateContentEmptyTemplate()
                    .col_UserID = Security.User.UserId
                End With
                Context.tbl_RTFTemplateContents.InsertOnSubmit(newContent)
                Return newContent

            End Function
            ''' <summary>
            ''' Insert new template and relate content to that parent text.
            ''' (You must insert new content before calling this function.)
            ''' </summary>
            Public Function InsertTemplateContent(ByVal pNewTemplateContent As tbl_RTFTemplateContent, ByVal pCurrentStandardTexctGroupId As Integer) As Integer
                With Context
                    .tbl_RTFTemplateContents.InsertOnSubmit(pNewTemplateContent)
                    .SubmitChanges()
                End With
                Return Context.RichText.RichTextTemplateMetaData.AddTemplateFromParentNodeForContent(pCurrentStandardTexctGroupId, pNewTemplateContent.col_ID)
            End Function

            ''' <summary>
            ''' Insert a new content with the given text.
            ''' </summary>
            Public Function InsertContent(ByVal pNewContent As String) As tbl_RTFTemplateContent
                Dim newContent As New tbl_RTFTemplateContent
                With newContent
                    .col_Text = pNewContent
                    .col_UserID = Security.User.UserId
                End With
                Context.tbl_RTFTemplateContents.InsertOnSubmit(newContent)
                Return newContent
            End Function

            ''' <summary>
            ''' Get empty template
            ''' </summary>
            Public Function GetEmptyTemplateContent() As tbl_RTFTemplateContent
                Dim newContent As New tbl_RTFTemplateContent
                With newContent
                    .col_Text = GetTemplateContentEmptyTemplate()
                    .col_UserID = Security.User.UserId
                End With
                Return newContent
            End Function

            Private Function NewTemplateContent() As Integer
                Dim newContent As New tbl_RTFTemplateContent
                With newContent
                    .col_Text = GetTemplateContentEmptyTemplate()
                    .col_UserID = Security.User.UserId
                End With
                Context.tbl_RTFTemplateContents.InsertOnSubmit(newContent)
                Context.SubmitChanges()
                Return newContent.col_ID
            End Function

            ''' <summary>
            ''' Change merge codes into real values
            ''' </summary>
            Public Function ChangeMergeCodesIntoActualValues(ByVal pDocument As String, ByVal pRecord As tbl_Journal) As String

                ' clean text from shit
                pDocument = Common.Bll.MergeFieldsCleaner.CleanDocument(pDocument, "\{", "\}")

                Dim rtfString As String

                For i = 0 To Common.Bll.MergeCodes.Count - 1
                    Dim item As Common.Bll.MergeCode = Common.Bll.MergeCodes.Item(i)

                    If pDocument.Contains(item.Id) Then
                        ' get actual field value but back to its original code type.
                        Dim actualValue = GetActualMergeFieldValue(item, pDocument, pRecord)
                        ' check if the actual value isn't rtf containing text and when yes: make sure the rtf string is removed (else: text will be doubled).
                        If actualValue IsNot Nothing Then
                            If Not actualValue.Contains("\f1\par\pard\plain\ql\sa192") Then
                                rtfString = Common.Bll.MergeFieldsCleaner.GetRtfString(actualValue)
                            Else
                                rtfString = actualValue
                            End If
                            ' replace
                            pDocument = pDocument.Replace(item.Id, rtfString)
                        End If
                    End If
                Next

                Return pDocument
            End Function
#End If
            ''' <summary>
            ''' Returns the template text with each merge code whose value is found replaced by RTF;
            ''' a code whose value comes back as Nothing stays in the text unchanged. Department is
            ''' required; the other sources default to Nothing, an empty report title and showing
            ''' the recipient, and are all passed straight on to GetActualMergeFieldValue. pTemplate
            ''' must not be Nothing, since its col_Text is read at once.
            ''' </summary>
            Public Function ChangeMergeCodesIntoActualValues(ByVal pTemplate As tbl_RTFTemplateContent, ByVal pDepartment As tbl_Department, Optional ByVal pAccountClient As tbl_AccountClient = Nothing, Optional ByVal pCustomer As tbl_Customer = Nothing, Optional ByVal pAnimal As tbl_Animal = Nothing, Optional ByVal pUser As tbl_User = Nothing, Optional ByVal pReportTitle As String = "", Optional ByVal pShowRecipient As Boolean = True) As String
                Dim document As String = String.Empty
                ' clean text from shit
                document = Common.Bll.MergeFieldsCleaner.CleanDocument(pTemplate.col_Text, "\{", "\}")

                ' Assigned in both branches below before each use, so no value carries over from
                ' one code to the next.
                Dim rtfString As String

                ' Codes are processed in list order and each one sees the document as already
                ' changed by earlier ones, so a value that itself contains a later code's Id gets
                ' replaced as well. With an empty list the loop body never runs and the cleaned
                ' text is returned as is.
                For i = 0 To Common.Bll.MergeCodes.Count - 1
                    Dim item As Common.Bll.MergeCode = Common.Bll.MergeCodes.Item(i)

                    ' The value lookup happens once per code that is present, however many times
                    ' that code appears; the whole current document is passed along too.
                    If document.Contains(item.Id) Then
                        ' get actual field value but back to its original code type.
                        Dim actualValue = GetActualMergeFieldValue(item, document, pDepartment, pAccountClient, pCustomer, pAnimal, pUser, pReportTitle, pShowRecipient)
                        ' check if the actual value isn't rtf containing text and when yes: make sure the rtf string is removed (else: text will be doubled).
                        If actualValue IsNot Nothing Then
                            If Not actualValue.Contains("\line") AndAlso Not actualValue.Contains("\u") Then
                                rtfString = Common.Bll.MergeFieldsCleaner.GetRtfString(actualValue)
                            Else
                                rtfString = actualValue
                            End If
                            ' replace
                            document = document.Replace(item.Id, rtfString)
                        End If
                    End If
                Next

                Return document
            End Function
        End Class


#End Region

End Class
