' Template metadata rows form a folder tree linked by col_ParentRowID, and
' RichTextTemplateMetaData keeps that tree consistent. It deletes subtrees bottom-up, and it
' passes a parent's letter type and department access rights down to its children.
' EntityPropertyChanged drives the propagation: a change of parent copies type and rights from the
' new parent, and a change of type pushes it to the direct children. RichTextTemplatePrices reads
' price journal rows linked to a template through col_TriggerTemplateId and returns them ordered
' by price text.
Imports System.ComponentModel
Imports System.Linq.Expressions
Imports TorriTix.Common.DevTypes
Imports pvStdLib.Common
Imports TorriTix.Common.CommonHelper
Imports TorriTix.Common

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class RichTextTemplateMetaData

#Region "Delete Template"

        ''' <summary>
        ''' Removes every row below pTemplateFolderId but not the folder row itself. Returns False
        ''' only when a SubmitChanges at this level or below throws, and the exception is swallowed.
        ''' </summary>
        Public Function DeleteTemplateFolderChildrenById(pTemplateFolderId As Integer) As Boolean

            ' Only direct children are selected, so deeper levels are reached by recursion. The
            ' query is deferred and runs again when DeleteAllOnSubmit enumerates it.
            Dim vItemsToDelete = From g In Me.Context.tbl_RTFTemplateMetaDatas _
                  Where g.col_ParentRowID = pTemplateFolderId _
                  Select g


            ' A change log row is queued for each child before its own subtree is removed. Each
            ' recursive call submits its deletions before this level queues its own, so rows go
            ' from the leaves upward. For a leaf the query is empty, and its SubmitChanges flushes
            ' only the pending log rows.
            For Each vItemToDelete In vItemsToDelete
                Me.Context.RichText.ChangeLogHelp.InsertChangeLogHelp(vItemToDelete.col_ID, "tbl_RTFTemplateMetaData", Security.User.UserId, Now)
                ' A failure deeper down stops the loop at once, and this level's children are not
                ' queued for deletion.
                If Not DeleteTemplateFolderChildrenById(vItemToDelete.col_ID) Then
                    Return False
                End If
            Next

            Me.Context.tbl_RTFTemplateMetaDatas.DeleteAllOnSubmit(vItemsToDelete)
            Try
                Me.Context.SubmitChanges()
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

#End Region

#Region "Change Child Template Type"

        Public Function GetParentsLetterTypeId(ByVal entity As tbl_RTFTemplateMetaData) As Integer?
            Dim vItems = From g In Me.Context.tbl_RTFTemplateMetaDatas
                  Where g.col_ID = entity.col_ParentRowID
                  Select g

            ' Count and Single each run a query. Any result other than exactly one parent row
            ' returns the fixed fallback. If the parent row is found, its type is returned as is,
            ' and that may be Nothing.
            If vItems.Count = 1 Then
                Return vItems.Single.col_StandardLetterTypeEnumID
            End If

            Return 385

        End Function

        Public Function SetChildTemplateTypeToParentType(ByVal pStandardTextGroupParentId As Integer, ByVal StandardLetterTypeEnum As StandardLetterType) As Boolean

            ' Only direct children are changed here. When the handler is attached, each assignment
            ' can raise EntityPropertyChanged for that child, which calls this method again for
            ' the grandchildren. Nothing is saved until a caller runs SubmitChanges. The result is
            ' always True.
            Dim vItems = From g In Me.Context.tbl_RTFTemplateMetaDatas
                         Where g.col_ParentRowID = pStandardTextGroupParentId
                         Select g

            For Each vTemplateMetaData In vItems
                vTemplateMetaData.col_StandardLetterTypeEnumID = StandardLetterTypeEnum
            Next

            Return True

        End Function

        Sub EntityPropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)

            ' The handler expects template metadata entities only, because DirectCast throws for
            ' any other sender.
            Dim vRTFTemplateMetaData = DirectCast(sender, tbl_RTFTemplateMetaData)

            If e.PropertyName = "col_ParentRowID" Then
                ' The type is copied before the access rights. Assigning the type can itself raise
                ' this handler's second branch for the same entity.
                CopyTemplateTypes(vRTFTemplateMetaData)
                CopyAccessRights(vRTFTemplateMetaData)

                Me.Context.SubmitChanges()
            ElseIf e.PropertyName = "col_StandardLetterTypeEnumID" Then
                Dim vMetaData = Context.RichText.RichTextTemplateMetaData
                ' Children are only updated when a type is set.
                If vRTFTemplateMetaData.col_StandardLetterTypeEnumID.HasValue Then
                    vMetaData.SetChildTemplateTypeToParentType(vRTFTemplateMetaData.col_ID, CType(vRTFTemplateMetaData.col_StandardLetterTypeEnumID, StandardLetterType))
                End If
                Me.Context.SubmitChanges()
            End If

        End Sub

        Private Sub CopyTemplateTypes(pTemplate As tbl_RTFTemplateMetaData)

            Dim vMetaData = Me.Context.RichText.RichTextTemplateMetaData

            ' The parent's type replaces the template's own type even when the parent's type is
            ' Nothing.
            pTemplate.col_StandardLetterTypeEnumID = vMetaData.GetParentsLetterTypeId(pTemplate)
            ' If the parent has no type, the children are left as they are.
            If pTemplate.col_StandardLetterTypeEnumID.HasValue Then
                vMetaData.SetChildTemplateTypeToParentType(pTemplate.col_ID, CType(pTemplate.col_StandardLetterTypeEnumID, StandardLetterType))
            End If
            Me.Context.SubmitChanges()

        End Sub

        Private Sub CopyAccessRights(pTemplate As tbl_RTFTemplateMetaData)

            Dim richTextTemplateDepartments = Me.Context.RichText.RichTextTemplateDepartment

            ' A parent id of 0 skips the copy from a parent, but the template's current settings
            ' are still pushed to its children.
            If pTemplate.col_ParentRowID <> 0 Then
                richTextTemplateDepartments.DeleteTemplateDepartmentsByTemplateEntity(pTemplate)
                ' The old department rows are deleted and submitted before the parent's rows are
                ' copied in, so the delete and the insert reach the database as separate batches.
                Me.Context.SubmitChanges()
                richTextTemplateDepartments.AddTemplateDepartmentSettingsFromOtherTemplate(pTemplate, pTemplate.col_ParentRowID)
                Me.Context.SubmitChanges()
            End If

            richTextTemplateDepartments.SetChildTemplateDepartmentSettingsToParentsSettings(pTemplate.col_ID)
            Me.Context.SubmitChanges()

        End Sub

#End Region

    End Class

    Partial Public NotInheritable Class RichTextTemplatePrices

        Public Sub New(DbContext As TorriTixDataContext)
            Context = DbContext
        End Sub

        Public Function GetAllJournalPrices(Optional pTemplateID As Integer = Integer.MinValue, Optional pOnlyUncommitedPrices As Boolean = True) As IEnumerable(Of Data.tbl_PriceJournal)

            Dim vPriceJournals As IEnumerable(Of Data.tbl_PriceJournal) = From p In Me.Context.tbl_PriceJournals Order By p.col_PriceText

            Dim vSpeciesQuery = From t In Me.Context.RichText.RichTextTemplateSpecies.GetTemplateSpecies(pTemplateID) _
                               Select t.col_SpeciesCatalogueID

            Dim vDepartmentQuery = From t In Me.Context.RichText.RichTextTemplateDepartment.GetDepartmentsByTemplateId(pTemplateID) _
                               Select t.col_DepartmentCatalogueID

            If vSpeciesQuery.Count > 0 Then
            End If

            If vDepartmentQuery.Count > 0 Then
            End If

            Return vPriceJournals

        End Function

        Public Function GetJournalPricesByTemplateId(pTemplateId As Integer) As IEnumerable(Of Data.tbl_PriceJournal)

            ' The query is deferred, and a template with no prices yields an empty sequence.
            Dim vTemplatePrices = From p In Me.Context.tbl_PriceJournals _
                                  Where p.col_TriggerTemplateId = pTemplateId _
                                  Order By p.col_PriceText

            Return vTemplatePrices

        End Function

        Public Function GetPricesAsCommaDelimitedStringByTemplateId(pTemplateId As Integer) As String

            Dim vTemplatePrices As IEnumerable(Of tbl_PriceJournal) = GetJournalPricesByTemplateId(pTemplateId)
            Dim vSpeciesString As String = String.Empty

            For Each vPriceJournal As tbl_PriceJournal In vTemplatePrices

                ' A separator is added only when text has already been collected. For example, "A"
                ' and "B" give "A, B", and no prices give an empty string. If the first price text
                ' is empty, no separator comes before the second one.
                If vSpeciesString <> String.Empty Then
                    vSpeciesString &= ", "
                End If

                vSpeciesString &= vPriceJournal.col_PriceText

            Next

            Return vSpeciesString

        End Function

        Public Function GetPricesAsArrayByTemplateId(pTemplateId As Integer) As String()

            ' ToArray runs the query at once. A template with no prices gives an empty array.
            Dim vTemplatePrices = (From s In Me.Context.tbl_PriceJournals _
                                  Where s.col_TriggerTemplateId = pTemplateId _
                                  Order By s.col_PriceText _
                                   Select s.col_PriceText).ToArray

            Return vTemplatePrices
        End Function

        Private Function GetTemplatePriceByPriceText(pPriceText As String) As Data.tbl_PriceJournal

            ' First throws when no row has this text. If several rows share the text, one of them
            ' is returned, and with no ordering there is no rule for which.
            Dim vPriceJournal = (From p In Me.Context.tbl_PriceJournals Where p.col_PriceText = pPriceText).First

            Return vPriceJournal

        End Function

        Private Function GetTemplatePriceByPriceId(pPriceId As Integer) As Data.tbl_PriceJournal

            ' Single throws when no row has this id, and also when more than one does.
            Dim vPriceJournal = (From p In Me.Context.tbl_PriceJournals Where p.col_ID = pPriceId).Single
            Return vPriceJournal

        End Function

    End Class

End Class
