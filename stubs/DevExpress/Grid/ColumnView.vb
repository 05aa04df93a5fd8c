' Stands in for DevExpress.XtraGrid.Views.Base (BaseView, ColumnView): rows of a data source shown in a DataGridView,
' with focused row, selection, sorting, in-cell editors from repository items, new rows and row validation.
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns

Namespace DevExpress.XtraGrid.Views.Base

    Public Class BaseView
        Inherits Component
        Implements ISupportInitialize

        Private _gridControl As GridControl

        Public Property Name As String = ""

        Public Event GotFocus As EventHandler
        Public Event KeyDown As KeyEventHandler
        Public Event KeyUp As KeyEventHandler
        Public Event MouseDown As MouseEventHandler
        Public Event DoubleClick As EventHandler

        Public Property GridControl As GridControl
            Get
                Return _gridControl
            End Get
            Set(value As GridControl)
                _gridControl = value
            End Set
        End Property

        Public Overridable Function GetRow(rowHandle As Integer) As Object
            Return Nothing
        End Function

        Public Overridable Sub CloseEditor()
        End Sub

        Public Overridable Function UpdateCurrentRow() As Boolean
            Return True
        End Function

        Public Overridable Sub RefreshData()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Friend Overridable Sub RaiseGotFocus()
            RaiseEvent GotFocus(Me, EventArgs.Empty)
        End Sub

        Protected Friend Overridable Sub RaiseKeyDown(e As KeyEventArgs)
            RaiseEvent KeyDown(Me, e)
        End Sub

        Protected Friend Overridable Sub RaiseKeyUp(e As KeyEventArgs)
            RaiseEvent KeyUp(Me, e)
        End Sub

        Protected Friend Overridable Sub RaiseMouseDown(e As MouseEventArgs)
            RaiseEvent MouseDown(Me, e)
        End Sub

        Protected Friend Overridable Sub RaiseDoubleClick(e As EventArgs)
            RaiseEvent DoubleClick(Me, e)
        End Sub
    End Class

    Public Class ColumnViewOptionsBehavior
        Friend Owner As ColumnView
        Private _editable As Boolean = True
        Private _readOnly As Boolean

        Public Property AllowAddRows As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowDeleteRows As DefaultBoolean = DefaultBoolean.Default
        Public Property EditingMode As DevExpress.XtraGrid.Views.Grid.GridEditingMode

        Public Property Editable As Boolean
            Get
                Return _editable
            End Get
            Set(value As Boolean)
                _editable = value
                If Owner IsNot Nothing Then Owner.OnColumnsChanged()
            End Set
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return _readOnly
            End Get
            Set(value As Boolean)
                _readOnly = value
                If Owner IsNot Nothing Then Owner.OnColumnsChanged()
            End Set
        End Property
    End Class

    Public Class ColumnViewOptionsFilter
        Public Property AllowColumnMRUFilterList As Boolean = True
        Public Property AllowFilterEditor As Boolean = True
    End Class

    Public Class ColumnViewOptionsFind
        Public Property AllowFindPanel As Boolean = True
        Public Property AlwaysVisible As Boolean
    End Class

    Public Class ColumnViewOptionsLayout
        Public Property LayoutVersion As String = ""
    End Class

    ''' <summary>The columns shown, in display order.</summary>
    Public Class GridColumnReadOnlyCollection
        Inherits System.Collections.ObjectModel.ReadOnlyCollection(Of GridColumn)

        Friend Sub New(columns As IList(Of GridColumn))
            MyBase.New(columns)
        End Sub
    End Class

    Public Class ColumnView
        Inherits BaseView

        Private _focusedRowHandle As Integer = GridControl.InvalidRowHandle
        Private _focusedColumn As GridColumn
        Private _list As IList
        Private _bindingList As IBindingList
        Private _order As New List(Of Integer)()
        Private _findText As String = ""
        Private _pendingNew As Object
        Private _dirtyHandle As Integer = GridControl.InvalidRowHandle
        Private _activeEditor As BaseEdit
        Private _editorHandle As Integer
        Private _editorColumn As GridColumn
        Private _editorModified As Boolean
        Private _columnErrors As New Dictionary(Of GridColumn, String)()
        Private _inRefresh As Boolean
        Private _childSource As Object
        Friend Grid As DataGridView

        ' Rows for which this is False are not shown (the filter of a lookup's drop-down).
        Friend RowFilter As Func(Of Object, Boolean)

        Public Sub New()
            Columns = New GridColumnCollection(Me)
            OptionsBehavior.Owner = Me
        End Sub

        Public ReadOnly Property Columns As GridColumnCollection
        Public ReadOnly Property SortInfo As New GridColumnSortInfoCollection()
        Public ReadOnly Property OptionsBehavior As New ColumnViewOptionsBehavior()
        Public ReadOnly Property OptionsFilter As New ColumnViewOptionsFilter()
        Public ReadOnly Property OptionsFind As New ColumnViewOptionsFind()
        Public ReadOnly Property OptionsLayout As New ColumnViewOptionsLayout()
        Public Property SynchronizeClones As Boolean = True

        Public Event FocusedRowChanged As EventHandler(Of FocusedRowChangedEventArgs)
        Public Event FocusedRowObjectChanged As EventHandler(Of FocusedRowObjectChangedEventArgs)
        Public Event FocusedColumnChanged As EventHandler(Of FocusedColumnChangedEventArgs)
        Public Event ValidateRow As EventHandler(Of ValidateRowEventArgs)
        Public Event InvalidRowException As EventHandler(Of InvalidRowExceptionEventArgs)
        Public Event InvalidValueException As InvalidValueExceptionEventHandler
        Public Event RowUpdated As EventHandler(Of RowObjectEventArgs)
        Public Event ShowingEditor As CancelEventHandler
        Public Event ShownEditor As EventHandler
        Public Event CustomColumnSort As EventHandler(Of CustomColumnSortEventArgs)
        Public Event CustomColumnDisplayText As EventHandler(Of CustomColumnDisplayTextEventArgs)
        Public Event SelectionChanged As SelectionChangedEventHandler
        Public Event BeforeLoadLayout As EventHandler(Of LayoutAllowEventArgs)

#Region "Data"

        Friend Sub SetChildSource(source As Object)
            _childSource = source
            AttachList()
        End Sub

        Friend Sub AttachList()
            Dim prevHandle = _focusedRowHandle
            Dim prevRow = If(_list IsNot Nothing, GetRow(prevHandle), Nothing)
            If _bindingList IsNot Nothing Then RemoveHandler _bindingList.ListChanged, AddressOf OnListChanged
            _bindingList = Nothing
            Dim src As Object = _childSource
            Dim member As String = ""
            If src Is Nothing AndAlso GridControl IsNot Nothing AndAlso GridControl.MainView Is Me Then
                src = GridControl.DataSource
                member = GridControl.DataMember
            End If
            If _positionSource IsNot Nothing Then RemoveHandler _positionSource.PositionChanged, AddressOf OnSourcePositionChanged
            _positionSource = TryCast(src, BindingSource)
            If _positionSource IsNot Nothing AndAlso member = "" Then AddHandler _positionSource.PositionChanged, AddressOf OnSourcePositionChanged
            _list = ListData.GetList(src, member)
            _bindingList = TryCast(_list, IBindingList)
            If _bindingList IsNot Nothing Then AddHandler _bindingList.ListChanged, AddressOf OnListChanged
            _pendingNew = Nothing
            _dirtyHandle = GridControl.InvalidRowHandle
            If Columns.Count = 0 AndAlso src IsNot Nothing Then
                For Each f In ListData.GetFieldNames(_list)
                    Columns.Add(New GridColumn() With {.FieldName = f, .VisibleIndex = Columns.Count})
                Next
            End If
            OnColumnsChanged()
            RefreshData()
            If _focusedRowHandle = prevHandle AndAlso prevHandle >= 0 AndAlso Not Object.ReferenceEquals(prevRow, GetRow(prevHandle)) Then RaiseFocusedRowChangedForNewData()
        End Sub

        ' New data under the same focused handle: the focused row is another object, so its followers are told.
        Private Sub RaiseFocusedRowChangedForNewData()
            SyncCurrency()
            RaiseEvent FocusedRowChanged(Me, New FocusedRowChangedEventArgs(_focusedRowHandle))
            RaiseEvent FocusedRowObjectChanged(Me, New FocusedRowObjectChangedEventArgs(_focusedRowHandle, GetRow(_focusedRowHandle)))
            OnFocusedRowChangedCore()
        End Sub

        Private _positionSource As BindingSource

        ' A position set on the binding source focuses its row.
        Private Sub OnSourcePositionChanged(sender As Object, e As EventArgs)
            If _inRefresh OrElse _positionSource.Position < 0 Then Return
            Dim h = _order.IndexOf(_positionSource.Position)
            If h >= 0 AndAlso h <> _focusedRowHandle AndAlso _focusedRowHandle <> GridControl.NewItemRowHandle Then FocusedRowHandle = h
        End Sub

        Private Sub OnListChanged(sender As Object, e As ListChangedEventArgs)
            If _inRefresh Then Return
            If e.ListChangedType = ListChangedType.ItemChanged Then
                If Grid IsNot Nothing Then Grid.Invalidate()
                Return
            End If
            If _pendingNew IsNot Nothing AndAlso _list.IndexOf(_pendingNew) < 0 Then _pendingNew = Nothing
            RefreshData()
        End Sub

        Public Overrides Sub RefreshData()
            If _list Is Nothing Then Return
            Dim focusedRow = If(_focusedRowHandle >= 0 AndAlso _focusedRowHandle < _order.Count, GetRow(_focusedRowHandle), Nothing)
            _inRefresh = True
            Try
                Dim order As New List(Of Integer)()
                For i = 0 To _list.Count - 1
                    If _pendingNew IsNot Nothing AndAlso Object.ReferenceEquals(_list(i), _pendingNew) Then Continue For
                    If _findText <> "" AndAlso Not RowMatchesFind(i) Then Continue For
                    If RowFilter IsNot Nothing AndAlso Not RowFilter(_list(i)) Then Continue For
                    order.Add(i)
                Next
                Dim sortCols = Columns.Where(Function(c) c.SortOrder <> ColumnSortOrder.None).ToList()
                If sortCols.Count > 0 Then
                    Dim comparer As New RowComparer(Me, sortCols)
                    order = order.OrderBy(Function(i) i, comparer).ToList()
                End If
                _order = order
            Finally
                _inRefresh = False
            End Try
            Dim newHandle = If(focusedRow IsNot Nothing, GetRowHandleOf(focusedRow), -1)
            If _focusedRowHandle = GridControl.NewItemRowHandle Then newHandle = GridControl.NewItemRowHandle
            If newHandle = GridControl.InvalidRowHandle OrElse newHandle = -1 Then newHandle = If(_order.Count > 0, Math.Max(0, Math.Min(_focusedRowHandle, _order.Count - 1)), GridControl.InvalidRowHandle)
            SyncGridRows()
            SetFocusedRow(newHandle, True)
        End Sub

        Private Function RowMatchesFind(listIndex As Integer) As Boolean
            For Each c In VisibleColumns
                Dim t = GetDisplayText(listIndex, c, ListData.GetValue(_list(listIndex), c.FieldName))
                If t IsNot Nothing AndAlso t.IndexOf(_findText, StringComparison.CurrentCultureIgnoreCase) >= 0 Then Return True
            Next
            Return False
        End Function

        Private Class RowComparer
            Implements IComparer(Of Integer)

            Private ReadOnly _view As ColumnView
            Private ReadOnly _cols As List(Of GridColumn)

            Public Sub New(view As ColumnView, cols As List(Of GridColumn))
                _view = view
                _cols = cols
            End Sub

            Public Function Compare(x As Integer, y As Integer) As Integer Implements IComparer(Of Integer).Compare
                For Each c In _cols
                    Dim r = _view.CompareRows(c, x, y)
                    If c.SortOrder = ColumnSortOrder.Descending Then r = -r
                    If r <> 0 Then Return r
                Next
                Return x.CompareTo(y)
            End Function
        End Class

        Private Function CompareRows(c As GridColumn, x As Integer, y As Integer) As Integer
            Dim v1 = ListData.GetValue(_list(x), c.FieldName)
            Dim v2 = ListData.GetValue(_list(y), c.FieldName)
            If c.SortMode = ColumnSortMode.Custom Then
                Dim e As New CustomColumnSortEventArgs(c, x, y, c.SortOrder)
                RaiseEvent CustomColumnSort(Me, e)
                If e.Handled Then Return e.Result
            End If
            If c.SortMode = ColumnSortMode.DisplayText Then
                Return String.Compare(GetDisplayText(x, c, v1), GetDisplayText(y, c, v2), StringComparison.CurrentCulture)
            End If
            Return CompareValues(v1, v2)
        End Function

        Private Shared Function CompareValues(v1 As Object, v2 As Object) As Integer
            Dim n1 = v1 Is Nothing OrElse TypeOf v1 Is DBNull
            Dim n2 = v2 Is Nothing OrElse TypeOf v2 Is DBNull
            If n1 OrElse n2 Then Return If(n1 AndAlso n2, 0, If(n1, -1, 1))
            If TypeOf v1 Is IComparable AndAlso v1.GetType() Is v2.GetType() Then Return DirectCast(v1, IComparable).CompareTo(v2)
            Return String.Compare(Convert.ToString(v1), Convert.ToString(v2), StringComparison.CurrentCulture)
        End Function

        ''' <summary>Shows only the rows with the text in one of their visible cells.</summary>
        Public Sub ApplyFindFilter(text As String)
            _findText = If(text, "").Trim()
            RefreshData()
        End Sub

        Public ReadOnly Property RowCount As Integer
            Get
                If _list Is Nothing Then AttachList()
                Return _order.Count
            End Get
        End Property

        Friend Function GetDataSourceIndex(rowHandle As Integer) As Integer
            If rowHandle = GridControl.NewItemRowHandle Then Return If(_pendingNew Is Nothing, -1, _list.IndexOf(_pendingNew))
            If rowHandle < 0 OrElse rowHandle >= _order.Count Then Return -1
            Return _order(rowHandle)
        End Function

        Public Function GetRowHandle(listSourceRowIndex As Integer) As Integer
            If _list Is Nothing Then AttachList()
            Dim h = _order.IndexOf(listSourceRowIndex)
            Return If(h < 0, GridControl.InvalidRowHandle, h)
        End Function

        Friend Function GetRowHandleOf(row As Object) As Integer
            If row Is Nothing Then Return GridControl.InvalidRowHandle
            If Object.ReferenceEquals(row, _pendingNew) Then Return GridControl.NewItemRowHandle
            For h = 0 To _order.Count - 1
                If Object.ReferenceEquals(_list(_order(h)), row) OrElse Object.Equals(_list(_order(h)), row) Then Return h
            Next
            Return GridControl.InvalidRowHandle
        End Function

        Public Overrides Function GetRow(rowHandle As Integer) As Object
            If _list Is Nothing Then AttachList()
            Dim i = GetDataSourceIndex(rowHandle)
            If i < 0 OrElse i >= _list.Count Then Return Nothing
            Return _list(i)
        End Function

        Public Function GetFocusedRow() As Object
            Return GetRow(FocusedRowHandle)
        End Function

        Public Function GetRowCellValue(rowHandle As Integer, column As GridColumn) As Object
            If column Is Nothing OrElse column.FieldName = "" Then Return Nothing
            Return ListData.GetValue(GetRow(rowHandle), column.FieldName)
        End Function

        Public Function GetRowCellValue(rowHandle As Integer, fieldName As String) As Object
            Return ListData.GetValue(GetRow(rowHandle), fieldName)
        End Function

        Public Sub SetRowCellValue(rowHandle As Integer, column As GridColumn, value As Object)
            If column Is Nothing Then Return
            If rowHandle = GridControl.NewItemRowHandle AndAlso _pendingNew Is Nothing Then AddNewRow()
            Dim row = GetRow(rowHandle)
            If row Is Nothing Then Return
            ListData.SetValue(row, column.FieldName, value)
            _dirtyHandle = rowHandle
            RefreshRow(rowHandle)
        End Sub

        Public Sub SetRowCellValue(rowHandle As Integer, fieldName As String, value As Object)
            SetRowCellValue(rowHandle, Columns(fieldName), value)
        End Sub


        Friend Function GetDisplayText(listIndex As Integer, column As GridColumn, value As Object) As String
            Dim text As String
            If column.ColumnEdit IsNot Nothing Then
                text = column.ColumnEdit.GetDisplayText(value)
            ElseIf column.DisplayFormat.FormatType <> FormatType.None Then
                text = column.DisplayFormat.GetDisplayText(value)
            ElseIf TypeOf value Is DateTime AndAlso DirectCast(value, DateTime).TimeOfDay = TimeSpan.Zero Then
                text = DirectCast(value, DateTime).ToShortDateString()
            ElseIf value Is Nothing OrElse TypeOf value Is DBNull Then
                text = ""
            Else
                text = Convert.ToString(value)
            End If
            Dim e As New CustomColumnDisplayTextEventArgs(column, listIndex, value, text)
            RaiseEvent CustomColumnDisplayText(Me, e)
            Return e.DisplayText
        End Function

        Public Sub RefreshRow(rowHandle As Integer)
            If Grid Is Nothing Then Return
            Dim r = HandleToGridRow(rowHandle)
            If r >= 0 AndAlso r < Grid.RowCount Then Grid.InvalidateRow(r)
        End Sub

        Public Sub DeleteRow(rowHandle As Integer)
            If rowHandle = GridControl.NewItemRowHandle Then
                CancelUpdateCurrentRow()
                Return
            End If
            Dim i = GetDataSourceIndex(rowHandle)
            If i < 0 Then Return
            CloseEditorCore(False)
            If _dirtyHandle = rowHandle Then _dirtyHandle = GridControl.InvalidRowHandle
            _list.RemoveAt(i)
            If _bindingList Is Nothing Then RefreshData()
        End Sub

        Public Sub DeleteSelectedRows()
            CloseEditorCore(False)
            Dim rows = GetSelectedRows().Select(Function(h) GetRow(h)).Where(Function(r) r IsNot Nothing).ToList()
            _dirtyHandle = GridControl.InvalidRowHandle
            For Each r In rows
                _list.Remove(r)
            Next
            If _bindingList Is Nothing Then RefreshData()
        End Sub

        ''' <summary>Starts a new row (shown in the new-item row) and raises InitNewRow.</summary>
        Public Sub AddNewRow()
            If _list Is Nothing Then AttachList()
            CloseEditorCore(True)
            If _pendingNew IsNot Nothing Then Return
            ' The new-item row takes the focus first (FocusedRowChanged sees no row there yet), then its row is made and InitNewRow raised.
            SetFocusedRow(GridControl.NewItemRowHandle, False)
            Dim row As Object = Nothing
            _inRefresh = True
            Try
                If _bindingList IsNot Nothing AndAlso _bindingList.AllowNew Then
                    row = _bindingList.AddNew()
                ElseIf Not _list.IsFixedSize AndAlso Not _list.IsReadOnly Then
                    Dim t = ListBindingHelper.GetListItemType(_list)
                    If t IsNot Nothing AndAlso t IsNot GetType(Object) Then
                        row = Activator.CreateInstance(t)
                        _list.Add(row)
                    End If
                End If
            Finally
                _inRefresh = False
            End Try
            If row Is Nothing Then Return
            _pendingNew = row
            RefreshData()
            SetFocusedRow(GridControl.NewItemRowHandle, False)
            _dirtyHandle = GridControl.NewItemRowHandle
            OnInitNewRow(GridControl.NewItemRowHandle)
            RefreshRow(GridControl.NewItemRowHandle)
        End Sub

        Protected Overridable Sub OnInitNewRow(rowHandle As Integer)
        End Sub

        ' True while a new row (its list's new item) is being edited.
        Friend ReadOnly Property EditsNewRow As Boolean
            Get
                Return _pendingNew IsNot Nothing
            End Get
        End Property

        Public Sub CancelUpdateCurrentRow()
            CloseEditorCore(False)
            If _pendingNew IsNot Nothing Then
                Dim i = _list.IndexOf(_pendingNew)
                Dim row = _pendingNew
                _pendingNew = Nothing
                _inRefresh = True
                Try
                    If TypeOf _list Is ICancelAddNew AndAlso i >= 0 Then
                        DirectCast(_list, ICancelAddNew).CancelNew(i)
                    End If
                    i = _list.IndexOf(row)
                    If i >= 0 Then _list.RemoveAt(i)
                Finally
                    _inRefresh = False
                End Try
            Else
                Dim row = GetRow(_dirtyHandle)
                If TypeOf row Is IEditableObject Then DirectCast(row, IEditableObject).CancelEdit()
            End If
            _dirtyHandle = GridControl.InvalidRowHandle
            _columnErrors.Clear()
            RefreshData()
        End Sub

        ''' <summary>Validates the changed focused row and commits it; False keeps the user on the row.</summary>
        Public Overrides Function UpdateCurrentRow() As Boolean
            PostEditor()
            If _dirtyHandle = GridControl.InvalidRowHandle Then Return True
            Dim handle = _dirtyHandle
            Dim row = GetRow(handle)
            If row Is Nothing Then
                _dirtyHandle = GridControl.InvalidRowHandle
                Return True
            End If
            Dim v As New ValidateRowEventArgs(handle, row)
            RaiseEvent ValidateRow(Me, v)
            If Not v.Valid Then
                Dim ie As New InvalidRowExceptionEventArgs(handle, row, v.ErrorText)
                RaiseEvent InvalidRowException(Me, ie)
                Select Case ie.ExceptionMode
                    Case ExceptionMode.NoAction
                        Return False
                    Case ExceptionMode.Ignore
                    Case ExceptionMode.ThrowException
                        Throw New WarningException(ie.ErrorText)
                    Case Else
                        Dim answer = XtraMessageBox.Show(ie.ErrorText & Environment.NewLine & Environment.NewLine & "Do you want to correct the value?",
                                                         "Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error)
                        If answer = DialogResult.Yes Then Return False
                        CancelUpdateCurrentRow()
                        Return True
                End Select
            End If
            _dirtyHandle = GridControl.InvalidRowHandle
            _columnErrors.Clear()
            Dim committed = row
            If Object.ReferenceEquals(row, _pendingNew) Then
                Dim i = _list.IndexOf(row)
                _pendingNew = Nothing
                _inRefresh = True
                Try
                    If TypeOf _list Is ICancelAddNew AndAlso i >= 0 Then DirectCast(_list, ICancelAddNew).EndNew(i)
                    ' Mono's binding source ends only its own new item: the list beneath it is told too, as .NET's binding source does.
                    Dim inner = If(TypeOf _list Is BindingSource, TryCast(DirectCast(_list, BindingSource).List, ICancelAddNew), Nothing)
                    If inner IsNot Nothing Then inner.EndNew(DirectCast(inner, IList).IndexOf(row))
                Finally
                    _inRefresh = False
                End Try
                RefreshData()
                handle = GetRowHandleOf(committed)
                SetFocusedRow(handle, True)
            ElseIf TypeOf row Is IEditableObject Then
                DirectCast(row, IEditableObject).EndEdit()
            End If
            RaiseEvent RowUpdated(Me, New RowObjectEventArgs(handle, committed))
            Return True
        End Function

        Public Sub SetColumnError(column As GridColumn, errorText As String)
            If column Is Nothing Then Return
            If String.IsNullOrEmpty(errorText) Then _columnErrors.Remove(column) Else _columnErrors(column) = errorText
            If Grid IsNot Nothing Then Grid.Invalidate()
        End Sub

        Public Sub ClearColumnErrors()
            _columnErrors.Clear()
            If Grid IsNot Nothing Then Grid.Invalidate()
        End Sub

#End Region

#Region "Focus and selection"

        Public Property FocusedRowHandle As Integer
            Get
                Return _focusedRowHandle
            End Get
            Set(value As Integer)
                If value <> _focusedRowHandle AndAlso _dirtyHandle <> GridControl.InvalidRowHandle AndAlso value <> _dirtyHandle Then
                    If Not UpdateCurrentRow() Then Return
                End If
                If value = GridControl.NewItemRowHandle AndAlso Not ShowsNewItemRow Then Return
                If value <> GridControl.NewItemRowHandle AndAlso value <> GridControl.InvalidRowHandle Then
                    If RowCount = 0 Then
                        value = GridControl.InvalidRowHandle
                    Else
                        value = Math.Max(0, Math.Min(RowCount - 1, value))
                    End If
                End If
                ' Another row taking the focus closes the editor left open on the row before.
                If _activeEditor IsNot Nothing AndAlso value <> _editorHandle Then CloseEditor()
                SetFocusedRow(value, False)
            End Set
        End Property

        Friend Sub SetFocusedRow(handle As Integer, quiet As Boolean)
            Dim prev = _focusedRowHandle
            _focusedRowHandle = handle
            If Grid IsNot Nothing Then
                Dim r = HandleToGridRow(handle)
                Dim colIndex = If(_focusedColumn IsNot Nothing, GridColumnIndex(_focusedColumn), If(Grid.ColumnCount > 0, 0, -1))
                _syncing = True
                Try
                    If r >= 0 AndAlso r < Grid.RowCount AndAlso colIndex >= 0 AndAlso colIndex < Grid.ColumnCount Then
                        If Grid.CurrentCell Is Nothing OrElse Grid.CurrentCell.RowIndex <> r OrElse Grid.CurrentCell.ColumnIndex <> colIndex Then
                            Grid.CurrentCell = Grid(colIndex, r)
                        End If
                        If Not OptionsSelectionMulti Then
                            Grid.ClearSelection()
                            Grid.Rows(r).Selected = True
                        End If
                    ElseIf r < 0 Then
                        Grid.ClearSelection()
                    End If
                Catch ex As InvalidOperationException
                Finally
                    _syncing = False
                End Try
            End If
            If prev <> handle Then
                SyncCurrency()
                RaiseEvent FocusedRowChanged(Me, New FocusedRowChangedEventArgs(handle))
                RaiseEvent FocusedRowObjectChanged(Me, New FocusedRowObjectChangedEventArgs(handle, GetRow(handle)))
                OnFocusedRowChangedCore()
            End If
        End Sub

        Protected Friend Overridable Sub OnFocusedRowChangedCore()
        End Sub

        Private Sub SyncCurrency()
            If GridControl Is Nothing OrElse GridControl.MainView IsNot Me OrElse GridControl.DataSource Is Nothing Then Return
            If GridControl.BindingContext Is Nothing Then Return
            Dim i = GetDataSourceIndex(_focusedRowHandle)
            If i < 0 Then Return
            Try
                Dim cm = GridControl.BindingContext(GridControl.DataSource, If(GridControl.DataMember, ""))
                ' A position the changed list no longer holds is the currency manager's own to correct.
                If cm.Count > i AndAlso cm.Position <> i AndAlso cm.Position < cm.Count Then cm.Position = i
            Catch ex As ArgumentException
            End Try
        End Sub

        Public Property FocusedColumn As GridColumn
            Get
                If _focusedColumn Is Nothing Then
                    Dim vis = VisibleColumns
                    If vis.Count > 0 Then Return vis(0)
                End If
                Return _focusedColumn
            End Get
            Set(value As GridColumn)
                If Object.ReferenceEquals(value, _focusedColumn) Then Return
                CloseEditor()
                Dim prev = _focusedColumn
                _focusedColumn = value
                SetFocusedRow(_focusedRowHandle, True)
                RaiseEvent FocusedColumnChanged(Me, New FocusedColumnChangedEventArgs(value))
            End Set
        End Property

        Public ReadOnly Property VisibleColumns As GridColumnReadOnlyCollection
            Get
                Dim cols = Columns.Where(Function(c) c.Visible).Select(Function(c, i) New With {c, i}).
                    OrderBy(Function(x) x.c.VisibleIndex).ThenBy(Function(x) x.i).Select(Function(x) x.c).ToList()
                Return New GridColumnReadOnlyCollection(cols)
            End Get
        End Property

        Public ReadOnly Property IsFirstRow As Boolean
            Get
                Return _focusedRowHandle = 0
            End Get
        End Property

        Public ReadOnly Property IsLastRow As Boolean
            Get
                Return _focusedRowHandle >= 0 AndAlso _focusedRowHandle = RowCount - 1
            End Get
        End Property

        Public Function GetSelectedRows() As Integer()
            If Grid Is Nothing Then Return If(_focusedRowHandle <> GridControl.InvalidRowHandle, {_focusedRowHandle}, New Integer() {})
            Dim rowHandles As New List(Of Integer)()
            For Each r As DataGridViewRow In Grid.SelectedRows
                Dim h = GridRowToHandle(r.Index)
                If h <> GridControl.InvalidRowHandle Then rowHandles.Add(h)
            Next
            ' Only a single-selection view has its focused row selected; with multiple selection the focused row may be unselected.
            If rowHandles.Count = 0 AndAlso Not OptionsSelectionMulti AndAlso _focusedRowHandle <> GridControl.InvalidRowHandle Then rowHandles.Add(_focusedRowHandle)
            rowHandles.Sort()
            Return rowHandles.ToArray()
        End Function

        Public Sub ClearSelection()
            If Grid IsNot Nothing Then Grid.ClearSelection()
            RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs())
        End Sub

        Public Sub SelectCell(rowHandle As Integer, column As GridColumn)
            _focusedColumn = column
            FocusedRowHandle = rowHandle
        End Sub

        Friend Overridable ReadOnly Property OptionsSelectionMulti As Boolean
            Get
                Return False
            End Get
        End Property

        Friend Overridable ReadOnly Property ShowsNewItemRow As Boolean
            Get
                Return False
            End Get
        End Property

        Friend Sub RaiseSelectionChanged()
            RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs())
        End Sub

#End Region

#Region "Display in the DataGridView"

        Private _syncing As Boolean

        Friend Function HandleToGridRow(handle As Integer) As Integer
            If handle = GridControl.NewItemRowHandle Then Return If(ShowsNewItemRow OrElse _pendingNew IsNot Nothing, _order.Count, -1)
            If handle < 0 OrElse handle >= _order.Count Then Return -1
            Return handle
        End Function

        Friend Function GridRowToHandle(r As Integer) As Integer
            If r >= 0 AndAlso r < _order.Count Then Return r
            If r = _order.Count AndAlso (ShowsNewItemRow OrElse _pendingNew IsNot Nothing) Then Return GridControl.NewItemRowHandle
            Return GridControl.InvalidRowHandle
        End Function

        Friend Function GridColumnIndex(c As GridColumn) As Integer
            If Grid Is Nothing Then Return -1
            For i = 0 To Grid.ColumnCount - 1
                If Grid.Columns(i).Tag Is c Then Return i
            Next
            Return -1
        End Function

        Friend Function ColumnOfGrid(index As Integer) As GridColumn
            If Grid Is Nothing OrElse index < 0 OrElse index >= Grid.ColumnCount Then Return Nothing
            Return TryCast(Grid.Columns(index).Tag, GridColumn)
        End Function

        Friend Sub OnColumnsChanged()
            If Grid Is Nothing OrElse (GridControl IsNot Nothing AndAlso GridControl.IsInitializing) Then Return
            BuildGridColumns()
        End Sub

        ''' <summary>Attaches the view to the DataGridView that shows it.</summary>
        Friend Sub Attach(g As DataGridView)
            If Grid Is g Then Return
            Grid = g
            ' The rows are shown through a Windows Forms DataGridView in virtual mode, filled cell
            ' by cell from CellValueNeeded. The library's grid paints its own cells and hosts no
            ' DataGridView, so the DataGridView's own handling of the current cell, selection and
            ' scrolling shows through here.
            g.VirtualMode = True
            g.ReadOnly = True
            g.AllowUserToAddRows = False
            g.AllowUserToDeleteRows = False
            g.AutoGenerateColumns = False
            AddHandler g.CellValueNeeded, AddressOf Grid_CellValueNeeded
            AddHandler g.CellFormatting, AddressOf Grid_CellFormatting
            AddHandler g.CurrentCellChanged, AddressOf Grid_CurrentCellChanged
            AddHandler g.RowValidating, AddressOf Grid_RowValidating
            AddHandler g.CellMouseClick, AddressOf Grid_CellMouseClick
            AddHandler g.CellMouseDoubleClick, AddressOf Grid_CellMouseDoubleClick
            AddHandler g.ColumnHeaderMouseClick, AddressOf Grid_ColumnHeaderMouseClick
            AddHandler g.SelectionChanged, Sub(s, e)
                                               If Not _syncing Then RaiseSelectionChanged()
                                           End Sub
            AddHandler g.Scroll, Sub(s, e) CloseEditor()
            AddHandler g.VisibleChanged, Sub(s, e)
                                             If g.Visible AndAlso g.IsHandleCreated Then g.BeginInvoke(New MethodInvoker(Sub() SetFocusedRow(_focusedRowHandle, True)))
                                         End Sub
            AddHandler g.ColumnWidthChanged, Sub(s, e)
                                                 If _syncing Then Return
                                                 Dim c = TryCast(e.Column.Tag, GridColumn)
                                                 If c IsNot Nothing Then c.WidthSilent = e.Column.Width
                                                 CloseEditor()
                                             End Sub
            ApplyGridOptions()
            BuildGridColumns()
            If _list Is Nothing Then AttachList() Else SyncGridRows()
        End Sub

        Protected Friend Overridable Sub ApplyGridOptions()
        End Sub

        Private Sub BuildGridColumns()
            CloseEditorCore(True)
            _syncing = True
            Try
                Grid.Columns.Clear()
                For Each c In VisibleColumns
                    Dim dc As DataGridViewColumn
                    If TypeOf EditOf(c) Is RepositoryItemCheckEdit Then
                        dc = New DataGridViewCheckBoxColumn() With {.ThreeState = False}
                    Else
                        dc = New DataGridViewTextBoxColumn()
                    End If
                    dc.HeaderText = c.Caption
                    dc.Width = Math.Max(20, c.Width)
                    dc.Name = If(c.Name <> "", c.Name, c.FieldName)
                    dc.SortMode = DataGridViewColumnSortMode.Programmatic
                    dc.Tag = c
                    If c.AppearanceCell.Options.UseTextOptions AndAlso c.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Far Then
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ElseIf c.AppearanceCell.Options.UseTextOptions AndAlso c.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Center Then
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    End If
                    If c.AppearanceCell.Options.UseBackColor AndAlso Not c.AppearanceCell.BackColor.IsEmpty Then dc.DefaultCellStyle.BackColor = c.AppearanceCell.BackColor
                    Grid.Columns.Add(dc)
                    If c.SortOrder <> ColumnSortOrder.None Then
                        dc.HeaderCell.SortGlyphDirection = If(c.SortOrder = ColumnSortOrder.Ascending, SortOrder.Ascending, SortOrder.Descending)
                    End If
                Next
                If Grid.ColumnCount > 0 Then Grid.Columns(Grid.ColumnCount - 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Finally
                _syncing = False
            End Try
            SyncGridRows()
        End Sub

        Friend Sub SyncGridRows()
            If Grid Is Nothing Then Return
            CloseEditorCore(True)
            Dim n = _order.Count + If(ShowsNewItemRow OrElse _pendingNew IsNot Nothing, 1, 0)
            _syncing = True
            Try
                If Grid.ColumnCount = 0 Then n = 0
                If Grid.RowCount <> n Then
                    Grid.RowCount = 0
                    If n > 0 Then Grid.RowCount = n
                End If
                Grid.Invalidate()
            Catch ex As InvalidOperationException
            Finally
                _syncing = False
            End Try
        End Sub

        Private Sub Grid_CellValueNeeded(sender As Object, e As DataGridViewCellValueEventArgs)
            Dim c = ColumnOfGrid(e.ColumnIndex)
            If c Is Nothing Then Return
            Dim handle = GridRowToHandle(e.RowIndex)
            Dim row = GetRow(handle)
            If row Is Nothing Then
                e.Value = If(TypeOf EditOf(c) Is RepositoryItemCheckEdit, CObj(False), "")
                Return
            End If
            Dim value = If(c.FieldName = "", Nothing, ListData.GetValue(row, c.FieldName))
            If TypeOf EditOf(c) Is RepositoryItemCheckEdit Then
                e.Value = DirectCast(EditOf(c), RepositoryItemCheckEdit).IsChecked(value)
            Else
                e.Value = GetDisplayText(GetDataSourceIndex(handle), c, value)
            End If
        End Sub

        Private _linkFont As Font

        Private Sub Grid_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs)
            Dim c = ColumnOfGrid(e.ColumnIndex)
            If c Is Nothing OrElse e.RowIndex < 0 Then Return
            Dim handle = GridRowToHandle(e.RowIndex)
            If TypeOf c.ColumnEdit Is RepositoryItemHyperLinkEdit Then
                e.CellStyle.ForeColor = Color.Blue
                If _linkFont Is Nothing OrElse Not _linkFont.FontFamily.Equals(Grid.Font.FontFamily) Then _linkFont = New Font(Grid.Font, FontStyle.Underline)
                e.CellStyle.Font = _linkFont
            End If
            Dim look As New AppearanceObject()
            OnRowCellStyle(handle, c, look)
            If look.Options.UseBackColor AndAlso Not look.BackColor.IsEmpty Then e.CellStyle.BackColor = look.BackColor
            If look.Options.UseForeColor AndAlso Not look.ForeColor.IsEmpty Then e.CellStyle.ForeColor = look.ForeColor
            If look.Options.UseFont AndAlso look.Font IsNot Nothing Then e.CellStyle.Font = look.Font
            ' A column error is shown as a MistyRose cell with the error text as its tooltip, and
            ' only on the changed row. The library's grid draws an error icon in the cell instead.
            If handle = _dirtyHandle AndAlso _columnErrors.ContainsKey(c) Then
                e.CellStyle.BackColor = Color.MistyRose
                Grid(e.ColumnIndex, e.RowIndex).ToolTipText = _columnErrors(c)
            End If
        End Sub

        Protected Friend Overridable Sub OnRowCellStyle(rowHandle As Integer, column As GridColumn, appearance As AppearanceObject)
        End Sub

        Private Sub Grid_CurrentCellChanged(sender As Object, e As EventArgs)
            If _syncing OrElse Grid.CurrentCell Is Nothing Then Return
            If Not Grid.ContainsFocus AndAlso Control.MouseButtons = MouseButtons.None Then
                ' The grid moved its current cell by itself (when it was created): the view's focus stays.
                If Grid.IsHandleCreated Then Grid.BeginInvoke(New MethodInvoker(Sub() SetFocusedRow(_focusedRowHandle, True)))
                Return
            End If
            Dim handle = GridRowToHandle(Grid.CurrentCell.RowIndex)
            Dim col = ColumnOfGrid(Grid.CurrentCell.ColumnIndex)
            If col IsNot Nothing AndAlso Not Object.ReferenceEquals(col, _focusedColumn) Then
                CloseEditor()
                Dim prev = _focusedColumn
                _focusedColumn = col
                RaiseEvent FocusedColumnChanged(Me, New FocusedColumnChangedEventArgs(col))
            End If
            If handle <> _focusedRowHandle Then
                CloseEditor()
                ' Leaving a changed row commits it (ValidateRow, RowUpdated) before the other row takes the focus.
                If _dirtyHandle <> GridControl.InvalidRowHandle AndAlso _dirtyHandle = _focusedRowHandle AndAlso Not UpdateCurrentRow() Then
                    SetFocusedRow(_focusedRowHandle, True)
                    Return
                End If
                If handle = GridControl.NewItemRowHandle AndAlso _pendingNew Is Nothing Then
                    SetFocusedRow(handle, False)
                Else
                    SetFocusedRow(handle, False)
                End If
            End If
        End Sub

        Private Sub Grid_RowValidating(sender As Object, e As DataGridViewCellCancelEventArgs)
            If _syncing Then Return
            Dim handle = GridRowToHandle(e.RowIndex)
            If _dirtyHandle = GridControl.InvalidRowHandle OrElse handle <> _dirtyHandle Then Return
            If Not UpdateCurrentRow() Then e.Cancel = True
        End Sub

        Private Sub Grid_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            Dim handle = GridRowToHandle(e.RowIndex)
            Dim col = ColumnOfGrid(e.ColumnIndex)
            ' The grid's current cell can already be on the new-item row of an empty view (then no change of it came): the click focuses it.
            If _focusedRowHandle = GridControl.InvalidRowHandle AndAlso handle <> GridControl.InvalidRowHandle Then FocusedRowHandle = handle
            OnRowClickCore(handle, New MouseEventArgs(e.Button, e.Clicks, e.X, e.Y, e.Delta))
            If e.Button <> MouseButtons.Left OrElse col Is Nothing Then Return
            If TypeOf EditOf(col) Is RepositoryItemCheckEdit OrElse TypeOf col.ColumnEdit Is RepositoryItemHyperLinkEdit Then
                If CanEditCell(col) Then
                    ShowEditor()
                    If TypeOf _activeEditor Is CheckEdit Then DirectCast(_activeEditor, CheckEdit).Toggle()
                End If
                Dim ed = If(_activeEditor, EditOf(col).CreateEditor())
                If _activeEditor Is Nothing Then ed.SetEditValueSilently(GetRowCellValue(handle, col))
                EditOf(col).RaiseClick(ed)
                If _activeEditor Is Nothing Then ed.Dispose()
            ElseIf CanEditCell(col) Then
                ShowEditor()
            End If
        End Sub

        Protected Friend Overridable Sub OnRowClickCore(rowHandle As Integer, e As MouseEventArgs)
        End Sub

        Private Sub Grid_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs)
            If e.RowIndex < 0 Then Return
            ' The X and Y passed on come from the cell mouse event, so they are measured from the
            ' clicked cell's corner. The library's view gives DoubleClick a point in the grid
            ' control's coordinates.
            RaiseDoubleClick(New DXMouseEventArgs(e.Button, e.Clicks, e.X, e.Y, e.Delta))
        End Sub

        Private Sub Grid_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
            If e.Button <> MouseButtons.Left Then Return
            Dim col = ColumnOfGrid(e.ColumnIndex)
            If col Is Nothing Then Return
            If Not UpdateCurrentRow() Then Return
            Dim newOrder = If(col.SortOrder = ColumnSortOrder.Ascending, ColumnSortOrder.Descending, ColumnSortOrder.Ascending)
            ' Modifier keys are not looked at, so a header click always leaves a single sorted
            ' column, flipped between ascending and descending. In the library's grid, Shift+click
            ' adds the column to the existing sort and Ctrl+click clears its sort.
            For Each c In Columns
                If c IsNot col Then c.SortOrderSilent = ColumnSortOrder.None
            Next
            col.SortOrderSilent = newOrder
            For i = 0 To Grid.ColumnCount - 1
                Dim gc = ColumnOfGrid(i)
                Grid.Columns(i).HeaderCell.SortGlyphDirection = If(gc.SortOrder = ColumnSortOrder.None, SortOrder.None,
                                                                   If(gc.SortOrder = ColumnSortOrder.Ascending, SortOrder.Ascending, SortOrder.Descending))
            Next
            RefreshData()
        End Sub

#End Region

#Region "In-cell editing"

        Public ReadOnly Property ActiveEditor As BaseEdit
            Get
                Return _activeEditor
            End Get
        End Property

        Public ReadOnly Property IsEditing As Boolean
            Get
                Return _activeEditor IsNot Nothing
            End Get
        End Property

        ''' <summary>True when the focused cell may open an editor.</summary>
        Public ReadOnly Property CanShowEditor As Boolean
            Get
                Dim col = FocusedColumn
                Return OptionsBehavior.Editable AndAlso col IsNot Nothing AndAlso col.OptionsColumn.AllowEdit AndAlso col.OptionsColumn.AllowFocus AndAlso
                       _focusedRowHandle <> GridControl.InvalidRowHandle
            End Get
        End Property

        Private Function CanEditCell(col As GridColumn) As Boolean
            Return CanShowEditor AndAlso Not OptionsBehavior.ReadOnly AndAlso Not col.ReadOnly
        End Function

        Public Sub ShowEditor()
            If _activeEditor IsNot Nothing OrElse Grid Is Nothing Then Return
            Dim col = FocusedColumn
            If col Is Nothing OrElse Not CanShowEditor Then Return
            Dim showing As New CancelEventArgs()
            RaiseEvent ShowingEditor(Me, showing)
            If showing.Cancel Then Return
            ' An editor on the new-item row starts no row: its first posted value does (SetRowCellValue), as a user's first edit there does.
            Dim handle = _focusedRowHandle
            Dim r = HandleToGridRow(handle)
            Dim ci = GridColumnIndex(col)
            If r < 0 OrElse ci < 0 Then Return
            Dim item = EditOf(col)
            Dim ed = item.CreateEditor()
            ed.InplaceOwner = Me
            ed.SetEditValueSilently(GetRowCellValue(handle, col))
            Dim rect = Grid.GetCellDisplayRectangle(ci, r, False)
            If rect.Width = 0 OrElse rect.Height = 0 Then
                Grid.FirstDisplayedScrollingRowIndex = r
                rect = Grid.GetCellDisplayRectangle(ci, r, False)
            End If
            ed.Bounds = rect
            _activeEditor = ed
            _editorHandle = handle
            _editorColumn = col
            _editorModified = False
            AddHandler ed.EditValueChanged, Sub(s, e) _editorModified = True
            AddHandler ed.KeyDown, AddressOf Editor_KeyDown
            AddHandler ed.Leave, AddressOf Editor_Leave
            ' The form's Validate (before a save) posts the value being edited.
            AddHandler ed.Validating, Sub(s, e) If _activeEditor Is s Then PostEditor()
            Grid.Controls.Add(ed)
            ed.BringToFront()
            ed.Focus()
            ed.SelectAll()
            RaiseEvent ShownEditor(Me, EventArgs.Empty)
        End Sub

        Private ReadOnly _defaultEdits As New Dictionary(Of Type, RepositoryItem)()

        ' The column's editor settings: its ColumnEdit, else the usual editor for the type of its field.
        Friend Function EditOf(col As GridColumn) As RepositoryItem
            If col.ColumnEdit IsNot Nothing Then Return col.ColumnEdit
            Dim t = FieldType(col)
            Dim item As RepositoryItem = Nothing
            If Not _defaultEdits.TryGetValue(t, item) Then
                If t Is GetType(Boolean) Then
                    item = New RepositoryItemCheckEdit()
                ElseIf t Is GetType(DateTime) Then
                    item = New RepositoryItemDateEdit()
                Else
                    item = New RepositoryItemTextEdit()
                End If
                _defaultEdits(t) = item
            End If
            Return item
        End Function

        Private Function FieldType(col As GridColumn) As Type
            If _list Is Nothing OrElse col.FieldName = "" OrElse col.FieldName.Contains(".") Then Return GetType(Object)
            Dim props As PropertyDescriptorCollection = Nothing
            If TypeOf _list Is ITypedList Then
                props = DirectCast(_list, ITypedList).GetItemProperties(Nothing)
            ElseIf _list.Count > 0 AndAlso _list(0) IsNot Nothing Then
                props = TypeDescriptor.GetProperties(_list(0))
            End If
            Dim pd = If(props Is Nothing, Nothing, props.Find(col.FieldName, True))
            If pd Is Nothing Then Return GetType(Object)
            Return If(Nullable.GetUnderlyingType(pd.PropertyType), pd.PropertyType)
        End Function

        Private Sub Editor_Leave(sender As Object, e As EventArgs)
            Dim ed = DirectCast(sender, BaseEdit)
            If Grid IsNot Nothing AndAlso Grid.IsHandleCreated Then
                Grid.BeginInvoke(New MethodInvoker(Sub()
                                                       If _activeEditor Is ed AndAlso Not ed.ContainsFocus AndAlso
                                                          Not (TypeOf ed Is PopupBaseEdit AndAlso DirectCast(ed, PopupBaseEdit).IsPopupOpen) Then CloseEditor()
                                                   End Sub))
            End If
        End Sub

        Private Sub Editor_KeyDown(sender As Object, e As KeyEventArgs)
            If GridControl IsNot Nothing Then GridControl.RaiseProcessGridKey(e)
            If e.Handled Then Return
            Select Case e.KeyCode
                Case Keys.Escape
                    e.Handled = True
                    CloseEditorCore(False)
                Case Keys.Enter, Keys.Tab
                    e.Handled = True
                    e.SuppressKeyPress = True
                    CloseEditor()
                    MoveFocus(If(e.KeyCode = Keys.Tab AndAlso e.Shift, -1, 1), e.KeyCode = Keys.Tab OrElse OptionsNavigationEnterMoves)
                Case Keys.Up, Keys.Down
                    If TypeOf sender Is PopupBaseEdit AndAlso DirectCast(sender, PopupBaseEdit).IsPopupOpen Then Return
                    If TypeOf sender Is MemoEdit Then Return
                    e.Handled = True
                    CloseEditor()
                    Dim target = _focusedRowHandle + If(e.KeyCode = Keys.Up, -1, 1)
                    If _focusedRowHandle = GridControl.NewItemRowHandle Then target = If(e.KeyCode = Keys.Up, RowCount - 1, _focusedRowHandle)
                    If target >= 0 AndAlso target < RowCount Then FocusedRowHandle = target
            End Select
        End Sub

        Friend Overridable ReadOnly Property OptionsNavigationEnterMoves As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>Moves the focused cell by one column (wrapping to the next or previous row).</summary>
        ' True while the keyboard goes back to the grid from its own cell editor (the view's GotFocus is not raised then).
        Friend ReturningFocus As Boolean

        Friend Sub MoveFocus(direction As Integer, byColumn As Boolean)
            CloseEditor()
            Dim vis = VisibleColumns.Where(Function(c) c.OptionsColumn.AllowFocus).ToList()
            If vis.Count = 0 Then Return
            If Not byColumn Then
                Dim nextRow = _focusedRowHandle + direction
                If nextRow >= 0 AndAlso nextRow < RowCount Then FocusedRowHandle = nextRow
                Return
            End If
            Dim idx = vis.IndexOf(FocusedColumn) + direction
            Dim handle = _focusedRowHandle
            If idx >= vis.Count Then
                idx = 0
                If handle = GridControl.NewItemRowHandle Then
                    If Not UpdateCurrentRow() Then Return
                    handle = GridControl.NewItemRowHandle
                ElseIf handle + 1 < RowCount Then
                    handle += 1
                ElseIf ShowsNewItemRow Then
                    handle = GridControl.NewItemRowHandle
                Else
                    Return
                End If
            ElseIf idx < 0 Then
                idx = vis.Count - 1
                If handle > 0 Then handle -= 1 Else Return
            End If
            _focusedColumn = vis(idx)
            FocusedRowHandle = handle
            If CanEditCell(vis(idx)) Then ShowEditor()
        End Sub

        Public Function PostEditor() As Boolean
            If _activeEditor Is Nothing OrElse Not _editorModified Then Return True
            _editorModified = False
            SetRowCellValue(_editorHandle, _editorColumn, _activeEditor.EditValue)
            Return True
        End Function

        Public Overrides Sub CloseEditor()
            CloseEditorCore(True)
        End Sub

        Private Sub CloseEditorCore(post As Boolean)
            Dim ed = _activeEditor
            If ed Is Nothing Then Return
            If post Then PostEditor()
            _activeEditor = Nothing
            RemoveHandler ed.Leave, AddressOf Editor_Leave
            ' The keyboard goes back to the grid before the editor is removed, so it never rests on a removed control.
            If ed.ContainsFocus AndAlso Grid IsNot Nothing AndAlso Grid.CanFocus Then
                ReturningFocus = True
                Try
                    Grid.Focus()
                Finally
                    ReturningFocus = False
                End Try
            End If
            If Grid IsNot Nothing Then Grid.Controls.Remove(ed)
            ed.Dispose()
        End Sub

        Friend Sub HandleGridKey(e As KeyEventArgs)
            If e.Handled Then Return
            Dim col = FocusedColumn
            Select Case e.KeyCode
                Case Keys.F2, Keys.Enter
                    If _activeEditor Is Nothing AndAlso col IsNot Nothing AndAlso CanEditCell(col) AndAlso Not TypeOf EditOf(col) Is RepositoryItemCheckEdit Then
                        ShowEditor()
                        e.Handled = True
                    ElseIf e.KeyCode = Keys.Enter Then
                        If Not UpdateCurrentRow() Then e.Handled = True
                    End If
                Case Keys.Space
                    If col IsNot Nothing AndAlso TypeOf EditOf(col) Is RepositoryItemCheckEdit AndAlso CanEditCell(col) Then
                        ShowEditor()
                        If TypeOf _activeEditor Is CheckEdit Then DirectCast(_activeEditor, CheckEdit).Toggle()
                        e.Handled = True
                    End If
                Case Keys.Tab
                    Dim cell = Tuple.Create(_focusedRowHandle, FocusedColumn)
                    MoveFocus(If(e.Shift, -1, 1), True)
                    ' Past the first or the last cell, Tab is left to the form, which moves on to the next control.
                    e.Handled = Not cell.Equals(Tuple.Create(_focusedRowHandle, FocusedColumn))
                Case Keys.Escape
                    If _dirtyHandle <> GridControl.InvalidRowHandle Then
                        CancelUpdateCurrentRow()
                        e.Handled = True
                    End If
            End Select
        End Sub

        Friend Sub HandleGridKeyPress(e As KeyPressEventArgs)
            If _activeEditor IsNot Nothing OrElse Char.IsControl(e.KeyChar) Then Return
            Dim col = FocusedColumn
            If col Is Nothing OrElse Not CanEditCell(col) OrElse TypeOf EditOf(col) Is RepositoryItemCheckEdit Then Return
            ShowEditor()
            If TypeOf _activeEditor Is TextEdit AndAlso Not TypeOf _activeEditor Is DateEdit Then
                Dim te = DirectCast(_activeEditor, TextEdit)
                If Not te.Box.ReadOnly Then
                    te.Box.Text = e.KeyChar.ToString()
                    te.Box.SelectionStart = te.Box.TextLength
                End If
            End If
            e.Handled = True
        End Sub

#End Region


    End Class

    ''' <summary>Mouse arguments of the view's DoubleClick event.</summary>
    Public Class DXMouseEventArgs
        Inherits MouseEventArgs

        Public Sub New(button As MouseButtons, clicks As Integer, x As Integer, y As Integer, delta As Integer)
            MyBase.New(button, clicks, x, y, delta)
        End Sub
    End Class

End Namespace
