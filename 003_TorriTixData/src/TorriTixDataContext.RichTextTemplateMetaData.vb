' Reads and updates the rich-text template metadata rows through the enclosing data context: it
' lists the rows flagged as folders, inserts a new template row from supplied content under a
' folder, and syncs the link rows between a journal structure node and template folders from a
' checked list. Every query and change goes through Context, and nothing is written until
' SubmitChanges is called. When a template is added, its row is submitted first, and only then are
' the folder's department and species settings copied onto it under the new id. When node links
' are synced, all inserts and deletes are queued in a single loop and submitted together at the
' end.
Imports Torritix.Common
Imports Torritix.Common.Resources
Imports Torritix.Common.DevTypes
Imports Torritix.Common.Utils.XmlUtils
Imports Torritix.Security
Imports Torritix.Journal.BLL
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports System.Data.Linq
Imports System.Data.SqlTypes
Imports Torritix.Utility

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class RichTextTemplateMetaData
        Implements IDisposable

#Region "GetAllFolders"
        'gets all templates for list box item data source 
        Public Function GetAllFolders(Optional ByVal pSortByName As Boolean = False) As IEnumerable(Of tbl_RTFTemplateMetaData)
            ' The variable is typed as IEnumerable rather than IQueryable, so any operator applied
            ' to it later binds to LINQ to Objects and runs in memory, not in SQL.
            Dim query As IEnumerable(Of tbl_RTFTemplateMetaData)

            ' This is deferred: nothing is read until the result is enumerated, so the context
            ' must still be alive then, and each enumeration queries the database again.
            query = From g In Context.tbl_RTFTemplateMetaDatas
                        Where g.col_IsFolder = True
                        Order By g.col_SortIndex
                        Select g

            ' Because the query is held as IEnumerable, this OrderBy sorts in memory after the
            ' database has returned the rows ordered by col_SortIndex, and that in-memory sort is
            ' stable. For example, rows (index 0, "B"), (1, "A"), (2, "A") come out as the index-1
            ' row, the index-2 row, then the index-0 row, so equal captions keep their sort-index
            ' order.
            If pSortByName = True Then
                Return query.OrderBy(Function(f) f.col_Caption).AsEnumerable
            End If

            ' Without pSortByName, rows come back in col_SortIndex order only.
            Return query.AsEnumerable
        End Function
#End Region

#Region "GetTemplateFoldersAsCommaDelimitedStringBySchemaNode"
#If False Then
        'return all template folders associated with a given schema node, comma delimited
        Public Function GetTemplateFoldersAsCommaDelimitedStringBySchemaNode(ByVal pCurrentNode As tbl_JournalStructureNode) As String
            Dim folders As String = String.Empty
            Dim folderIds = From f In Context.tbl_JournalStructureNodeRTFTemplateFolders
                                Where f.col_StructureNodeID = pCurrentNode.col_Id
                                Select f.col_RTFTemplateMetaDataFolderID
            Dim templates As IEnumerable(Of tbl_RTFTemplateMetaData) = From t In Context.tbl_RTFTemplateMetaDatas Where (folderIds.Contains(t.col_ID))
                                                                           Select t


            For Each temp As tbl_RTFTemplateMetaData In templates
                If folders <> String.Empty Then
                    folders = folders & ", "
                End If

                folders = folders & temp.col_Caption
            Next

            Return folders
        End Function
#End If

#End Region

#Region "GetTemplateFoldersAsArrayBySchemaNode"
#If False Then
        'return all template folders associated with a given schema node, as array
        Public Function GetTemplateFoldersAsArrayBySchemaNode(ByVal pCurrentNode As tbl_JournalStructureNode) As String()
            Dim folders As String = String.Empty
            Dim folderIds = From f In Context.tbl_JournalStructureNodeRTFTemplateFolders
                                 Where f.col_StructureNodeID = pCurrentNode.col_Id
                                 Select f.col_RTFTemplateMetaDataFolderID
            Dim templates = From t In Context.tbl_RTFTemplateMetaDatas
                            Where (folderIds.Contains(t.col_ID))
                                       Select t.col_Caption


            Return templates.ToArray()

        End Function
#End If
#End Region

#Region "GetAllTemplateFolderChildren"
#If False Then
        'Find entries with in the metadata table with a parent of the specified folder.
        Public Function GetAllTemplateFolderChildren(ByVal pTemplateFolderId As Integer) As IEnumerable(Of tbl_RTFTemplateMetaData)
            Return From g In Context.tbl_RTFTemplateMetaDatas
                Where (g.col_ParentRowID = pTemplateFolderId)
                Select g
        End Function
#End If
#End Region

#Region "Add a new template folder with a parent folder from the selected node."
#If False Then
        Public Function AddTemplateFromParentNode(ByVal pParentTemplateFolderId As Integer, Optional ByVal pIsFolder As Boolean = True) As Integer

            Dim parent As tbl_RTFTemplateMetaData
            parent = GetTemplateById(pParentTemplateFolderId)

            ' if the parent is not a folder set the currents parent to the parent's parent.
            If parent.col_IsFolder = False Then
                parent = GetTemplateById(parent.col_ParentRowID)
                pParentTemplateFolderId = parent.col_ID
            End If

            Dim newTemplate As tbl_RTFTemplateMetaData
            newTemplate = New tbl_RTFTemplateMetaData

            Me.Context.tbl_RTFTemplateMetaDatas.InsertOnSubmit(newTemplate)

            With newTemplate
                If pIsFolder = True Then
                    .col_Caption = StringsRes.NewFolder
                Else
                    .col_Caption = StringsRes.NewDocument
                    .tbl_RTFTemplateContent = Me.Context.RichText.RichTextTemplateContent.GetNewTemplateContent
                End If
                .col_IsFolder = pIsFolder
                .col_IsPermanent = False
                .col_SortIndex = CountItemsInTemplateFolder(pParentTemplateFolderId)
                .col_StandardLetterTypeEnumID = parent.col_StandardLetterTypeEnumID
                .col_UserID = User.UserId
                .col_ParentRowID = parent.col_ID
            End With

            CopyTemplateTypes(newTemplate)

            CopyAccessRights(newTemplate)

            Me.Context.SubmitChanges()

            Return newTemplate.col_ID

        End Function
#End If

#End Region


#If False Then
        Public Function AddTemplateFromParentNodeForContent(ByVal pParentTemplateFolderId As Integer, ByVal pStandardTextContentId As Integer) As Integer
            Try
                Dim parent As tbl_RTFTemplateMetaData
                parent = GetTemplateById(pParentTemplateFolderId)

                ' if the parent is not a folder set the currents parent to the parent's parent.
                If parent.col_IsFolder = False Then
                    parent = GetTemplateById(parent.col_ParentRowID)
                    pParentTemplateFolderId = parent.col_ID
                End If

                Dim newTemplate As tbl_RTFTemplateMetaData
                newTemplate = New tbl_RTFTemplateMetaData

                Me.Context.tbl_RTFTemplateMetaDatas.InsertOnSubmit(newTemplate)

                With newTemplate
                    .col_Caption = StringsRes.NewDocument
                    .col_ContentID = pStandardTextContentId
                    .col_IsFolder = False
                    .col_IsPermanent = False
                    .col_SortIndex = CountItemsInTemplateFolder(pParentTemplateFolderId)
                    .col_StandardLetterTypeEnumID = parent.col_StandardLetterTypeEnumID
                    .col_UserID = User.UserId
                    .col_ParentRowID = parent.col_ID
                End With
                Me.Context.SubmitChanges()

                Return newTemplate.col_ID
            Catch ex As Exception
                ' Every failure, including a failed lookup, surfaces as TorriTixException carrying
                ' only the original message text.
                Throw New TorriTixException(ErrorsRes.CannotAddDocumentToFolder & ": " & vbNewLine & ex.Message)
            End Try
        End Function
#End If


#Region "AddTemplateFromContent"
        ''' <summary>
        ''' Creates a non-folder template row holding pContent under the folder identified by
        ''' pCurrentFolderId, or under the folder of the template it identifies, and returns the new
        ''' row's id. The letter type comes from pType, not from the parent.
        ''' </summary>
        Public Function AddTemplateFromContent(ByVal pContent As String, ByVal pCurrentFolderId As Integer, ByVal pType As RichTextTemplate) As Integer
            Dim parent As tbl_RTFTemplateMetaData
            ' The id may point at a folder or at an ordinary template, because callers may pass
            ' the currently selected item in the tree.
            parent = GetTemplateById(pCurrentFolderId)

            'if the parent is not a folder set the currents parent to the parent's parent.
            If parent.col_IsFolder = False Then
                'get the parent folder of the current template
                parent = GetTemplateById(parent.col_ParentRowID)
                ' The id is replaced so that both the sort-index count and the settings copy below
                ' use the real folder rather than the selected template. Only one level is
                ' climbed, so the grandparent found here is used as the folder whatever its own
                ' col_IsFolder value is.
                pCurrentFolderId = parent.col_ID
            End If

            Dim newTemplate As tbl_RTFTemplateMetaData
            newTemplate = New tbl_RTFTemplateMetaData

            ' Queuing the insert before the properties are filled in is harmless, because the row
            ' is not sent until SubmitChanges.
            Me.Context.tbl_RTFTemplateMetaDatas.InsertOnSubmit(newTemplate)

            With newTemplate
                .col_Caption = StringsRes.NewTemplate
                ' The content row comes from the content helper and is attached through the
                ' association, so it is submitted together with this metadata row.
                .tbl_RTFTemplateContent = Me.Context.RichText.RichTextTemplateContent.InsertContent(pContent)
                .col_IsFolder = False
                .col_IsPermanent = False

                ' Uses the folder's item count as the index, which places the new row after the
                ' existing ones. For example, a folder whose items use indexes 0 to 2 gives the
                ' new row index 3.
                .col_SortIndex = CountItemsInTemplateFolder(pCurrentFolderId)
                ' The enum value is stored directly in the column, so whatever number pType
                ' carries is what is saved.
                .col_StandardLetterTypeEnumID = pType
                .col_ParentRowID = parent.col_ID
                .col_UserID = Torritix.Security.User.UserId

            End With

            ' This must happen before the two copy calls, because they are passed
            ' newTemplate.col_ID, which is read only after the row has been submitted.
            Me.Context.SubmitChanges()

            ' The department and species settings are copied from the folder, not from any
            ' selected template, so the new template starts with the folder's settings. These
            ' copies run after the row is already stored, so if one of them fails the new template
            ' stays in the table.
            Me.Context.RichText.RichTextTemplateDepartment.AddTemplateDepartmentSettingsFromOtherTemplate(newTemplate.col_ID, pCurrentFolderId)
            Me.Context.RichText.RichTextTemplateSpecies.AddTemplateSpeciesSettingsFromOtherTemplate(newTemplate.col_ID, pCurrentFolderId)


            ' Returns the stored id so the caller can select or open the new template.
            Return newTemplate.col_ID

        End Function
#End Region


#Region "AssociateSchemaNodesWithSelectedTemplateFolders"
        ''' <summary>
        ''' Makes the node's stored folder links match the check states. A checked item without a
        ''' link gets a new link row, an unchecked item with a link has it deleted, and every other
        ''' case is left alone, so running it again with the same states changes nothing.
        ''' </summary>
        Public Sub AssociateSchemaNodesWithSelectedTemplateFolders(ByVal pCheckListItems As DevExpress.XtraEditors.Controls.CheckedListBoxItemCollection, ByVal pCurrentNode As tbl_JournalStructureNode)
            For Each selectedItem As DevExpress.XtraEditors.Controls.CheckedListBoxItem In pCheckListItems
                ' Value is passed where an Integer folder id is expected, so each list item's
                ' Value must hold a folder id. This costs one lookup query per item.
                Dim linkedRow As tbl_JournalStructureNodeRTFTemplateFolder = Me.GetAssociatedSchemaNodeAndTemplateFolder(selectedItem.Value, pCurrentNode.col_Id)
                ' Only the Checked state inserts; Unchecked and Indeterminate both take the delete
                ' branch.
                If selectedItem.CheckState = CheckState.Checked Then
                    'if the selected rows are not already linked
                    If linkedRow Is Nothing Then
                        ' A folder id that appears twice as checked would queue two link rows,
                        ' because the lookup reads the database and cannot see pending inserts.
                        Dim newLink As New tbl_JournalStructureNodeRTFTemplateFolder
                        With newLink
                            .col_RTFTemplateMetaDataFolderID = selectedItem.Value
                            .col_StructureNodeID = pCurrentNode.col_Id
                            ' Records the current user on the link row.
                            .col_UserID = Security.User.UserId
                        End With
                        Me.Context.tbl_JournalStructureNodeRTFTemplateFolders.InsertOnSubmit(newLink)
                    End If
                Else
                    'delete the linked row
                    If Not linkedRow Is Nothing Then
                        Me.Context.tbl_JournalStructureNodeRTFTemplateFolders.DeleteOnSubmit(linkedRow)
                    End If
                End If

            Next
            ' One submit for all queued inserts and deletes; LINQ to SQL runs it inside a
            ' transaction when none is open, so either every link change is stored or none is.
            Me.Context.SubmitChanges()

        End Sub
#End Region

#Region "Associate schema nodes with template folders"
        ''' <summary>
        ''' Finds the single link row for a folder and node pair. SingleOrDefault returns Nothing
        ''' when no row matches and throws when more than one does, so the pair is expected to be
        ''' unique.
        ''' </summary>
        Private Function GetAssociatedSchemaNodeAndTemplateFolder(ByVal pFolderId As Integer, ByVal pSchemaNodeId As Integer) As tbl_JournalStructureNodeRTFTemplateFolder
            Return (From f As tbl_JournalStructureNodeRTFTemplateFolder In Me.Context.tbl_JournalStructureNodeRTFTemplateFolders
                        Where f.col_RTFTemplateMetaDataFolderID = pFolderId AndAlso f.col_StructureNodeID = pSchemaNodeId
                        Select f).SingleOrDefault
        End Function
#End Region


#Region "Create a copy from a template id and target folder id"
#If False Then
        Public Function CreateCopyFromTemplateId(ByVal pOriginalTemplateId As Integer, ByVal pTargetFolderId As Integer) As Integer
            Dim original As tbl_RTFTemplateMetaData

            original = GetTemplateById(pOriginalTemplateId)

            Return AddTemplateFromContent(original.tbl_RTFTemplateContent.col_Text, pTargetFolderId, CType(original.col_StandardLetterTypeEnumID.Value, RichTextTemplate))

        End Function

        Public Function CreateDuplicateFromTemplateId(ByVal pOriginalTemplateId As Integer, ByVal pTargetFolderId As Integer) As Integer
            Dim original As tbl_RTFTemplateMetaData

            original = GetTemplateById(pOriginalTemplateId)
            Dim newTemplate As New tbl_RTFTemplateMetaData

            With newTemplate
                .col_Caption = "Duplicate of " & original.col_Caption
                .col_ContentID = original.col_ContentID
                .col_IsPermanent = False
                .col_SortIndex = CountItemsInTemplateFolder(pTargetFolderId)
                .col_IsFolder = original.col_IsFolder
                .col_ParentRowID = GetTemplateById(pTargetFolderId).col_ID
                .col_StandardLetterTypeEnumID = GetTemplateById(pTargetFolderId).col_StandardLetterTypeEnumID
                .col_UserID = Torritix.Security.User.UserId
            End With
            Me.Context.tbl_RTFTemplateMetaDatas.InsertOnSubmit(newTemplate)
            Me.Context.SubmitChanges()

            Me.Context.RichText.RichTextTemplateDepartment.AddTemplateDepartmentSettingsFromOtherTemplate(newTemplate.col_ID, pOriginalTemplateId)
            Me.Context.RichText.RichTextTemplateSpecies.AddTemplateSpeciesSettingsFromOtherTemplate(newTemplate.col_ID, pOriginalTemplateId)

            Return newTemplate.col_ID

        End Function
#End If
#End Region

#Region "DeleteTemplateById"
#If False Then
        'delete a template with a given id
        Public Function DeleteTemplateById(ByVal pTemplateId As Integer) As Boolean
            If Not DeleteTemplateFolderChildrenById(pTemplateId) Then
                Return False
            End If
            If Not Me.Context.RichText.RichTextTemplateDepartment.DeleteTemplateDepartmentsById(pTemplateId) Then
                Return False
            End If
            Me.Context.Log = System.Console.Out

            Dim deleteQuery As IEnumerable(Of tbl_RTFTemplateMetaData) = From g As tbl_RTFTemplateMetaData In Me.Context.tbl_RTFTemplateMetaDatas
                                                        Where (g.col_ID = pTemplateId)
                                                        Select g

            Me.Context.tbl_RTFTemplateMetaDatas.DeleteAllOnSubmit(deleteQuery)
            Try
                Me.Context.SubmitChanges()
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function
#End If
#End Region


    End Class

End Class
