' Stands in for DevExpress LookUpEdit and GridLookUpEdit: a value picked from the rows of a data source in a drop-down grid.
Imports DevExpress.Data
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.XtraEditors.Repository

    Public Class RepositoryItemLookUpEditBase
        Inherits RepositoryItemPopupBase

        Private _dataSource As Object
        Private _displayMember As String = ""
        Private _valueMember As String = ""
        Private _boundList As IBindingList
        Private ReadOnly _knownTexts As New Dictionary(Of Object, String)()
        Private _rows As IList
        Private _rowByValue As Dictionary(Of Object, Object)

        Public Property ShowFooter As Boolean = True
        Public Property ImmediatePopup As Boolean
        Public Property PopupFilterMode As DevExpress.XtraEditors.PopupFilterMode

        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                If _boundList IsNot Nothing Then RemoveHandler _boundList.ListChanged, AddressOf OnSourceListChanged
                _dataSource = value
                ResetRows()
                _boundList = TryCast(value, IBindingList)
                If _boundList IsNot Nothing Then AddHandler _boundList.ListChanged, AddressOf OnSourceListChanged
                OnPropertiesChanged()
            End Set
        End Property

        Public Property DisplayMember As String
            Get
                Return _displayMember
            End Get
            Set(value As String)
                _displayMember = If(value, "")
                OnPropertiesChanged()
            End Set
        End Property

        Public Property ValueMember As String
            Get
                Return _valueMember
            End Get
            Set(value As String)
                _valueMember = If(value, "")
                _rowByValue = Nothing
                OnPropertiesChanged()
            End Set
        End Property

        Private Sub ResetRows()
            _rows = Nothing
            _rowByValue = Nothing
        End Sub

        Private Sub OnSourceListChanged(sender As Object, e As ListChangedEventArgs)
            ResetRows()
            If e.ListChangedType = ListChangedType.Reset OrElse e.ListChangedType = ListChangedType.ItemChanged Then OnPropertiesChanged()
        End Sub

        ' The rows are read once from the data source (a query runs once) until it changes.
        Friend Function GetRows() As IList
            If _rows Is Nothing Then _rows = ListData.GetList(_dataSource, "")
            Return _rows
        End Function

        Friend Function GetRowValue(row As Object) As Object
            If _valueMember = "" Then Return row
            Return ListData.GetValue(row, _valueMember)
        End Function

        Friend Function GetRowText(row As Object) As String
            Dim v = If(_displayMember = "", row, ListData.GetValue(row, _displayMember))
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
            Return Convert.ToString(v)
        End Function

        ''' <summary>The value of a picked row; its text stays known for the value when the row leaves the data source.</summary>
        Friend Function PickValue(row As Object) As Object
            Dim v = GetRowValue(row)
            If v IsNot Nothing AndAlso Not TypeOf v Is DBNull Then _knownTexts(v) = GetRowText(row)
            Return v
        End Function

        ''' <summary>The row whose value is the given value; Nothing when no row has it.</summary>
        Friend Function FindRow(value As Object) As Object
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return Nothing
            If _rowByValue Is Nothing Then
                _rowByValue = New Dictionary(Of Object, Object)()
                For Each r In GetRows()
                    Dim v = GetRowValue(r)
                    If v IsNot Nothing AndAlso Not TypeOf v Is DBNull AndAlso Not _rowByValue.ContainsKey(v) Then _rowByValue(v) = r
                Next
            End If
            Dim found As Object = Nothing
            If _rowByValue.TryGetValue(value, found) Then Return found
            For Each row In GetRows()
                Dim rv = GetRowValue(row)
                If Object.ReferenceEquals(rv, value) OrElse ValuesEqual(rv, value) Then Return row
            Next
            Return Nothing
        End Function

        Protected Friend Overrides Function GetDisplayText(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return NullText
            Dim row = FindRow(value)
            If row Is Nothing AndAlso _valueMember = "" Then row = value
            If row IsNot Nothing Then
                Dim t = GetRowText(row)
                If Not TypeOf value Is String OrElse _valueMember <> "" Then _knownTexts(value) = t
                Return t
            End If
            Dim known As String = Nothing
            If _knownTexts.TryGetValue(value, known) Then Return known
            Return Convert.ToString(value)
        End Function

        ''' <summary>Whether a row's text passes the drop-down filter for the typed text.</summary>
        Friend Function MatchesFilter(t As String, text As String) As Boolean
            If String.IsNullOrEmpty(text) Then Return True
            If PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith Then Return t.StartsWith(text, StringComparison.CurrentCultureIgnoreCase)
            Return t.IndexOf(text, StringComparison.CurrentCultureIgnoreCase) >= 0
        End Function

        ''' <summary>The view that lists the rows in the drop-down.</summary>
        Friend Overridable Function GetPopupView() As GridView
            Dim v As New GridView()
            v.OptionsBehavior.Editable = False
            v.OptionsView.ShowIndicator = False
            v.Columns.Add(New GridColumn() With {.FieldName = _displayMember, .VisibleIndex = 0})
            Return v
        End Function

        Friend Overridable Function GetPopupSize(editorWidth As Integer) As Size
            Return New Size(Math.Max(editorWidth, 200), 220)
        End Function
    End Class

    Public Class RepositoryItemLookUpEdit
        Inherits RepositoryItemLookUpEditBase

        Public Sub New()
            PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith
        End Sub

        Public ReadOnly Property Columns As New LookUpColumnInfoCollection()
        Public Property SearchMode As SearchMode = SearchMode.AutoComplete
        Public Property ShowHeader As Boolean = True
        Public Property PopupWidth As Integer
        Public Property AllowDropDownWhenReadOnly As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default

        Friend Overrides Function GetPopupView() As GridView
            Dim v As New GridView()
            v.OptionsBehavior.Editable = False
            v.OptionsView.ShowIndicator = False
            v.OptionsView.ShowColumnHeaders = ShowHeader AndAlso Columns.Count > 1
            ' With Columns empty, this shows only the DisplayMember column, or no column when
            ' DisplayMember is empty; the DevExpress LookUpEdit instead creates a column for each
            ' field of the data source when Columns is empty.
            If Columns.Count = 0 Then
                If DisplayMember <> "" Then
                    v.Columns.Add(New GridColumn() With {.FieldName = DisplayMember, .VisibleIndex = 0})
                End If
            Else
                For Each c In Columns
                    Dim gc As New GridColumn() With {.FieldName = c.FieldName, .Caption = c.Caption, .Width = Math.Max(20, c.Width), .VisibleIndex = If(c.Visible, v.Columns.Count, -1)}
                    gc.DisplayFormat.FormatType = c.FormatType
                    gc.DisplayFormat.FormatString = c.FormatString
                    v.Columns.Add(gc)
                Next
            End If
            Return v
        End Function

        Friend Overrides Function GetPopupSize(editorWidth As Integer) As Size
            Return New Size(Math.Max(editorWidth, If(PopupWidth > 0, PopupWidth, 150)), 220)
        End Function

        Protected Friend Overrides Function CreateEditor() As BaseEdit
            Return New LookUpEdit(Me)
        End Function
    End Class

    Public Class RepositoryItemGridLookUpEdit
        Inherits RepositoryItemLookUpEditBase

        Private _view As GridView

        Public Property AutoComplete As Boolean = True
        Public Property PopupFormSize As Size

        Public Property View As GridView
            Get
                If _view Is Nothing Then _view = New GridView()
                Return _view
            End Get
            Set(value As GridView)
                _view = value
            End Set
        End Property

        Friend Overrides Function GetPopupView() As GridView
            Dim v = View
            ' A view with no columns gets only the DisplayMember column here; the DevExpress
            ' GridLookUpEdit instead creates columns for the data source's fields when its view
            ' has none.
            If v.Columns.Count = 0 AndAlso DisplayMember <> "" Then v.Columns.Add(New GridColumn() With {.FieldName = DisplayMember, .VisibleIndex = 0})
            Return v
        End Function

        Friend Overrides Function GetPopupSize(editorWidth As Integer) As Size
            If PopupFormSize.Width > 0 AndAlso PopupFormSize.Height > 0 Then Return PopupFormSize
            Return MyBase.GetPopupSize(editorWidth)
        End Function

        Protected Friend Overrides Function CreateEditor() As BaseEdit
            Return New GridLookUpEdit(Me)
        End Function
    End Class

End Namespace

Namespace DevExpress.XtraEditors

    ''' <summary>The editor part shared by LookUpEdit and GridLookUpEdit.</summary>
    Public Class LookUpEditBase
        Inherits PopupBaseEdit

        Private _popupGrid As GridControl
        Private _popupView As GridView
        Private _typedText As String

        Protected Friend Sub New(properties As RepositoryItemLookUpEditBase)
            MyBase.New(properties)
        End Sub

        Public Shadows ReadOnly Property Properties As RepositoryItemLookUpEditBase
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemLookUpEditBase)
            End Get
        End Property

        Protected Overrides ReadOnly Property DefaultButtonKind As ButtonPredefines?
            Get
                Return ButtonPredefines.Combo
            End Get
        End Property

        Protected Overrides ReadOnly Property CommitsWhileTyping As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>The data row of the current value.</summary>
        Public Function GetSelectedDataRow() As Object
            Return Properties.FindRow(EditValue)
        End Function

        Public Overrides Sub Refresh()
            UpdateDisplay()
            MyBase.Refresh()
        End Sub

        Protected Overrides Function GetEditText(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            Return Properties.GetDisplayText(value)
        End Function

        Protected Overrides Function TryParseText(text As String, ByRef value As Object) As Boolean
            If text = "" Then
                value = Nothing
                Return True
            End If
            If EditValue IsNot Nothing AndAlso Properties.GetDisplayText(EditValue) = text Then
                value = EditValue
                Return True
            End If
            For Each row In Properties.GetRows()
                If String.Equals(Properties.GetRowText(row), text, StringComparison.CurrentCultureIgnoreCase) Then
                    value = Properties.GetRowValue(row)
                    Return True
                End If
            Next
            Dim lookup = TryCast(Properties, RepositoryItemLookUpEdit)
            If lookup IsNot Nothing AndAlso lookup.SearchMode = SearchMode.AutoComplete Then
                For Each row In Properties.GetRows()
                    If Properties.GetRowText(row).StartsWith(text, StringComparison.CurrentCultureIgnoreCase) Then
                        value = Properties.GetRowValue(row)
                        Return True
                    End If
                Next
            End If
            Return False
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If IsPopupOpen AndAlso _popupView IsNot Nothing Then
                Select Case e.KeyCode
                    Case Keys.Down, Keys.Up
                        Dim h = _popupView.FocusedRowHandle + If(e.KeyCode = Keys.Down, 1, -1)
                        If _popupView.FocusedRowHandle < 0 Then h = 0
                        If h >= 0 AndAlso h < _popupView.RowCount Then _popupView.FocusedRowHandle = h
                        e.Handled = True
                        Return
                    Case Keys.Enter
                        PickRow(_popupView.GetFocusedRow())
                        e.Handled = True
                        e.SuppressKeyPress = True
                        Return
                End Select
            ElseIf e.KeyCode = Keys.Down AndAlso Not Properties.ReadOnly Then
                ShowPopup()
                e.Handled = True
                Return
            ElseIf e.KeyCode = Keys.Delete AndAlso e.Control AndAlso Not Properties.ReadOnly Then
                SetEditValueCore(Nothing, True)
                e.Handled = True
                Return
            End If
            MyBase.OnKeyDown(e)
        End Sub

        ''' <summary>Typed text filters the drop-down; the value changes when a row is picked.</summary>
        Protected Overrides Sub OnTypedText(text As String)
            If Properties.TextEditStyle <> TextEditStyles.Standard Then Return
            If TypeOf Properties Is RepositoryItemGridLookUpEdit Then
                ' The grid lookup reports the typed text as the value about to change (its search starts from it).
                Dim changing As New ChangingEventArgs(text)
                OnEditValueChanging(changing)
                If changing.Cancel Then
                    UpdateDisplay()
                    Return
                End If
            End If
            _typedText = text
            If Not IsPopupOpen AndAlso text <> "" AndAlso ContainsFocus Then
                ' The shown drop-down takes the keyboard (Mono focuses a shown window's first control); typing goes on in the box.
                Dim caret = Box.SelectionStart
                ShowPopup()
                Box.Focus()
                Box.Select(caret, 0)
            ElseIf _popupView IsNot Nothing Then
                _popupView.RefreshData()
                FocusBestMatch()
            End If
        End Sub

        Private Sub FocusBestMatch()
            If _popupView Is Nothing OrElse String.IsNullOrEmpty(_typedText) Then Return
            For h = 0 To _popupView.RowCount - 1
                If Properties.GetRowText(_popupView.GetRow(h)).StartsWith(_typedText, StringComparison.CurrentCultureIgnoreCase) Then
                    _popupView.FocusedRowHandle = h
                    Return
                End If
            Next
            If _popupView.RowCount > 0 Then _popupView.FocusedRowHandle = 0
        End Sub

        ''' <summary>Whether a drop-down row's display text passes the typed text (the repository item's PopupFilterMode).</summary>
        Protected Overridable Function MatchesTypedText(rowText As String, text As String) As Boolean
            Return Properties.MatchesFilter(rowText, text)
        End Function

        Protected Overrides Function CreatePopupContent() As Control
            _popupGrid = New GridControl()
            _popupView = Properties.GetPopupView()
            Dim filterText = Function(row As Object) MatchesTypedText(Properties.GetRowText(row), _typedText)
            _popupView.RowFilter = filterText
            _popupGrid.MainView = _popupView
            _popupGrid.DataSource = Properties.GetRows()
            Dim current = GetSelectedDataRow()
            If current IsNot Nothing AndAlso String.IsNullOrEmpty(_typedText) Then
                Dim h = _popupView.GetRowHandleOf(current)
                If h >= 0 Then _popupView.FocusedRowHandle = h
            Else
                FocusBestMatch()
            End If
            AddHandler _popupGrid.ProcessGridKey, Sub(s, e)
                                                      If e.KeyCode = Keys.Enter Then
                                                          PickRow(_popupView.GetFocusedRow())
                                                          e.Handled = True
                                                      ElseIf e.KeyCode = Keys.Escape Then
                                                          ClosePopup()
                                                          e.Handled = True
                                                      End If
                                                  End Sub
            AddHandler _popupGrid.KeyPress, Sub(s, e)
                                                If Char.IsControl(e.KeyChar) OrElse Properties.TextEditStyle <> TextEditStyles.Standard Then Return
                                                Box.Focus()
                                                Box.SelectedText = e.KeyChar.ToString()
                                                e.Handled = True
                                            End Sub
            AddHandler _popupView.RowClick, Sub(s, e)
                                                If e.Button = MouseButtons.Left AndAlso e.RowHandle >= 0 Then
                                                    ' Picked once the click is done: the pick may empty the list the clicked grid still walks.
                                                    Dim row = CType(s, DevExpress.XtraGrid.Views.Base.ColumnView).GetRow(e.RowHandle)
                                                    BeginInvoke(New MethodInvoker(Sub() PickRow(row)))
                                                End If
                                            End Sub
            Return _popupGrid
        End Function

        Protected Overrides Function GetPopupSize(content As Control) As Size
            Return Properties.GetPopupSize(Width)
        End Function

        Protected Overrides Sub OnPopupClosed(content As Control)
            If _popupView IsNot Nothing Then _popupView.RowFilter = Nothing
            _popupView = Nothing
            _popupGrid = Nothing
            content.Dispose()
        End Sub

        Private Sub PickRow(row As Object)
            _typedText = Nothing
            TypingPending = False
            ' The picked row is the focused row of the popup's view while EditValueChanged runs.
            Dim handle = If(row Is Nothing OrElse _popupView Is Nothing, -1, _popupView.GetRowHandleOf(row))
            If handle >= 0 Then _popupView.FocusedRowHandle = handle
            If row IsNot Nothing AndAlso Not Properties.ReadOnly Then SetEditValueCore(Properties.PickValue(row), True)
            ClosePopup()
            UpdateDisplay()
        End Sub

        Protected Overrides Sub OnEditorLeave()
            MyBase.OnEditorLeave()
            _typedText = Nothing
        End Sub

        Protected Overrides Sub OnPropertiesChanged()
            MyBase.OnPropertiesChanged()
            If _popupGrid IsNot Nothing AndAlso Not Object.ReferenceEquals(_popupGrid.DataSource, Properties.GetRows()) Then _popupGrid.DataSource = Properties.GetRows()
        End Sub
    End Class

    Public Class LookUpEdit
        Inherits LookUpEditBase

        Public Sub New()
            Me.New(New RepositoryItemLookUpEdit())
        End Sub

        Protected Friend Sub New(properties As RepositoryItemLookUpEdit)
            MyBase.New(properties)
        End Sub

        Public Shadows ReadOnly Property Properties As RepositoryItemLookUpEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemLookUpEdit)
            End Get
        End Property
    End Class

    Public Class GridLookUpEdit
        Inherits LookUpEditBase

        Public Sub New()
            Me.New(New RepositoryItemGridLookUpEdit())
        End Sub

        Protected Friend Sub New(properties As RepositoryItemGridLookUpEdit)
            MyBase.New(properties)
        End Sub

        Public Shadows ReadOnly Property Properties As RepositoryItemGridLookUpEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemGridLookUpEdit)
            End Get
        End Property
    End Class

End Namespace
