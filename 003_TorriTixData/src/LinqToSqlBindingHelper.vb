' Wires a Windows Forms BindingSource, a LINQ to SQL DataContext and an optional DevExpress grid
' view so that edits are validated and submitted to the database as they happen. Grid events drive
' the flow: a row is checked by ValidateRow, saved through Save once RowUpdated fires, and removed
' by the Delete key handler, which submits at once and shows a message when related records block
' the delete. Each delete path withdraws a pending delete that failed to submit. When a form is
' supplied, the helper also saves or asks the user on closing and cancels the current edit on
' Escape. SaveFinished is raised after each successful save or grid delete.
Imports Torritix.Common.Bll
Imports System.ComponentModel

Public Class LinqToSqlBindingHelper

    ''' <summary>
    ''' Handlers below attach through Handles clauses, so a field left Nothing (the form in the
    ''' second constructor, or a missing grid) simply leaves its handlers unwired.
    ''' </summary>
    Private WithEvents m_Form As Form
    Private WithEvents m_BindingSource As BindingSource
    Private WithEvents m_DataContext As System.Data.Linq.DataContext
    Private WithEvents m_GridView As DevExpress.XtraGrid.Views.Grid.GridView
    Public Event SaveFinished()
    Private m_IgnoreSave As Boolean
    Private m_DeleteInGridAllowed As Boolean = True
    Private m_DeleteFromBindingSourceInsteadOfGridView As Boolean
    Private m_ShowMessageBoxOnGridViewInvalidRowException As Boolean = True
    ''' <summary>
    ''' Called with each entity about to be deleted, before the change is submitted; Nothing skips
    ''' the call.
    ''' </summary>
    Private m_RemoveEntityOnDeleteCallback As Action(Of EntityBase)

#Region "Properties"
    Public Property IgnoreSave() As Boolean
        Get
            Return m_IgnoreSave
        End Get
        Set(value As Boolean)
            m_IgnoreSave = value
        End Set
    End Property

    Public Property DeleteInGridAllowed() As Boolean
        Get
            Return m_DeleteInGridAllowed
        End Get
        Set(value As Boolean)
            m_DeleteInGridAllowed = value
        End Set
    End Property

    Public Property DeleteFromBindingSourceInsteadOfGridView() As Boolean
        Get
            Return m_DeleteFromBindingSourceInsteadOfGridView
        End Get
        Set(value As Boolean)
            m_DeleteFromBindingSourceInsteadOfGridView = value
        End Set
    End Property

    <Category("Misc")>
    <Description("Whether or not a message box should pop up when a grid row looses focus and has a validation error.")>
    <Browsable(True)>
    <DefaultValue(GetType(Boolean), "True")>
    Public Property ShowMessageBoxOnGridViewInvalidRowException() As Boolean
        Get
            Return m_ShowMessageBoxOnGridViewInvalidRowException
        End Get
        Set(value As Boolean)
            m_ShowMessageBoxOnGridViewInvalidRowException = value
        End Set
    End Property

    Public Property Context As System.Data.Linq.DataContext
        Get
            Return m_DataContext
        End Get
        Set(value As System.Data.Linq.DataContext)
            m_DataContext = value
        End Set
    End Property

    Public WriteOnly Property RemoveEntityOnDeleteCallback() As Action(Of EntityBase)
        Set(value As Action(Of EntityBase))
            m_RemoveEntityOnDeleteCallback = value
        End Set
    End Property
#End Region

    Public Sub New(pForm As Form, pBindingSource As BindingSource, pDataContext As System.Data.Linq.DataContext, pGridView As DevExpress.XtraGrid.Views.Grid.GridView, Optional pDeleteInGridAllowed As Boolean = True, Optional pDeleteFromBidingSourceInsteadOfGridView As Boolean = False, Optional pRemoveEntityOnDeleteCallback As Action(Of EntityBase) = Nothing)
        m_Form = pForm
        m_BindingSource = pBindingSource
        m_DataContext = pDataContext
        m_GridView = pGridView
        m_DeleteInGridAllowed = pDeleteInGridAllowed
        m_DeleteFromBindingSourceInsteadOfGridView = pDeleteFromBidingSourceInsteadOfGridView
        m_RemoveEntityOnDeleteCallback = pRemoveEntityOnDeleteCallback
        ' Makes a failed control validation keep focus on that control, so Save's call to
        ' m_Form.Validate cannot move past an invalid value.
        m_Form.AutoValidate = AutoValidate.EnablePreventFocusChange
        ' Without a grid there is no grid KeyDown handler, so key preview lets the form see Escape
        ' first and cancel the current edit.
        If m_GridView Is Nothing Then pForm.KeyPreview = True
    End Sub

    ''' <summary>
    ''' Form-less variant: closing, Escape handling, form validation and refocusing are all skipped
    ''' because m_Form stays Nothing.
    ''' </summary>
    Public Sub New(pBindingSource As BindingSource, pDataContext As System.Data.Linq.DataContext, pGridView As DevExpress.XtraGrid.Views.Grid.GridView, Optional pDeleteInGridAllowed As Boolean = True, Optional pDeleteFromBidingSourceInsteadOfGridView As Boolean = False, Optional pRemoveEntityOnDeleteCallback As Action(Of EntityBase) = Nothing)
        m_BindingSource = pBindingSource
        m_DataContext = pDataContext
        m_GridView = pGridView
        m_DeleteInGridAllowed = pDeleteInGridAllowed
        m_DeleteFromBindingSourceInsteadOfGridView = pDeleteFromBidingSourceInsteadOfGridView
        m_RemoveEntityOnDeleteCallback = pRemoveEntityOnDeleteCallback
    End Sub

    Private Sub GridView_InvalidRowException(sender As Object, e As DevExpress.XtraGrid.Views.Base.InvalidRowExceptionEventArgs) Handles m_GridView.InvalidRowException
        ' Both branches suppress the grid's own error handling; the flag only decides whether the
        ' error text plus the correct-or-Escape hint is shown.
        If m_ShowMessageBoxOnGridViewInvalidRowException Then
            e.ExceptionMode = DevExpress.XtraEditors.Controls.ExceptionMode.NoAction
            LanguageLib.ShowError(e.ErrorText + vbCrLf + Common.Resources.StringsRes.CorrectChangesOrCancelWithEscape)
        Else
            e.ExceptionMode = DevExpress.XtraEditors.Controls.ExceptionMode.NoAction
        End If
    End Sub

    Private Sub GridView_ValidateRow(sender As Object, e As DevExpress.XtraGrid.Views.Base.ValidateRowEventArgs) Handles m_GridView.ValidateRow
        ' Validates the binding source's current item rather than e.Row; that item must be both
        ' ILinqToSqlValidate and EntityBase or the casts throw.
        Dim item As Object = m_BindingSource.Current
        If item Is Nothing Then Exit Sub
        DirectCast(item, ILinqToSqlValidate).Validate()

        If DirectCast(item, EntityBase).HasErrors Then
            If m_Form IsNot Nothing Then m_Form.Focus()
            e.ErrorText = DirectCast(item, EntityBase).Error
            e.Valid = False
        End If
    End Sub

    Private Sub GridView_KeyDown(sender As Object, e As KeyEventArgs) Handles m_GridView.KeyDown
        Dim delined As Boolean = False

        Dim grid As DevExpress.XtraGrid.Views.Grid.GridView = DirectCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)

        If e.KeyCode = Keys.Delete Then
            If DeleteInGridAllowed Then
                If LanguageLib.ShowConfirm(Common.Resources.StringsRes.AskDelete) = DialogResult.Yes Then
                    Dim handle As Integer = grid.FocusedRowHandle
                    ' A new-item row has never reached the context, so removing it from the grid
                    ' is enough.
                    If handle = DevExpress.XtraGrid.GridControl.NewItemRowHandle Then
                        grid.DeleteRow(handle)
                        Exit Sub
                    End If
                    If m_BindingSource.Current Is Nothing Then Exit Sub
                    ' No original state means the context is not tracking the entity as loaded
                    ' (for example one not yet submitted), so the row edit is cancelled instead of
                    ' deleting from the database.
                    If m_DataContext.GetTable(m_BindingSource.Current.GetType).GetOriginalEntityState(m_BindingSource.Current) Is Nothing Then grid.CancelUpdateCurrentRow() : Exit Sub
                    Dim deletedEntity As Object = m_BindingSource.Current
                    ' Binding-source path: removing the current item is what feeds the delete into
                    ' the change set before SubmitChanges below.
                    If DeleteFromBindingSourceInsteadOfGridView Then
                        If Not m_RemoveEntityOnDeleteCallback Is Nothing Then m_RemoveEntityOnDeleteCallback(DirectCast(m_BindingSource.Current, EntityBase))
                        m_BindingSource.EndEdit()
                        m_BindingSource.RemoveCurrent()
                    Else
                        If Not m_RemoveEntityOnDeleteCallback Is Nothing Then
                            For Each rowhandle As Integer In grid.GetSelectedRows()
                                Dim selectedEntity As EntityBase = DirectCast(grid.GetRow(rowhandle), EntityBase)
                                m_RemoveEntityOnDeleteCallback(selectedEntity)
                            Next
                        End If
                        ' Grid path: only the current entity is marked with DeleteOnSubmit; the
                        ' grid rows are removed after the submit succeeds, which the delined flag
                        ' records.
                        If m_BindingSource.Current IsNot Nothing AndAlso m_DataContext.GetTable(m_BindingSource.Current.GetType) IsNot Nothing AndAlso m_DataContext.GetTable(m_BindingSource.Current.GetType).GetOriginalEntityState(m_BindingSource.Current) IsNot Nothing Then
                            m_DataContext.GetTable(m_BindingSource.Current.GetType).DeleteOnSubmit(m_BindingSource.Current)
                        End If
                        delined = True
                    End If
                    Try
                        m_DataContext.SubmitChanges()
                        If delined Then grid.DeleteSelectedRows()
                        RaiseEvent SaveFinished()
                    Catch ex As InvalidOperationException
                        LanguageLib.ShowError(ex.Message)
                    Catch ex As SqlClient.SqlException
                        LanguageLib.ShowError(Common.Resources.ErrorsRes.CannotDeleteBecauseOfRelatedRecords)
                        ' Undoes the failed delete so the next Save does not retry it and fail
                        ' again.
                        WithdrawPendingDelete(deletedEntity)
                    Catch ex As NullReferenceException
                        ' A NullReferenceException raised from within the grid's key-down dispatch
                        ' is swallowed; any other is rethrown.
                        If ex.StackTrace.Contains("DevExpress.XtraGrid.Views.Base.BaseView.RaiseKeyDown") Then
                        Else
                            Throw
                        End If
                    End Try
                End If
            End If
        End If
    End Sub

    Private Sub GridView_RowUpdated(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowObjectEventArgs) Handles m_GridView.RowUpdated
        ' Every row the grid commits is persisted at once, so a grid user never presses an
        ' explicit save.
        Save()
    End Sub

    ''' <summary>
    ''' Returns True only after a successful submit; False when nothing is current, the user
    ''' declines, or the database rejects the delete.
    ''' </summary>
    Public Function Delete() As Boolean
        If m_BindingSource.Current IsNot Nothing Then
            If LanguageLib.ShowConfirm(Common.Resources.StringsRes.AskDelete) = DialogResult.Yes Then

                Try
                    ' An InvalidOperationException from ending the edit is ignored so the removal
                    ' still proceeds.
                    m_BindingSource.EndEdit()
                Catch ex As InvalidOperationException

                End Try

                Dim deletedEntity As Object = m_BindingSource.Current
                Try
                    m_BindingSource.RemoveCurrent()
                    m_DataContext.SubmitChanges()
                    Return True
                Catch ex As SqlClient.SqlException
                    LanguageLib.ShowError(Common.Resources.ErrorsRes.CannotDeleteBecauseOfRelatedRecords)
                    WithdrawPendingDelete(deletedEntity)
                    Exit Function

                End Try
            End If
        End If

        Return False
    End Function

    Public Sub DeleteWithBindindgsource(sender As Object)
        If LanguageLib.ShowConfirm(Common.Resources.StringsRes.AskDelete) = DialogResult.Yes Then
            ' Snapshot of deletes already pending, so that on failure only those added by this
            ' call are withdrawn; for example, with A pending before and B and C added here,
            ' Except yields B and C.
            Dim pendingDeletes As List(Of Object) = m_DataContext.GetChangeSet().Deletes.ToList()
            If DeleteFromBindingSourceInsteadOfGridView Then
                If Not m_RemoveEntityOnDeleteCallback Is Nothing Then m_RemoveEntityOnDeleteCallback(DirectCast(m_BindingSource.Current, EntityBase))
                m_BindingSource.EndEdit()
                m_BindingSource.RemoveCurrent()
            Else
                ' Here sender must be the grid view; with the binding-source option it is not
                ' used.
                Dim grid As DevExpress.XtraGrid.Views.Grid.GridView = DirectCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
                If Not m_RemoveEntityOnDeleteCallback Is Nothing Then
                    For Each rowhandle As Integer In grid.GetSelectedRows()
                        Dim selectedEntity As EntityBase = DirectCast(grid.GetRow(rowhandle), EntityBase)
                        m_RemoveEntityOnDeleteCallback(selectedEntity)
                    Next
                End If
                grid.DeleteSelectedRows()
            End If
            Try
                m_DataContext.SubmitChanges()
            Catch ex As SqlClient.SqlException
                LanguageLib.ShowError(Common.Resources.ErrorsRes.CannotDeleteBecauseOfRelatedRecords)
                For Each deletedEntity In m_DataContext.GetChangeSet().Deletes.Except(pendingDeletes).ToList()
                    WithdrawPendingDelete(deletedEntity)
                Next
            End Try
        End If
    End Sub

    Public Sub AddNew()
        ' The new row is added only if the current one saved, so an invalid edit is not abandoned
        ' behind it.
        If Save() Then m_BindingSource.AddNew()
    End Sub

    Public Function Save() As Boolean
        ' With IgnoreSave set nothing is validated or submitted, yet SaveFinished is still raised
        ' and True returned.
        If Not IgnoreSave Then
            If m_Form IsNot Nothing Then m_Form.Validate()

            Dim item As Object = m_BindingSource.Current

            If item IsNot Nothing Then
                If TypeOf (item) Is ILinqToSqlValidate Then
                    DirectCast(item, ILinqToSqlValidate).Validate()
                    ' Validation errors stop the save before any submit and without raising
                    ' SaveFinished.
                    If (DirectCast(item, EntityBase)).HasErrors Then Return False
                End If

                Try
                    ' With a grid every save submits; without one, a clean item has its edit
                    ' cancelled instead of being submitted.
                    If m_GridView IsNot Nothing OrElse DirectCast(item, EntityBase).IsDirty Then
                        m_BindingSource.EndEdit()
                        m_DataContext.SubmitChanges()
                    Else
                        m_BindingSource.CancelEdit()
                    End If
                Catch ex As ValidationException
                    DevExpress.XtraEditors.XtraMessageBox.Show(Common.Resources.StringsRes.SaveError + vbCrLf + ex.Message, My.Application.Info.ProductName,
                                          MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False

                Catch ex As Exception
                    DevExpress.XtraEditors.XtraMessageBox.Show(Common.Resources.StringsRes.SaveError + vbCrLf + ex.Message, My.Application.Info.ProductName,
                                          MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False

                End Try
            End If
        End If

        RaiseEvent SaveFinished()
        Return True
    End Function

    Private Sub m_Form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles m_Form.FormClosing
        ' Only acts when the context reports pending changes and the current item can be
        ' validated; otherwise the form closes without prompting.
        If ContextHasChanges() Then
            If m_BindingSource.Current IsNot Nothing AndAlso TypeOf (m_BindingSource.Current) Is ILinqToSqlValidate Then
                If Not Save() Then
                    ' Yes discards the current edit and lets the form close; No keeps it open for
                    ' correction.
                    If LanguageLib.ShowConfirm(Common.Resources.StringsRes.CannotSaveRecordConfirmCloseFormAnyway) = DialogResult.Yes Then
                        m_BindingSource.CancelEdit()
                        e.Cancel = False

                    Else
                        e.Cancel = True

                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Takes back a delete that failed to submit, so later submits do not retry it.
    ''' </summary>
    Private Sub WithdrawPendingDelete(pEntity As Object)
        ' The Contains check leaves entities no longer pending delete untouched, so calling this
        ' twice or on an unrelated entity changes nothing.
        If m_DataContext.GetChangeSet().Deletes.Contains(pEntity) Then m_DataContext.GetTable(pEntity.GetType).InsertOnSubmit(pEntity)
    End Sub

    Private Function ContextHasChanges() As Boolean
        Try
            Dim changeSet As System.Data.Linq.ChangeSet = DirectCast(m_DataContext.GetChangeSet(), System.Data.Linq.ChangeSet)

            If changeSet.Deletes.Count > 0 OrElse changeSet.Inserts.Count > 0 OrElse changeSet.Updates.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As InvalidOperationException
            Return False
        End Try

    End Function

    Private Sub m_Form_KeyDown(sender As Object, e As KeyEventArgs) Handles m_Form.KeyDown
        ' Escape reverts the current item's uncommitted edit in the binding source; the context is
        ' not touched.
        If e.KeyCode = Keys.Escape Then m_BindingSource.CancelEdit()
    End Sub
End Class
