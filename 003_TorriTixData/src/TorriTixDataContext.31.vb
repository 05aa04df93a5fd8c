' Queries that tie journal attachments to journal structure nodes through the link table between
' nodes and attachment types, all run through the context given at construction.
' GetAttachmentsAssociatedWithNodeAndAnimal builds on GetAssociatedAttachmentTypesForNode, and
' GetTreeSubAttachments walks the parent links between attachments.
Imports System.Runtime.CompilerServices
Imports System.Data.Linq

Partial Public Class TorriTixDataContext
    Inherits DataContext

    Public NotInheritable Class AssociatedAttachmentType
        Private Context As TorriTixDataContext
        Public Sub New(ByVal DbContext As TorriTixDataContext)
            Context = DbContext
        End Sub
        Public Function GetAssociatedAttachmentTypesForNode(ByVal pNodeId As Integer) As IQueryable(Of tbl_JournalStructureAttachmentType)
            Dim lAccList = From t In Context.tbl_JournalStructureAttachmentTypes
                Where
                    t.col_JournalStructureNodeId = pNodeId
                    Select
                        t
            Return lAccList
        End Function
        ''' <summary>
        ''' Recursively appends every descendant of pParentAttachment, but not the parent itself, to
        ''' pAccList, running one query per visited attachment. Children are added after their own
        ''' descendants: for 1→2→3, call(1) reaches call(3), which adds nothing, then 3 is added,
        ''' then 2, giving [3, 2].
        ''' </summary>
        Public Sub GetTreeSubAttachments(ByVal pParentAttachment As Integer, ByVal pAccList As List(Of tbl_JournalAttachment))
            Dim NewAttachentsList As List(Of tbl_JournalAttachment)
            Dim lAttachmentsList = From a In Context.tbl_JournalAttachments
                                Where a.col_JournalAttachmentParentID.HasValue AndAlso a.col_JournalAttachmentParentID.Value = pParentAttachment

            NewAttachentsList = lAttachmentsList.ToList
            If NewAttachentsList.Any Then
                For Each Att As tbl_JournalAttachment In NewAttachentsList
                    GetTreeSubAttachments(Att.col_ID, pAccList)
                Next
                pAccList.AddRange(NewAttachentsList)
            End If

        End Sub

        ''' <summary>
        ''' pNode must not be Nothing. A node with linked types yields attachments of those types
        ''' from any journal of the same animal. A node without links whose section type is 803
        ''' yields the animal's attachments whose type is linked to no node of the same schema. Any
        ''' other node returns Nothing.
        ''' </summary>
        Public Function GetAttachmentsAssociatedWithNodeAndAnimal(ByVal pNode As tbl_JournalStructureNode, ByVal pJournal As tbl_Journal) As IQueryable(Of tbl_JournalAttachment)
            If pJournal Is Nothing Then Return Nothing

            Dim _NodeForamAssocAttachTypeIDs = From t In GetAssociatedAttachmentTypesForNode(pNode.col_ID) Select t.col_JournalAttachmentTypeId

            Dim lDocuments As IQueryable(Of tbl_JournalAttachment) = Nothing
            ' Count runs the type query against the database, while the document query built below
            ' stays deferred until the caller enumerates it.
            If _NodeForamAssocAttachTypeIDs.Count > 0 Then

                lDocuments = From a In Context.tbl_JournalAttachments
                    Where
                    _NodeForamAssocAttachTypeIDs.Contains(a.col_JournalAttachmentTypeID) AndAlso
                    a.tbl_Journal.col_AnimalID = pJournal.col_AnimalID
            ElseIf pNode.col_JournalSectionTypeId = 803 Then
                _NodeForamAssocAttachTypeIDs = From t In Context.tbl_JournalStructureAttachmentTypes
                                                Where
                                                t.tbl_JournalStructureNode.col_SchemaId = pNode.col_SchemaId Select t.col_JournalAttachmentTypeId


                lDocuments = From a In Context.tbl_JournalAttachments
                                Where _NodeForamAssocAttachTypeIDs.Contains(a.col_JournalAttachmentTypeID) = False AndAlso
                             a.tbl_Journal.col_AnimalID = pJournal.col_AnimalID
            End If

            Return lDocuments

        End Function

    End Class

End Class
