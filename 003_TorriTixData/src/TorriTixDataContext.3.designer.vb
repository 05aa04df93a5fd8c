Imports Torritix.Common

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class RichTextDocumentContent
        Implements IDisposable

        Private Context As TorriTixDataContext
        Private disposedValue As Boolean ' So ermitteln Sie redundante Aufrufe.

        Protected Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                    If Context IsNot Nothing Then
                        Context.Dispose()
                        Context = Nothing
                    End If
                End If

            End If
            Me.disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
        End Sub
    End Class

    Partial Public NotInheritable Class RichTextDocumentMetaData
        Implements IDisposable

        Private m_CurrentItemId As Int32? = Nothing
        Private m_Filter As DevTypes.FormRecordFilter = Nothing
        Private m_FormRecord As DevTypes.FormRecord = Nothing

        Private Context As TorriTixDataContext
        Private disposedValue As Boolean

        Public Property CurrentItemId As Int32?
            Get
                Return m_CurrentItemId
            End Get
            Set(value As Int32?)
                m_CurrentItemId = value
                InvokeSelectedItemChanged()
            End Set
        End Property

        Public Property FormRecord As DevTypes.FormRecord
            Get
                Return m_FormRecord
            End Get
            Set(value As DevTypes.FormRecord)
                m_FormRecord = value
            End Set
        End Property

        Public Property FormRecordFilter As DevTypes.FormRecordFilter
            Get
                Return m_Filter
            End Get
            Set(value As DevTypes.FormRecordFilter)
                m_Filter = value
            End Set
        End Property
        Private Property FormRecordFilters As DevTypes.FormRecordFilter
            Get
                If m_Filter Is Nothing Then m_Filter = New DevTypes.FormRecordFilter
                Return m_Filter
            End Get
            Set(value As DevTypes.FormRecordFilter)
                m_Filter = value
            End Set
        End Property

        Public Sub New(DbContext As TorriTixDataContext)
            Context = DbContext
        End Sub

        Public Event SelectedItemChanged As SelectedItemChangedEventHandler
        Public Event SelectedItemChangedCancelled As SelectedItemChangedCancelledEventHandler
        Public Event DocumentInserted As DocumentInsertedEventHandler
        Public Event DocumentDeleted As DocumentDeletedEventHandler

        Public Sub CancelCurrentItemChangedEvent(oldValue As Int32?)
            RaiseEvent SelectedItemChangedCancelled(GetDocumentMetaDataById(oldValue.Value), New EventArgs())
            m_CurrentItemId = oldValue
        End Sub

        Public Sub InvokeDocumentInsertedEvent(pInstance As tbl_RTFDocumentMetaData)
            RaiseEvent DocumentInserted(pInstance, New StandardTextChangedArgs(Context, pInstance.col_ID, False))
            CurrentItemId = pInstance.col_ID
        End Sub

        Public Sub InvokeDocumentDeletedEvent(pId As Int32)
            'Wenn das gelöschte Objekt anzeigt wird, das unmittelbar vorhergehende oder nachfolgende holen wenn eines existiert.
            'Das nachfolgende Dokument hat eine höhere ID als das vorhergehende.
            Dim qry As IEnumerable(Of tbl_RTFDocumentMetaData) = From s In Context.tbl_RTFDocumentMetaDatas Where s.col_ID < pId Order By s.col_ID Select s
            Dim entry As tbl_RTFDocumentMetaData = Nothing

            If qry.Count = 0 Then
                qry = From s In Context.tbl_RTFDocumentMetaDatas Where s.col_ID > pId Order By s.col_ID Select s
                If qry.Count() > 0 Then
                    entry = qry.First
                Else
                    'Leer nichts auswählen
                End If
            Else
                entry = qry.Last
            End If


            If entry Is Nothing Then
                CurrentItemId = Int32.MinValue
            Else
                CurrentItemId = entry.col_ID
            End If
            RaiseEvent DocumentDeleted(entry, Nothing)
        End Sub


        Public Sub InvokeSelectedItemChanged()
            Dim tmp As tbl_RTFDocumentMetaData = GetDocumentMetaDataById(CurrentItemId.Value)
            RaiseEvent SelectedItemChanged(tmp, New StandardTextChangedArgs(Context, CurrentItemId, tmp.ReadOnly))
        End Sub


        ''' <summary>
        ''' Checks the state of the form and tests if a document can be edited.
        ''' </summary>
        ''' <param name="pMetaData">The document in question.</param>
        ''' <remarks>This method is private as we cannot define if a form state may be changed by this call.</remarks>
        Private Sub ApplyReadOnlyBusinessRules(pMetaData As tbl_RTFDocumentMetaData)
            pMetaData.ReadOnly = True
            If Not m_FormRecord.HasValues Then
                pMetaData.ReadOnlyReason = tbl_RTFDocumentMetaData.ReasonsForReadOnly.NotSet
                Return
            End If
            If m_FormRecord.ReadOnly Then
                pMetaData.ReadOnlyReason = tbl_RTFDocumentMetaData.ReasonsForReadOnly.ParentRecordIsLocked
                Return
            End If

            If m_Filter.UserPermission = DevTypes.FormRecordFilter.RecordPermissions.ReadWriteOwn Then
                If pMetaData.col_UserID <> Security.User.UserId Then
                    pMetaData.ReadOnlyReason = tbl_RTFDocumentMetaData.ReasonsForReadOnly.UserHasNoEditingRights
                    Return
                End If
            End If

            If m_Filter.Record AndAlso m_FormRecord.RecordId.HasValue AndAlso m_FormRecord.FormId.HasValue Then
                If pMetaData.col_RecID = m_FormRecord.RecordId AndAlso pMetaData.col_FormID = m_FormRecord.FormId Then
                    pMetaData.ReadOnly = False
                Else
                    pMetaData.ReadOnlyReason = tbl_RTFDocumentMetaData.ReasonsForReadOnly.DocumentIsNotPartOfParentRecord
                End If
                Return
            End If

            If m_Filter.Animal AndAlso m_FormRecord.AnimalId.HasValue Then
                If pMetaData.col_AnimalID = m_FormRecord.AnimalId AndAlso pMetaData.col_RecID = m_FormRecord.RecordId AndAlso pMetaData.col_FormID = m_FormRecord.FormId Then
                    pMetaData.ReadOnly = False
                Else
                    pMetaData.ReadOnlyReason = tbl_RTFDocumentMetaData.ReasonsForReadOnly.DocumentIsNotPartOfParentRecord
                End If
                Return
            End If

            If m_Filter.Customer AndAlso m_FormRecord.CustomerId.HasValue Then
                If pMetaData.col_AnimalID = m_FormRecord.AnimalId AndAlso pMetaData.col_RecID = m_FormRecord.RecordId AndAlso pMetaData.col_FormID = m_FormRecord.FormId Then
                    pMetaData.ReadOnly = False
                Else
                    pMetaData.ReadOnlyReason = tbl_RTFDocumentMetaData.ReasonsForReadOnly.DocumentIsNotPartOfParentRecord
                End If
                Return
            End If

            If m_Filter.DocumentTypes AndAlso Not m_FormRecord.UseStandarLetterTypes Is Nothing AndAlso m_FormRecord.UseStandarLetterTypes.Length <> 0 Then
                If pMetaData.col_AnimalID = m_FormRecord.AnimalId AndAlso pMetaData.col_RecID = m_FormRecord.RecordId AndAlso pMetaData.col_FormID = m_FormRecord.FormId Then
                    pMetaData.ReadOnly = False
                Else
                    pMetaData.ReadOnlyReason = tbl_RTFDocumentMetaData.ReasonsForReadOnly.DocumentIsNotPartOfParentRecord
                End If
                Return
            End If

            'Fals etwas nicht zugeordnet wurde "inaktives Dokument"
        End Sub


    End Class
End Class
