' Data-access helpers nested in the LINQ to SQL context cover three areas: rich-text document
' content, journal structure nodes, and navigation (layout) schemas. Each helper holds the
' TorriTixDataContext it is given and reads through that context's tables. Most inserts and
' deletes are only queued with InsertOnSubmit or DeleteOnSubmit, so nothing reaches the database
' until the caller runs SubmitChanges. DeleteNavigationSchema is the one method here that submits
' by itself. Creating a schema through Save also queues its root node, so that node is stored in
' the same submit.
Imports System.Data.Linq
Imports System.Linq.Expressions
Imports TorriTix.Common.DevTypes
Imports TorriTix.Common.Bll
Imports TorriTix.Common
Imports Torritix.Security

Partial Public Class TorriTixDataContext
    Inherits DataContext


    Partial Public NotInheritable Class RichTextDocumentContent

        ''' <summary>
        ''' Every query and queued change made by this class goes through the context stored here.
        ''' </summary>
        Public Sub New(ByVal DbContext As TorriTixDataContext)
            Context = DbContext
        End Sub

        ''' <summary>
        ''' Returns the one stored row for the id, with merge code ids in its text swapped for merge
        ''' code names; any other outcome yields an unsaved blank document.
        ''' </summary>
        Public Function GetDocumentTextById(ByVal pDocumentId As Integer) As tbl_RTFDocumentContent
            Dim lDocumentContent As IEnumerable(Of tbl_RTFDocumentContent) = (From s In Context.tbl_RTFDocumentContents _
                                                Where s.col_ID = pDocumentId _
                                                Select s)
            ' Count and each later Single run the query against the table again.
            If lDocumentContent.Count = 1 Then
                ' Replace all MergeCodeIds with MergeCodeNames
                lDocumentContent.Single.col_Text = MergeCodes.ChangeMergeCodesToMergeCodeNames(lDocumentContent.Single.col_Text)
                Return lDocumentContent.Single
            Else
                ' Both a missing id and a duplicated id fall back to the blank template content.
                Return GetEmptyDocumentContent()
            End If
        End Function

        ''' <summary>
        ''' The returned entity is neither queued for insert nor given an id, so it stays out of the
        ''' database unless a caller inserts it.
        ''' </summary>
        Public Function GetEmptyDocumentContent() As tbl_RTFDocumentContent
            Dim lReturn As New tbl_RTFDocumentContent With _
            {
                .col_Text = Context.RichText.RichTextTemplateContent.GetTemplateContentEmptyTemplate(),
                .col_UserID = User.UserId
            }
            Return lReturn
        End Function

        ''' <summary>
        ''' The row is only queued, so its database id is not known until the context submits.
        ''' </summary>
        Public Function InsertDocumentText(ByVal pRTFDocumentContent As String) As tbl_RTFDocumentContent
            Dim lContent As New tbl_RTFDocumentContent
            Context.tbl_RTFDocumentContents.InsertOnSubmit(lContent)
            With lContent
                .col_Text = pRTFDocumentContent
            End With
            Return lContent
        End Function

        ''' <summary>
        ''' Every row with a matching id is queued for deletion, and the method returns True even
        ''' when none matched; nothing is removed until SubmitChanges.
        ''' </summary>
        Public Function DeleteDocument(ByVal pId As Integer) As Boolean
            Dim lDocumentContent As IEnumerable(Of tbl_RTFDocumentContent) = (From s In Context.tbl_RTFDocumentContents _
                                                Where s.col_ID = pId Select s)

            Context.tbl_RTFDocumentContents.DeleteAllOnSubmit(lDocumentContent)
            Return True
        End Function

        ''' <summary>
        ''' The document is cleaned of merge fields between the brace markers before any search.
        ''' Then, for each merge code in MergeCodes order, every occurrence of that code's Id is
        ''' replaced with its value for this document.
        ''' </summary>
        Public Sub ChangeMergeCodesIntoActualValues(ByVal pDocument As tbl_RTFDocumentMetaData)
            pDocument.tbl_RTFDocumentContent.col_Text = MergeFieldsCleaner.CleanDocument(pDocument.tbl_RTFDocumentContent.col_Text, "\{", "\}")
            For i As Integer = 0 To MergeCodes.Count - 1
                Dim lMergeCode As MergeCode = MergeCodes.Item(i)
                If pDocument.tbl_RTFDocumentContent.col_Text.Contains(lMergeCode.Id) Then
                    Dim lActualValue As String = GetActualMergeFieldValue(lMergeCode, pDocument)
                    Dim lRtfString As String
                    ' A value already carrying this RTF paragraph sequence is inserted as it is;
                    ' any other value is first converted by GetRtfString.
                    If Not lActualValue.Contains("\f1\par\pard\plain\ql\sa192") Then
                        lRtfString = MergeFieldsCleaner.GetRtfString(lActualValue)
                    Else
                        lRtfString = lActualValue
                    End If
                    ' Replace swaps all occurrences at once. Because the text is searched again
                    ' for each later code, inserted text that contains another code's Id is also
                    ' replaced.
                    pDocument.tbl_RTFDocumentContent.col_Text = pDocument.tbl_RTFDocumentContent.col_Text.Replace(lMergeCode.Id, lRtfString)
                End If
            Next
        End Sub
    End Class

    Partial Public NotInheritable Class SchemaNode

        ''' <summary>
        ''' Node ids count downward from zero. The first node of a schema gets 0, and later nodes
        ''' get one below the current minimum; with existing ids 0 and -1 the new node gets -2.
        ''' </summary>
        Public Sub AddNode(ByVal pCaption As String, ByVal pSchema As tbl_JournalStructureSchema, ByVal pHasReportHeader As Boolean, Optional ByVal pParentNode As tbl_JournalStructureNode = Nothing, Optional ByVal pReportheader As String = "", Optional ByVal pSectionType As tbl_EnumValue = Nothing, Optional ByVal pShowSubItems As tbl_EnumValue = Nothing)
            Dim lNode As New tbl_JournalStructureNode
            With lNode
                If pSchema.tbl_JournalStructureNodes.Count = 0 Then
                    .col_Id = 0
                Else
                    .col_Id = (From n In pSchema.tbl_JournalStructureNodes Select n.col_Id).Min - 1
                End If

                .col_Caption = pCaption
                .tbl_JournalStructureSchema = pSchema
                .col_HasReportHeader = pHasReportHeader
                If Not pParentNode Is Nothing Then
                    .tbl_JournalStructureNode = pParentNode
                End If
                If pSectionType IsNot Nothing Then
                    .tbl_EnumValue = pSectionType
                End If
                If pShowSubItems IsNot Nothing Then
                    .tbl_EnumValue1 = pShowSubItems
                Else
                    ' Default all nodes to show it sub items
                    .tbl_EnumValue1 = (From W In Context.tbl_EnumValues Where W.col_ID = 640 Select W).Single
                End If
                ' Single throws unless exactly one user row matches the current user's id.
                .tbl_User = (From w In Context.tbl_Users Where w.col_ID = User.UserId Select w).Single
            End With
            Context.tbl_JournalStructureNodes.InsertOnSubmit(lNode)
        End Sub

        ''' <summary>
        ''' The node built by the caller is overwritten with default values and attached under
        ''' pParentNode, which must not be Nothing because its schema is read.
        ''' </summary>
        Public Sub AddNode(ByVal pNode As tbl_JournalStructureNode, ByVal pParentNode As tbl_JournalStructureNode)
            With pNode
                ' The key comes from GetTemporaryUniqueKey, which also advances the shared
                ' m_LastId counter.
                .col_Id = GetTemporaryUniqueKey(pParentNode)
                .col_Caption = "New Node"
                .col_HasReportHeader = False
                .tbl_User = (From w In Context.tbl_Users Where w.col_ID = User.UserId Select w).Single
                .tbl_JournalStructureSchema = pParentNode.tbl_JournalStructureSchema
                .tbl_EnumValue1 = (From W In Context.tbl_EnumValues Where W.col_ID = 640 Select W).Single
                .tbl_JournalStructureNode = pParentNode
            End With
            Context.tbl_JournalStructureNodes.InsertOnSubmit(pNode)
        End Sub

        ''' <summary>
        ''' New nodes get keys at or below zero, kept under every key already in the schema. Once
        ''' m_LastId is below -1 it counts down from the lower of m_LastId and the schema minimum. Example: with
        ''' stored ids 3, 5 and 7 the minimum is positive, so lId becomes -8 and -9 is returned.
        ''' With ids 0 and -1 the result is -2, then -3 on the next call. Min throws if the schema
        ''' holds no nodes.
        ''' </summary>
        Private Function GetTemporaryUniqueKey(ByVal pNode As tbl_JournalStructureNode) As Integer
            If m_LastId < -1 Then
                m_LastId = Math.Min(m_LastId, (From id In pNode.tbl_JournalStructureSchema.tbl_JournalStructureNodes Select id.col_Id).Min) - 1
            Else
                Dim lId As Integer = (From id In pNode.tbl_JournalStructureSchema.tbl_JournalStructureNodes Select id.col_Id).Min
                If lId > 0 Then
                    lId = -(From p In pNode.tbl_JournalStructureSchema.tbl_JournalStructureNodes Select p.col_Id).Max - 1
                End If
                m_LastId = lId - 1
            End If
            Return m_LastId
        End Function
    End Class

    Public NotInheritable Class LayoutSchema
        ''' <summary>
        ''' Every query and queued change made by this class goes through this context.
        ''' </summary>
        Private ReadOnly Context As TorriTixDataContext

        Sub New(ByVal DbContext As TorriTixDataContext)
            Context = DbContext
        End Sub

        Public Function GetAllNavigationSchemas() As IEnumerable(Of tbl_JournalStructureSchema)
            Return (From s In Context.tbl_JournalStructureSchemas Select s)
        End Function

        ''' <summary>
        ''' If the id matches no schema, a new empty schema is queued for insert and returned, so
        ''' this read can add a row on the next submit. SingleOrDefault throws if the id matches
        ''' more than one schema.
        ''' </summary>
        Public Function GetNavigationSchemaById(ByVal pSchemaId As Integer) As tbl_JournalStructureSchema
            Dim lSchema = (From s In Context.tbl_JournalStructureSchemas Where s.col_Id = pSchemaId Select s)
            If lSchema.Count() = 0 Then
                Dim lReturn As tbl_JournalStructureSchema = New tbl_JournalStructureSchema
                Context.tbl_JournalStructureSchemas.InsertOnSubmit(lReturn)
                Return lReturn
            Else
                Return lSchema.SingleOrDefault
            End If
        End Function

        Public Function GetNavigationSchemaByDepartmentId(ByVal pDepartmentId As Integer) As tbl_JournalStructureSchema
            Return Context.tbl_JournalStructureSchemas.FirstOrDefault
        End Function

        Public Function GetNavigationSchemaNodesByDepartmentId(ByVal pDepartmentId As Integer) As IQueryable(Of tbl_JournalStructureNode)
            Dim lSchema As tbl_JournalStructureSchema = GetNavigationSchemaByDepartmentId(pDepartmentId)
            ' Ordering by parent id and then sort index keeps each parent's children together and
            ' in display order.
            Return (From s In Context.tbl_JournalStructureNodes Order By s.col_ParentId, s.col_SortIndex Where s.tbl_JournalStructureSchema.Equals(lSchema) Select s)
        End Function

        Public Function GetFreetextTypes() As IEnumerable(Of tbl_JournalFreetextType)
            Return (From f In Context.tbl_JournalFreetextTypes Order By f.col_FreetextType Select f)
        End Function

        Public Function Save(ByVal pSchema As tbl_JournalStructureSchema) As tbl_JournalStructureSchema
            ' A col_Id of zero marks a schema not yet stored, such as the new one returned by
            ' GetNavigationSchemaById.
            If pSchema.col_Id = 0 Then
                Return InsertNavigationSchema(pSchema)
            Else
                Return UpdateNavigationSchema(pSchema)
            End If
        End Function

        Private Function InsertNavigationSchema(ByVal pSchema As tbl_JournalStructureSchema) As tbl_JournalStructureSchema
            ' The name counter is one more than the number of stored schema names containing "New
            ' Schema": with two such names the new schema becomes "New Schema Name3". This query
            ' reads the database, so schemas that are queued but not yet submitted are not
            ' counted.
            Dim lNewSchemasCount As Integer = (1 + Enumerable.Count(Context.tbl_JournalStructureSchemas, Function(Ent) Ent.col_SchemaName.Contains("New Schema")))
            With pSchema
                .col_SchemaName = "New Schema Name" + lNewSchemasCount.ToString()
                .col_ShowRecordCountOnNodes = DevTypes.recordCountTypes.none
                .tbl_User = (From w In Context.tbl_Users Where w.col_ID = User.UserId Select w).Single
            End With
            Context.tbl_JournalStructureSchemas.InsertOnSubmit(pSchema)
            ' Add the root item
            Context.MedicalRecords.NavigationSchemas.Nodes.Node.AddNode("Root", pSchema, False, Nothing, "", Nothing, Nothing)
            Return pSchema
        End Function

        Private Function UpdateNavigationSchema(ByVal pSchema As tbl_JournalStructureSchema) As tbl_JournalStructureSchema
            Return pSchema
        End Function

        Public Function DeleteNavigationSchema(ByVal pSchema As tbl_JournalStructureSchema) As Boolean
            Try
                ' SubmitChanges saves every pending change in the shared context, not just this
                ' delete. Any exception during the delete or the submit is reported only as False.
                Context.tbl_JournalStructureSchemas.DeleteOnSubmit(pSchema)
                Context.SubmitChanges()
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class

End Class
