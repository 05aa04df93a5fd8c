' Manages a tree of rich-text template folders and templates stored as tbl_RTFTemplateMetaData
' rows linked by col_ParentRowID, and finds folders linked to a journal structure node. Every
' create method first resolves its target id: if it names a template rather than a folder, that
' template's parent is used. The new row then gets a sort index from CountItemsInTemplateFolder,
' the folder's letter type and the current user before SubmitChanges. Copies get a new content row
' holding the same text, while duplicates share the original's content id. Deletion removes
' children and department rows first, then the template row itself.
Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

#Region "RichTextTemplateMetaData"
    Partial Public NotInheritable Class RichTextTemplateMetaData

#Region "GetTemplateFoldersAsCommaDelimitedStringBySchemaNode"
        ''' <summary>
        ''' Reads the folder ids linked to the node in the join table, then the template rows with
        ''' those ids, and joins their captions. A separator is added only before a caption that is
        ''' not the first, so "A" and "B" give "A, B", one folder gives just its caption, and no
        ''' linked folders give an empty string. No ordering is applied, so captions come in the
        ''' order the database returns them.
        ''' </summary>
        Public Function GetTemplateFoldersAsCommaDelimitedStringBySchemaNode(ByVal pCurrentNode As tbl_JournalStructureNode) As String
            Dim lResult As String = String.Empty
            ' Kept as an unexecuted query; the Contains call in the next query uses it as a filter
            ' evaluated by the database when the loop enumerates the result.
            Dim lFolderIds = From f In Me.Context.tbl_JournalStructureNodeRTFTemplateFolders
                             Where f.col_StructureNodeID = pCurrentNode.col_Id
                             Select f.col_RTFTemplateMetaDataFolderID
            Dim lCountOfFolders As IEnumerable(Of tbl_RTFTemplateMetaData) = From t In Me.Context.tbl_RTFTemplateMetaDatas
                                                                             Where lFolderIds.Contains(t.col_ID)
                                                                             Select t

            For Each lFolderName As tbl_RTFTemplateMetaData In lCountOfFolders
                If lResult <> String.Empty Then
                    lResult += ", "
                End If
                lResult += lFolderName.col_Caption
            Next

            Return lResult
        End Function
#End Region

#Region "GetTemplateFoldersAsArrayBySchemaNode"
        ''' <summary>
        ''' Uses the same two-step filter as the comma-delimited version but returns the captions
        ''' themselves. ToArray runs the query at once, and it yields an empty array when the node
        ''' has no linked folders.
        ''' </summary>
        Public Function GetTemplateFoldersAsArrayBySchemaNode(ByVal pCurrentNode As tbl_JournalStructureNode) As String()
            Dim lResult As String = String.Empty
            Dim lFolderIds = From f In Me.Context.tbl_JournalStructureNodeRTFTemplateFolders
                             Where f.col_StructureNodeID = pCurrentNode.col_Id
                             Select f.col_RTFTemplateMetaDataFolderID
            Dim lCountOfFolders = From t In Me.Context.tbl_RTFTemplateMetaDatas
                                  Where lFolderIds.Contains(t.col_ID)
                                  Select t.col_Caption
            Return lCountOfFolders.ToArray
        End Function
#End Region

#Region "GetAllTemplateFolderChildren"
        ''' <summary>
        ''' Returns only direct children, one level down by col_ParentRowID. The query is deferred
        ''' and runs each time the result is enumerated.
        ''' </summary>
        Public Function GetAllTemplateFolderChildren(ByVal pTemplateFolderId As Integer) As IEnumerable(Of tbl_RTFTemplateMetaData)
            Dim lChildren As IEnumerable(Of tbl_RTFTemplateMetaData) = From g In Me.Context.tbl_RTFTemplateMetaDatas
                                                                       Where g.col_ParentRowID = pTemplateFolderId
                                                                       Select g
            Return lChildren.AsEnumerable
        End Function

#End Region

#Region "AddTemplateFromParentNode"
        ''' <summary>
        ''' Adds a folder, or a template when pIsFolder is False, inside the given folder. If the id
        ''' names a template, its parent is used, so the new row becomes a sibling. For example,
        ''' passing template 12 whose parent is folder 5 creates the row under folder 5. Only one
        ''' level is lifted this way.
        ''' </summary>
        Public Function AddTemplateFromParentNode(ByVal pParentTemplateFolderId As Integer, Optional ByVal pIsFolder As Boolean = True) As Integer
            Dim lParentFolder As tbl_RTFTemplateMetaData = GetTemplateById(pParentTemplateFolderId)
            If lParentFolder.col_IsFolder = False Then
                lParentFolder = GetTemplateById(lParentFolder.col_ParentRowID)
                pParentTemplateFolderId = lParentFolder.col_ID
            End If
            Dim newFolder As New tbl_RTFTemplateMetaData
            ' Registering the row before its fields are set is harmless here, because nothing is
            ' written until SubmitChanges.
            Me.Context.tbl_RTFTemplateMetaDatas.InsertOnSubmit(newFolder)
            With newFolder
                If pIsFolder = True Then
                    .col_Caption = Common.Bll.LanguageLib.GetStringsResText(Common.Bll.StringsResKeys.t_templates_tree_new_folder_default_text)
                Else
                    .col_Caption = Common.Bll.LanguageLib.GetStringsResText(Common.Bll.StringsResKeys.t_templates_tree_new_template_default_text)
                    ' Only templates get a content row; folders are created without one.
                    .tbl_RTFTemplateContent = Context.RichText.RichTextTemplateContent.GetNewTemplateContent
                End If
                .col_IsFolder = pIsFolder
                .col_IsPermanent = False
                ' Computed for the resolved folder before the new row is submitted, so the count
                ' does not include this row.
                .col_SortIndex = CountItemsInTemplateFolder(pParentTemplateFolderId)
                .col_StandardLetterTypeEnumID = lParentFolder.col_StandardLetterTypeEnumID
                .col_UserID = Security.User.UserId
                .col_ParentRowID = lParentFolder.col_ID
            End With
            'Copy the allowed types of templates from the parent folder
            CopyTemplateTypes(newFolder)
            ' Both helpers run before the single SubmitChanges, so anything they queue is saved in
            ' the same submit as the new row.
            CopyAccessRights(newFolder)
            Me.Context.SubmitChanges()
            ' col_ID is read only after SubmitChanges, once the database has written back the new
            ' row's key.
            Return CInt(newFolder.col_ID)
        End Function
#End Region

#Region "AddTemplateFromContent "
        ''' <summary>
        ''' Links the new template to existing content by id rather than creating new content. Any
        ''' failure is rethrown as TorriTixException with a localized prefix and the original message
        ''' text only.
        ''' </summary>
        Public Function AddTemplateFromParentNodeForContent(ByVal pParentTemplateFolderId As Integer, ByVal pStandardTextContentId As Integer) As Integer
            ' Unlike AddTemplateFromParentNode, this sets no content object and does not copy
            ' template types or access rights.
            Try
                Dim lParentFolder As tbl_RTFTemplateMetaData = GetTemplateById(pParentTemplateFolderId)
                If lParentFolder.col_IsFolder = False Then
                    lParentFolder = GetTemplateById(lParentFolder.col_ParentRowID)
                    pParentTemplateFolderId = lParentFolder.col_ID
                End If

                Dim newFolder As New tbl_RTFTemplateMetaData
                Me.Context.tbl_RTFTemplateMetaDatas.InsertOnSubmit(newFolder)
                With newFolder
                    .col_Caption = Common.Bll.LanguageLib.GetStringsResText(Common.Bll.StringsResKeys.t_templates_tree_new_template_default_text)
                    .col_ContentID = pStandardTextContentId
                    .col_IsFolder = False
                    .col_IsPermanent = False
                    .col_SortIndex = CountItemsInTemplateFolder(pParentTemplateFolderId)
                    .col_StandardLetterTypeEnumID = lParentFolder.col_StandardLetterTypeEnumID
                    .col_UserID = Security.User.UserId
                End With
                ' The row is first saved without a parent, and the parent link is written in a
                ' second submit.
                Me.Context.SubmitChanges()
                With newFolder
                    'We need to update it after creation per id of the new folder
                    .col_ParentRowID = lParentFolder.col_ID
                End With
                Me.Context.SubmitChanges()
                Return CInt(newFolder.col_ID)
            Catch ex As Exception
                Throw New Common.TorriTixException(Common.Bll.LanguageLib.GetErrorResText(Common.Bll.ErrorsResKeys.error_inserting_into_database) + ": " + vbCrLf + ex.Message)
            End Try

        End Function

#End Region

#Region "AddTemplateFromContent "
        ''' <summary>
        ''' Stores pContent as a new content row and attaches it to a new template captioned with
        ''' the copy text. The template goes into the resolved folder, using the same
        ''' template-to-parent rule as the other create methods.
        ''' </summary>
        Public Function AddTemplateFromContent(ByVal pContent As String, ByVal pCurrentFolderId As Integer) As Integer
            Dim lParentFolder As tbl_RTFTemplateMetaData = GetTemplateById(pCurrentFolderId)
            If lParentFolder.col_IsFolder = False Then
                lParentFolder = GetTemplateById(lParentFolder.col_ParentRowID)
                pCurrentFolderId = lParentFolder.col_ID
            End If

            Dim newTemplate As New tbl_RTFTemplateMetaData
            Me.Context.tbl_RTFTemplateMetaDatas.InsertOnSubmit(newTemplate)

            With newTemplate
                .col_Caption = Common.Bll.LanguageLib.GetStringsResText(Common.Bll.StringsResKeys.t_templates_tree_new_template_copy_text)
                .tbl_RTFTemplateContent = Context.RichText.RichTextTemplateContent.InsertContent(pContent)
                .col_IsFolder = False
                .col_IsPermanent = False
                .col_SortIndex = CountItemsInTemplateFolder(pCurrentFolderId)
                .col_StandardLetterTypeEnumID = lParentFolder.col_StandardLetterTypeEnumID
                .col_ParentRowID = lParentFolder.col_ID
                .col_UserID = Security.User.UserId
            End With

            ' The insert must be submitted first, because the settings copies below need the new
            ' template's col_ID.
            Me.Context.SubmitChanges()
            'Create template department settings rows for every department
            Context.RichText.RichTextTemplateDepartment.AddTemplateDepartmentSettingsFromOtherTemplate(newTemplate.col_ID, pCurrentFolderId)
            ' Species settings come from the resolved folder id, not from any source template,
            ' just like the department settings above.
            Context.RichText.RichTextTemplateSpecies.AddTemplateSpeciesSettingsFromOtherTemplate(newTemplate.col_ID, pCurrentFolderId)
            Return CInt(newTemplate.col_ID)
        End Function
#End Region

#Region "AssociateSchemaNodesWithSelectedTemplateFolders"
#If False Then
        Public Sub AssociateSchemaNodesWithSelectedTemplateFolders(ByVal pCheckListItems As DevExpress.XtraEditors.Controls.CheckedListBoxItemCollection, ByVal pCurrentNode As tbl_JournalStructureNode)
            For Each lItem As DevExpress.XtraEditors.Controls.CheckedListBoxItem In pCheckListItems
                Dim lNodeFolder As tbl_JournalStructureNodeRTFTemplateFolder = GetAssociatedSchemaNodeAndTemplateFolder(CInt(lItem.Value), pCurrentNode.col_Id)
                If lItem.CheckState = System.Windows.Forms.CheckState.Checked Then
                    If lNodeFolder Is Nothing Then
                        Dim lFolderNode As New tbl_JournalStructureNodeRTFTemplateFolder
                        With lFolderNode
                            .col_RTFTemplateMetaDataFolderID = CInt(lItem.Value)
                            .col_StructureNodeID = pCurrentNode.col_Id
                            .col_UserID = Security.User.UserId
                        End With
                        Context.tbl_JournalStructureNodeRTFTemplateFolders.InsertOnSubmit(lFolderNode)
                    End If
                Else
                    If Not lNodeFolder Is Nothing Then
                        Context.RichText.ChangeLogHelp.InsertChangeLogHelp(lNodeFolder.col_ID, "tbl_JournalStructureNodeRTFTemplateFolder", Security.User.UserId, Now)
                        Context.tbl_JournalStructureNodeRTFTemplateFolders.DeleteOnSubmit(lNodeFolder)
                    End If
                End If
            Next
            Context.SubmitChanges()
        End Sub

        Private Function GetAssociatedSchemaNodeAndTemplateFolder(ByVal pFolderId As Integer, ByVal pSchemaNodeId As Integer) As tbl_JournalStructureNodeRTFTemplateFolder
            Return (From f In Me.Context.tbl_JournalStructureNodeRTFTemplateFolders
                    Where f.col_RTFTemplateMetaDataFolderID = pFolderId AndAlso f.col_StructureNodeID = pSchemaNodeId
                    Select f).SingleOrDefault()
        End Function
#End If
#End Region

#Region "CreateCopyFromTemplateId"
        ''' <summary>
        ''' Builds the copy through AddTemplateFromContent using the original's text. The copy
        ''' therefore gets its own content row, may land in the target's parent folder, and takes
        ''' its department and species settings from that folder rather than from the original.
        ''' </summary>
        Public Function CreateCopyFromTemplateId(ByVal pOriginalTemplateId As Integer, ByVal pTargetFolderId As Integer) As Integer
            Dim lOriginalTemplate As tbl_RTFTemplateMetaData = GetTemplateById(pOriginalTemplateId)
            Return AddTemplateFromContent(lOriginalTemplate.tbl_RTFTemplateContent.col_Text, pTargetFolderId)
        End Function
#End Region

#Region "CreateDuplicateFromTemplateId"
        ''' <summary>
        ''' Creates the new row with the same col_ContentID as the original, so both rows point at
        ''' one content row. Department and species settings are copied from the original template.
        ''' The target id is used as given, with no folder resolution.
        ''' </summary>
        Public Function CreateDuplicateFromTemplateId(ByVal pOriginalTemplateId As Integer, ByVal pTargetFolderId As Integer) As Integer
            Dim lOriginalTemplate As tbl_RTFTemplateMetaData = GetTemplateById(pOriginalTemplateId)
            Dim lDuplicateTemplate = New tbl_RTFTemplateMetaData
            With lDuplicateTemplate
                ' The caption prefix is a fixed string, not a localized resource.
                .col_Caption = "Duplicate of " + lOriginalTemplate.col_Caption
                .col_ContentID = lOriginalTemplate.col_ContentID
                .col_IsPermanent = False
                .col_SortIndex = CountItemsInTemplateFolder(pTargetFolderId)
                ' The folder flag is copied from the original, so duplicating a folder yields a
                ' folder row; that row has no children of its own.
                .col_IsFolder = lOriginalTemplate.col_IsFolder
                .col_ParentRowID = GetTemplateById(pTargetFolderId).col_ID
                .col_StandardLetterTypeEnumID = GetTemplateById(pTargetFolderId).col_StandardLetterTypeEnumID
                .col_UserID = Security.User.UserId
            End With
            Me.Context.tbl_RTFTemplateMetaDatas.InsertOnSubmit(lDuplicateTemplate)
            ' Submitted before the settings copies, because they need the duplicate's generated
            ' id.
            Me.Context.SubmitChanges()
            'Create template department settings rows for every department
            Context.RichText.RichTextTemplateDepartment.AddTemplateDepartmentSettingsFromOtherTemplate(lDuplicateTemplate.col_ID, pOriginalTemplateId)
            Context.RichText.RichTextTemplateSpecies.AddTemplateSpeciesSettingsFromOtherTemplate(lDuplicateTemplate.col_ID, pOriginalTemplateId)
            Return lDuplicateTemplate.col_ID
        End Function
#End Region

#Region "DeleteTemplateById"
        ''' <summary>
        ''' Runs three steps in order: child rows, then department rows, then the template row. It
        ''' returns False as soon as a step fails, and whatever earlier steps removed is not
        ''' restored here.
        ''' </summary>
        Public Function DeleteTemplateById(ByVal pTemplateId As Integer) As Boolean
            If Not DeleteTemplateFolderChildrenById(pTemplateId) Then
                Return False
            End If
            If Not Context.RichText.RichTextTemplateDepartment.DeleteTemplateDepartmentsById(pTemplateId) Then
                Return False
            End If
            Me.Context.Log = Console.Out

            ' Matches at most one row, by primary key. The deferred query runs separately for
            ' DeleteAllOnSubmit and for the loop below.
            Dim lQueryTemplates As IEnumerable(Of tbl_RTFTemplateMetaData) = From g In Me.Context.tbl_RTFTemplateMetaDatas
                                                                             Where g.col_ID = pTemplateId
                                                                             Select g
            'Do not delete content 
            Me.Context.tbl_RTFTemplateMetaDatas.DeleteAllOnSubmit(lQueryTemplates)
            For Each lItem As tbl_RTFTemplateMetaData In lQueryTemplates
                ' A change-log entry is recorded for each matched row before the delete is
                ' submitted.
                Context.RichText.ChangeLogHelp.InsertChangeLogHelp(lItem.col_ID, "tbl_RTFTemplateMetaData", Security.User.UserId, Now)
            Next
            Dim lSuccess As Boolean
            Try
                ' Any exception from the submit is swallowed and reported only as a False return
                ' value.
                Me.Context.SubmitChanges()
                lSuccess = True
            Catch ex As Exception
                lSuccess = False
            End Try
            Return lSuccess
        End Function

#End Region

    End Class 'RichTextTemplateMetaData 
#End Region

End Class 'TorriTixDataContext
