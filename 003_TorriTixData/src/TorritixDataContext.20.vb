Option Strict On

Imports System.Data.Linq
Imports pvStdLib
Imports CommonBll
Imports System.ComponentModel
Imports Torritix.DevExpress11
Imports DevExpress.XtraEditors
Imports Torritix.Common
Imports Torritix.Performance
Imports CommonJournalBll
Imports Torritix.Interop
Imports System.Windows.Forms

Partial Public Class TorriTixDataContext
    Inherits DataContext



    Partial Public NotInheritable Class RichTextDocumentMetaData

        Implements IDisposable

        ''' <summary>
        ''' Ask for each document that is based on the
        ''' specified template if it should be removed
        ''' </summary>

        Public Function DeleteDocumentBasedOnTemplateInForm(ByVal pTemplateId As Integer,
                                                            ByVal pFormType As Common.DevTypes.FormType,
                                                            ByVal pFormRecordId As Integer) As Boolean
            '' Get the meta data for the specified template
            Dim meta_data = (From t As tbl_RTFTemplateMetaData In Context.tbl_RTFTemplateMetaDatas
                             Where
                                ' Single throws if no template has this id or if more than one
                                ' does, so the rest of the method assumes exactly one template row
                                ' exists.
                                t.col_ID = pTemplateId
                             Select t).Single()
            '' Get all the documents that's based on the 
            '' specified template
            Dim document_names = (From d As tbl_RTFDocumentMetaData In Context.tbl_RTFDocumentMetaDatas
            Where
                       ' A document counts as based on the template when its caption contains the
                       ' template caption anywhere, so a template captioned "Reminder" also
                       ' matches a document captioned "Second Reminder".
                       d.col_Caption.Contains(meta_data.col_Caption)
                   Select d)
            '' For each document that's based on the specified template ask if it 
            '' should be removed
            Dim result = True


            ' The query is deferred, so this loop runs it against the database when iteration
            ' begins.
            For Each document_meta_data As tbl_RTFDocumentMetaData In document_names
                Dim letter_name = document_meta_data.col_Caption
                ' The stored integer is cast to the enum so that Enum.GetName can give the letter
                ' type's name for the prompt; a value with no matching member gives Nothing for
                ' the name.
                Dim type As Common.DevTypes.StandardLetterType = DirectCast(document_meta_data.col_StandardLetterTypeEnum, Common.DevTypes.StandardLetterType)

                ' One Yes/No prompt is shown per matching document, so the user confirms or skips
                ' each removal separately.
                Dim user_answer As DialogResult = XtraMessageBox.Show(
                String.Format(Resources.StringsRes.ConfirmRemoveXNamedY, System.Enum.GetName(GetType(Common.DevTypes.StandardLetterType), type), letter_name),
                My.Application.Info.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If user_answer = DialogResult.Yes Then
                    ' A failed removal is reported and the loop moves on, so one failing document
                    ' does not stop the prompts for the rest.
                    Try
                        Me.DeleteDocument(document_meta_data.col_ID)
                    Catch ex As Exception
                        XtraMessageBox.Show(String.Format(
                                        Resources.ErrorsRes.FailedToRemoveDocumentX, letter_name), My.Application.Info.ProductName,
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End Try
                End If

            Next

            Return result
        End Function

        ''' <summary>
        ''' Returns the customer's unprinted documents and flags each as printed by the current user
        ''' at the current time, so the caller receives them already marked.
        ''' </summary>
        Public Function GetUnprintedDocumentsForClient(ByVal pCustomerId As Integer) As IEnumerable(Of tbl_RTFDocumentMetaData)
            ' ToList runs the query once and fixes the set of rows before their printed flags are
            ' changed in the loop below.
            Dim unprinted_documents = (
                From d As tbl_RTFDocumentMetaData In Context.tbl_RTFDocumentMetaDatas
                Where
                    d.col_CustomerID = pCustomerId And d.col_IsPrinted = False
                Select d).ToList

            For Each doc In unprinted_documents
                '' Now update the print info
                With doc
                    ' These changes are made only to the entity objects tracked by Context;
                    ' nothing here submits them, so they reach the database only if SubmitChanges
                    ' is later called on that context.
                    .col_IsPrinted = True
                    .col_PrintDate = Now()
                    .col_PrintedBy = Security.User.UserId
                End With
            Next

            Return unprinted_documents.AsEnumerable()
        End Function

        ''' <summary>
        ''' Unlike GetUnprintedDocumentsForClient, this returns a deferred query and does not change
        ''' the printed flags.
        ''' </summary>
        Public Function GetUnprintedDocumentsForClientAnimals(ByVal pCustomerId As Integer, ByVal pAnimalIds As List(Of Integer)) As IEnumerable(Of tbl_RTFDocumentMetaData)
            Return (From d As tbl_RTFDocumentMetaData In Context.tbl_RTFDocumentMetaDatas
                         Where
                            ' Rows without an animal id are excluded before the list is checked,
                            ' and an empty pAnimalIds list matches no rows.
                            d.col_CustomerID = pCustomerId And
                            d.col_IsPrinted = False And
                            d.col_AnimalID.HasValue And
                            pAnimalIds.Contains(d.col_AnimalID.Value)
                         Select d)
        End Function

        ''' <summary>
        ''' Same filter as GetUnprintedDocumentsForClientAnimals but without the printed condition,
        ''' so printed and unprinted documents are both returned.
        ''' </summary>
        Public Function GetDocumentsForClientAnimals(ByVal pCustomerId As Integer, ByVal pAnimalIds As List(Of Integer)) As IEnumerable(Of tbl_RTFDocumentMetaData)
            Return (From d As tbl_RTFDocumentMetaData In Context.tbl_RTFDocumentMetaDatas
                         Where
                            d.col_CustomerID = pCustomerId And
                            d.col_AnimalID.HasValue And
                            pAnimalIds.Contains(d.col_AnimalID.Value)
                         Select d)
        End Function

#Region "IDisposable Support"

        ' IDisposable
        Protected Sub Dispose(disposing As Boolean)
            ' The guard makes repeated Dispose calls harmless, because the context is released at
            ' most once.
            If Not Me.disposedValue Then
                If disposing Then
                    '' Release the db context if possible to save on resources
                    If Me.Context IsNot Nothing Then
                        Me.Context.Dispose()
                        ' Clearing the reference lets the Nothing check above skip an already
                        ' released context.
                        Me.Context = Nothing
                    End If
                End If
            End If
            ' The flag is set even when disposing is False, so any later call with True does no
            ' work.
            Me.disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Passing True releases the managed data context held by this object.
            Dispose(True)
        End Sub
#End Region

        ''' <summary>
        ''' Holds the document id to switch to, the previous standard text id, the data context and
        ''' a read-only flag.
        ''' </summary>
        Public Class StandardTextChangedArgs
            Private m_CurrentDocumentId As Nullable(Of Integer)
            Private m_OldStandardTextId As Nullable(Of Integer)
            Private m_DbContext As TorriTixDataContext
            Private m_ReadOnly As Boolean

#If False Then
            ''' <summary>
            ''' The previous current item id is read before the new id is stored, so Cancel can
            ''' later restore it.
            ''' </summary>
            Public Sub New(ByRef Context As TorriTixDataContext, ByVal ItemId As Nullable(Of Integer), ByVal IsReadOnly As Boolean)
                m_DbContext = Context
                m_OldStandardTextId = Context.RichText.RichTextDocumentMetaData.CurrentItemId
                m_CurrentDocumentId = ItemId
                m_ReadOnly = IsReadOnly
            End Sub

            Public ReadOnly Property ItemId As Nullable(Of Integer)
                Get
                    Return m_CurrentDocumentId
                End Get
            End Property

            Public ReadOnly Property [ReadOnly] As Boolean
                Get
                    Return m_ReadOnly
                End Get
            End Property

            Public Sub Cancel()
                ' Cancel hands the saved previous id back to the metadata object so that it can
                ' undo the item change.
                m_DbContext.RichText.RichTextDocumentMetaData.CancelCurrentItemChangedEvent(m_OldStandardTextId)
            End Sub
#End If
        End Class

    End Class

End Class
