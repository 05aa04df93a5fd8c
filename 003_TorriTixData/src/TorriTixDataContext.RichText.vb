' The nested RichTextDocumentMetaData class reads rich-text document metadata rows from this
' context's tbl_RTFDocumentMetaDatas table. GetDocumentMetaDataForFormRecord narrows the rows by a
' form record and a filter, and stores both in the instance fields m_FormRecord and m_Filter. It
' then passes each row through ApplyReadOnlyBusinessRules and returns the rows ordered newest
' first. GetDocumentMetaDataById fetches a single row and runs the same rules on it, so it works
' with whatever record and filter the most recent list call stored. GetDocumentContentByMetaId
' goes from a metadata id, through its content id, to the content lookup on
' Context.RichText.RichTextDocumentContent.
Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class RichTextDocumentContent

    End Class

    Partial Public NotInheritable Class RichTextDocumentMetaData
#If False Then
        Private m_FormRecord As New Common.DevTypes.FormRecord

        Public Property CurrentItemId() As Integer?
            Get
                Return m_CurrentItemId
            End Get
            Set(ByVal value As Integer?)
                m_CurrentItemId = value
                InvokeSelectedItemChanged()
            End Set
        End Property

        Public Property FormRecord() As Common.DevTypes.FormRecord
            Get
                Return m_FormRecord
            End Get
            Set(ByVal value As Common.DevTypes.FormRecord)
                m_FormRecord = value
            End Set
        End Property

        Public Property FormRecordFilter() As Common.DevTypes.FormRecordFilter
            Get
                Return m_Filter
            End Get
            Set(ByVal value As Common.DevTypes.FormRecordFilter)
                m_Filter = value
            End Set
        End Property

        Private Property FormRecordFilters() As Common.DevTypes.FormRecordFilter
            Get
                If m_Filter Is Nothing Then m_Filter = New Common.DevTypes.FormRecordFilter
                Return m_Filter
            End Get
            Set(ByVal value As Common.DevTypes.FormRecordFilter)
                m_Filter = value
            End Set
        End Property

        Sub New(ByVal DbContext As TorriTixDataContext)
            Context = DbContext
        End Sub

        Public Sub CancelCurrentItemChangedEvent(ByVal oldValue As Integer?)
            RaiseEvent SelectedItemChangedCancelled(GetDocumentMetaDataById(oldValue), New EventArgs())
            m_CurrentItemId = oldValue
        End Sub

        Public Sub InvokeDocumentInsertedEvent(ByVal pInstance As tbl_RTFDocumentMetaData)
            RaiseEvent DocumentInserted(pInstance, New RichTextDocumentMetaData.StandardTextChangedArgs(Context, pInstance.col_ID, False))
            CurrentItemId = pInstance.col_ID
        End Sub

        Public Sub InvokeDocumentDeletedEvent(ByVal pId As Integer)
            Dim CurrentItem As IEnumerable(Of tbl_RTFDocumentMetaData) = Context.tbl_RTFDocumentMetaDatas.Where(Function(s) s.col_ID < pId).Select(Function(s) s)
            Dim NextItem As tbl_RTFDocumentMetaData = Nothing
            If CurrentItem.Count = 0 Then
                CurrentItem = Context.tbl_RTFDocumentMetaDatas.Where(Function(s) s.col_ID > pId).Select(Function(s) s)
                If CurrentItem.Count > 0 Then
                    NextItem = CurrentItem.Last
                Else
                    ' nothing left in the list
                End If
            Else
                NextItem = CurrentItem.Last
            End If

            If NextItem Is Nothing Then
                CurrentItemId = Int32.MinValue
            Else
                CurrentItemId = NextItem.col_ID
            End If
            RaiseEvent DocumentDeleted(NextItem, Nothing)
        End Sub

        Public Sub InvokeSelectedItemChanged()
            Dim CurrentItem = GetDocumentMetaDataById(CurrentItemId)
            RaiseEvent SelectedItemChanged(CurrentItem, _
                                           New RichTextDocumentMetaData.StandardTextChangedArgs(Context, CurrentItemId, CurrentItem Is Nothing OrElse CurrentItem.ReadOnly))
        End Sub


        Private Sub ApplyReadOnlyBusinessRules(ByVal pMetaData As tbl_RTFDocumentMetaData)
            pMetaData.ReadOnly = True
            If Not m_FormRecord.HasValues Then
                ' Let Programm code decide wether modifying is enabled or not.
                pMetaData.ReadOnlyReason = tbl_RTFDocumentMetaData.ReasonsForReadOnly.NotSet
            ElseIf m_FormRecord.ReadOnly Then
                ' No document changes if parent record ist locked.
                pMetaData.ReadOnlyReason = tbl_RTFDocumentMetaData.ReasonsForReadOnly.ParentRecordIsLocked
            ElseIf m_Filter.UserPermission = Common.DevTypes.FormRecordFilter.RecordPermissions.ShowOnlyUserRecords AndAlso pMetaData.col_UserID <> Security.User.UserId Then
                pMetaData.ReadOnlyReason = tbl_RTFDocumentMetaData.ReasonsForReadOnly.UserHasNoEditingRights
            ElseIf m_Filter.Record AndAlso m_FormRecord.RecordId.HasValue AndAlso m_FormRecord.FormId.HasValue Then
                If pMetaData.col_RecID = m_FormRecord.RecordId AndAlso pMetaData.col_FormID = m_FormRecord.FormId Then
                    pMetaData.ReadOnly = False
                Else
                    pMetaData.ReadOnlyReason = tbl_RTFDocumentMetaData.ReasonsForReadOnly.DocumentIsNotPartOfParentRecord
                End If
            ElseIf m_Filter.Animal AndAlso m_FormRecord.AnimalId.HasValue Then
                If pMetaData.col_AnimalID = m_FormRecord.AnimalId AndAlso pMetaData.col_RecID = m_FormRecord.RecordId AndAlso pMetaData.col_FormID = m_FormRecord.FormId Then
                    pMetaData.ReadOnly = False
                Else
                    pMetaData.ReadOnlyReason = tbl_RTFDocumentMetaData.ReasonsForReadOnly.DocumentIsNotPartOfParentRecord
                End If
            ElseIf m_Filter.Customer AndAlso m_FormRecord.CustomerId.HasValue Then
                If pMetaData.col_AnimalID = m_FormRecord.AnimalId AndAlso pMetaData.col_RecID = m_FormRecord.RecordId AndAlso pMetaData.col_FormID = m_FormRecord.FormId Then
                    pMetaData.ReadOnly = False
                Else
                    pMetaData.ReadOnlyReason = tbl_RTFDocumentMetaData.ReasonsForReadOnly.DocumentIsNotPartOfParentRecord
                End If
            ElseIf m_Filter.DocumentTypes AndAlso m_FormRecord.UseStandarLetterTypes IsNot Nothing AndAlso m_FormRecord.UseStandarLetterTypes.Length > 0 Then
                If pMetaData.col_AnimalID = m_FormRecord.AnimalId AndAlso pMetaData.col_RecID = m_FormRecord.RecordId AndAlso pMetaData.col_FormID = m_FormRecord.FormId Then
                    pMetaData.ReadOnly = False
                Else
                    pMetaData.ReadOnlyReason = tbl_RTFDocumentMetaData.ReasonsForReadOnly.DocumentIsNotPartOfParentRecord
                End If
            End If
        End Sub
#End If

        ''' <summary>
        ''' Returns the metadata rows that belong to pFormRecord under pFilter, with read-only rules
        ''' applied to each row. The initial query is an IQueryable, but Result is declared
        ''' IEnumerable, so every later Where and OrderByDescending binds to Enumerable. That means
        ''' the table is read and then filtered and sorted in memory. The lambdas capture
        ''' pFormRecord, so its properties are read only when the sequence is enumerated, not when
        ''' this method runs.
        ''' </summary>
        Public Function GetDocumentMetaDataForFormRecord(ByVal pFormRecord As Common.DevTypes.FormRecord, ByVal pFilter As Common.DevTypes.FormRecordFilter) As IEnumerable(Of tbl_RTFDocumentMetaData)
            Dim Result As IEnumerable(Of tbl_RTFDocumentMetaData) = From s In Context.tbl_RTFDocumentMetaDatas Select s
            ' Without a RecordId, Where(False) yields an empty sequence, and no fields are stored
            ' and no rules are run.
            If Not pFormRecord.RecordId.HasValue Then
                Result = Result.Where(Function(s) False)
                Return Result.AsEnumerable
            End If

            If pFilter.UserPermission = Common.DevTypes.FormRecordFilter.RecordPermissions.ShowOwnerAndUnassignedRecords Then
                ' Keeps rows whose col_UserID compares equal to Nothing or equals the current
                ' Security.User.UserId. Other permission values add no user condition here.
                Result = Result.Where(Function(s) s.col_UserID = Nothing OrElse s.col_UserID = Security.User.UserId)
            End If
            If pFilter.Animal AndAlso pFormRecord.AnimalId.HasValue Then
                Result = Result.Where(Function(s) s.col_AnimalID = pFormRecord.AnimalId.Value)
            End If
            If pFilter.Customer AndAlso pFormRecord.CustomerId.HasValue Then
                Result = Result.Where(Function(s) s.col_CustomerID = pFormRecord.CustomerId.Value)
            End If
            ' The record filter applies only when both RecordId and FormId are present. It then
            ' requires both columns to match.
            If pFilter.Record AndAlso pFormRecord.RecordId.HasValue AndAlso pFormRecord.FormId.HasValue Then
                Result = Result.Where(Function(s) s.col_RecID = pFormRecord.RecordId.Value)
                Result = Result.Where(Function(s) s.col_FormID = pFormRecord.FormId.Value)
            End If
            If pFilter.DocumentTypes AndAlso pFormRecord.UseStandarLetterTypes IsNot Nothing AndAlso pFormRecord.UseStandarLetterTypes.Length > 0 Then
                ' Keeps rows whose col_StandardLetterTypeEnum appears in UseStandarLetterTypes. It
                ' is skipped for a null or empty array, so an empty array does not filter out
                ' every row.
                Result = Result.Where(Function(s) Enumerable.Contains(pFormRecord.UseStandarLetterTypes, s.col_StandardLetterTypeEnum))
            End If

            ' When the form record has no values, only rows with no record and no animal are kept.
            ' Those are the letters that have no parent.
            If Not pFormRecord.HasValues Then
                ' Empty letters. If user wants to create a new one then with no parent they will be put in the default drawer
                Result = Result.Where(Function(s) s.col_RecID = Nothing)
                Result = Result.Where(Function(s) s.col_AnimalID Is Nothing)
            End If

            ' Setzen der Berechtigungen:

            m_Filter = pFilter
            ' These fields are set before the loop, so ApplyReadOnlyBusinessRules sees this call's
            ' record and filter. They stay set afterwards, so later GetDocumentMetaDataById calls
            ' are judged against the same values.
            m_FormRecord = pFormRecord

            ' Enumerating here runs the query and the filters once to mark each row.
            For Each pItem As tbl_RTFDocumentMetaData In Result
                ApplyReadOnlyBusinessRules(pItem)
            Next pItem

            ' Each OrderByDescending replaces the previous sort as the primary key rather than
            ' adding a ThenBy. Because Enumerable's ordering is stable, the net order is col_RDate
            ' descending, then col_FormID descending, then col_RecID descending. For example, two
            ' rows with the same RDate and FormIDs 5 and 3 come out 5 first.
            Result = Result.OrderByDescending(Function(s) s.col_RecID)
            Result = Result.OrderByDescending(Function(s) s.col_FormID)
            Result = Result.OrderByDescending(Function(s) s.col_RDate)

            ' The returned sequence is deferred, so each enumeration by the caller runs the query
            ' and the filters again.
            Return Result.AsEnumerable
        End Function

        ''' <summary>
        ''' Returns the row with col_ID equal to pId, or Nothing when there is none. The Where is
        ''' part of the IQueryable query, so it is applied before any rows are read.
        ''' </summary>
        Public Function GetDocumentMetaDataById(ByVal pId As Integer) As tbl_RTFDocumentMetaData
            Dim Result As IEnumerable(Of tbl_RTFDocumentMetaData) = From d In Context.tbl_RTFDocumentMetaDatas Where d.col_ID = pId Select d
            ' SingleOrDefault gives Nothing for zero rows and throws InvalidOperationException if
            ' more than one row matches.
            Dim result2 = Result.SingleOrDefault
            ' Rules are applied only to a found row, so a missing id simply returns Nothing.
            If result2 IsNot Nothing Then ApplyReadOnlyBusinessRules(result2)
            Return result2
        End Function

        Public Function GetDocumentContentByMetaId(ByVal pId As Integer) As tbl_RTFDocumentContent
            ' The metadata row must exist and must carry a content id. A Nothing row or an empty
            ' col_ContentId throws here instead of returning Nothing.
            Dim pDocumentContentId = GetDocumentMetaDataById(pId).col_ContentId.Value
            ' Passes the resolved content id on to the content lookup, which is reached through
            ' the context's RichText member.
            Return Context.RichText.RichTextDocumentContent.GetDocumentTextById(pDocumentContentId)
        End Function

    End Class
End Class
