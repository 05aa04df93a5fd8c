' Stands in for DevExpress.XtraEditors.BaseEdit: a control that holds and edits an EditValue.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    Public Class BaseEdit
        Inherits Control

        Private ReadOnly _properties As RepositoryItem
        Private _editValue As Object
        Private _focusedLook As Boolean
        Private _normalBackColor As Color = Color.Empty

        Protected Friend Sub New(properties As RepositoryItem)
            _properties = properties
            AddHandler properties.PropertiesChanged, Sub(s, e) OnPropertiesChanged()
            SetStyle(ControlStyles.Selectable, True)
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            AddHandler DataBindings.CollectionChanged, AddressOf OnBindingAdded
        End Sub

        ''' <summary>
        ''' An empty EditValue is written to the data source as Nothing, as Windows Forms writes it to a Nullable or object
        ''' property; Mono's binding hands on DBNull, which such a property refuses (its Validating is then cancelled).
        ''' A property of the current item changed by the item itself (a value it builds from others) is shown, as Windows
        ''' Forms shows it; Mono's currency manager passes an item's change on to its bindings only while it edits.
        ''' </summary>
        Private Shared Sub OnBindingAdded(sender As Object, e As CollectionChangeEventArgs)
            If e.Action <> CollectionChangeAction.Add Then Return
            Dim b = CType(e.Element, Binding)
            AddHandler b.Parse, Sub(s, p) If TypeOf p.Value Is DBNull Then p.Value = Nothing
            Dim list = TryCast(b.DataSource, IBindingList)
            If list IsNot Nothing Then AddHandler list.ListChanged, Sub(s, l)
                                                                       If l.ListChangedType = ListChangedType.ItemChanged AndAlso b.IsBinding AndAlso l.NewIndex = b.BindingManagerBase.Position AndAlso
                                                                          (l.PropertyDescriptor Is Nothing OrElse l.PropertyDescriptor.Name = b.BindingMemberInfo.BindingField) Then b.ReadValue()
                                                                   End Sub
        End Sub

        Public ReadOnly Property Properties As RepositoryItem
            Get
                Return _properties
            End Get
        End Property

        Public Event EditValueChanged As EventHandler
        Public Event EditValueChanging As ChangingEventHandler

        Public Property EnterMoveNextControl As Boolean
        Public Property StyleController As Object
        Public Property MenuManager As Object
        Public Property ShowToolTips As Boolean = True
        Public Property ToolTipController As ToolTipController

        ''' <summary>Set while the grid hosts this editor in a cell.</summary>
        Friend Property InplaceOwner As Object

        <Bindable(True)>
        Public Property EditValue As Object
            Get
                Return _editValue
            End Get
            Set(value As Object)
                SetEditValueCore(value, False)
            End Set
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return _properties.ReadOnly
            End Get
            Set(value As Boolean)
                _properties.ReadOnly = value
            End Set
        End Property

        ''' <summary>Sets the value without raising the change events (the starting value).</summary>
        Friend Sub SetEditValueSilently(value As Object)
            _editValue = value
            UpdateDisplay()
        End Sub

        ''' <summary>Changes the value; a change from the user can be cancelled in EditValueChanging.</summary>
        Protected Friend Function SetEditValueCore(value As Object, byUser As Boolean) As Boolean
            If Object.Equals(_editValue, value) Then
                UpdateDisplay()
                Return True
            End If
            If byUser Then
                Dim e As New ChangingEventArgs(value)
                OnEditValueChanging(e)
                If e.Cancel Then
                    UpdateDisplay()
                    Return False
                End If
                value = e.NewValue
            End If
            _editValue = value
            UpdateDisplay()
            OnEditValueChanged()
            Return True
        End Function

        Protected Overridable Sub OnEditValueChanging(e As ChangingEventArgs)
            RaiseEvent EditValueChanging(Me, e)
            _properties.RaiseEditValueChanging(Me, e)
        End Sub

        Protected Overridable Sub OnEditValueChanged()
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            _properties.RaiseEditValueChanged(Me)
            MyBase.OnTextChanged(EventArgs.Empty)
        End Sub

        ''' <summary>Shows the current value in the editor's parts.</summary>
        Protected Overridable Sub UpdateDisplay()
        End Sub

        Protected Overridable Sub OnPropertiesChanged()
            UpdateDisplay()
        End Sub

        ''' <summary>The text shown for the current value.</summary>
        Public Overrides Property Text As String
            Get
                Return GetText()
            End Get
            Set(value As String)
                SetText(value)
            End Set
        End Property

        Protected Overridable Function GetText() As String
            If _editValue Is Nothing OrElse TypeOf _editValue Is DBNull Then Return ""
            Return _properties.GetDisplayText(_editValue)
        End Function

        Protected Overridable Sub SetText(value As String)
            SetEditValueCore(value, False)
        End Sub

        Public Overridable Sub SelectAll()
        End Sub

        ''' <summary>The inner control that takes the keyboard, if any.</summary>
        Protected Overridable ReadOnly Property InnerControl As Control
            Get
                Return Nothing
            End Get
        End Property

        ''' <summary>Routes the inner control's keyboard and mouse events to this editor.</summary>
        Protected Sub HookInner(inner As Control)
            AddHandler inner.KeyDown, Sub(s, e) OnKeyDown(e)
            AddHandler inner.KeyUp, Sub(s, e) OnKeyUp(e)
            AddHandler inner.KeyPress, Sub(s, e) OnKeyPress(e)
            AddHandler inner.Click, Sub(s, e) OnClick(e)
            AddHandler inner.DoubleClick, Sub(s, e) OnDoubleClick(e)
            AddHandler inner.MouseEnter, Sub(s, e) OnMouseEnter(e)
            AddHandler inner.MouseLeave, Sub(s, e) OnMouseLeave(e)
            AddHandler inner.MouseDown, Sub(s, e) OnMouseDown(e)
            AddHandler inner.MouseUp, Sub(s, e) OnMouseUp(e)
            AddHandler inner.GotFocus, Sub(s, e) FocusIn()
            ' Focus moved on within the form (a mouse press on a button) leaves at once, before that press's Click; focus
            ' that went elsewhere (a drop-down window) is known only once the move is done.
            AddHandler inner.LostFocus, Sub(s, e)
                                            If Not IsHandleCreated OrElse (InplaceOwner Is Nothing AndAlso If(FindForm()?.ContainsFocus, False)) Then CheckFocusOut() Else BeginInvoke(New MethodInvoker(AddressOf CheckFocusOut))
                                        End Sub
            AddHandler inner.PreviewKeyDown, Sub(s, e)
                                                 If InplaceOwner IsNot Nothing AndAlso (e.KeyCode = Keys.Tab OrElse e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Escape) Then e.IsInputKey = True
                                                 If e.KeyCode = Keys.Enter AndAlso EnterMoveNextControl Then e.IsInputKey = True
                                             End Sub
        End Sub

        ' Enter and Leave are raised here, once per focus entering or leaving the editor and its parts.
        Private _focusInside As Boolean
        Private _raisingFocus As Boolean
        Private _validated As Boolean

        Private Sub FocusIn()
            If _focusInside Then Return
            _focusInside = True
            _validated = False
            _raisingFocus = True
            Try
                OnEnter(EventArgs.Empty)
            Finally
                _raisingFocus = False
            End Try
            OnEditorEnter()
        End Sub

        Friend Sub CheckFocusOut()
            If Not _focusInside OrElse IsDisposed OrElse ContainsFocus OrElse KeepsFocus() Then Return
            _focusInside = False
            OnEditorLeave()
            _raisingFocus = True
            Try
                OnLeave(EventArgs.Empty)
            Finally
                _raisingFocus = False
            End Try
            If Not _validated AndAlso CausesValidation Then
                Dim ce As New CancelEventArgs()
                OnValidating(ce)
                If Not ce.Cancel Then OnValidated(EventArgs.Empty)
            End If
        End Sub

        Protected Overrides Sub OnValidating(e As CancelEventArgs)
            _validated = True
            MyBase.OnValidating(e)
        End Sub

        ' True while a part of the editor outside it (a drop-down) has the keyboard.
        Protected Overridable Function KeepsFocus() As Boolean
            Return False
        End Function

        Protected Overridable Sub OnEditorEnter()
            ApplyFocusedLook(True)
            _properties.RaiseEnter(Me)
        End Sub

        Protected Overridable Sub OnEditorLeave()
            ApplyFocusedLook(False)
            _properties.RaiseLeave(Me)
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            Dim inner = InnerControl
            If inner IsNot Nothing AndAlso inner.CanFocus Then inner.Focus()
        End Sub

        Protected Overrides Sub OnEnter(e As EventArgs)
            If _raisingFocus Then MyBase.OnEnter(e)
        End Sub

        Protected Overrides Sub OnLeave(e As EventArgs)
            If _raisingFocus Then MyBase.OnLeave(e)
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            _properties.RaiseClick(Me)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            _properties.RaiseMouseLeave(Me)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If Not e.Handled Then _properties.RaiseKeyDown(Me, e)
            If Not e.Handled AndAlso e.KeyCode = Keys.Enter AndAlso EnterMoveNextControl AndAlso InplaceOwner Is Nothing Then
                Dim host = Parent
                While host IsNot Nothing AndAlso Not TypeOf host Is ContainerControl
                    host = host.Parent
                End While
                If host IsNot Nothing Then
                    host.SelectNextControl(If(InnerControl, CType(Me, Control)), True, True, True, True)
                    e.Handled = True
                    e.SuppressKeyPress = True
                End If
            End If
        End Sub

        Private Sub ApplyFocusedLook(focused As Boolean)
            Dim inner = If(InnerControl, CType(Me, Control))
            Dim look = _properties.AppearanceFocused
            If focused AndAlso look.Options.UseBackColor AndAlso Not look.BackColor.IsEmpty AndAlso Not _properties.ReadOnly Then
                If Not _focusedLook Then _normalBackColor = inner.BackColor
                inner.BackColor = look.BackColor
                _focusedLook = True
            ElseIf Not focused AndAlso _focusedLook Then
                inner.BackColor = _normalBackColor
                _focusedLook = False
            End If
        End Sub

        Protected Sub ApplyAppearance(target As Control)
            _properties.Appearance.ApplyTo(target)
            If _properties.ReadOnly Then _properties.AppearanceReadOnly.ApplyTo(target)
        End Sub

        ' An editor left out of the tab order keeps its parts out of it too.
        Protected Overrides Sub OnTabStopChanged(e As EventArgs)
            MyBase.OnTabStopChanged(e)
            SetPartsTabStop(Me, TabStop)
        End Sub

        Private Shared Sub SetPartsTabStop(parent As Control, value As Boolean)
            For Each c As Control In parent.Controls
                c.TabStop = value
                SetPartsTabStop(c, value)
            Next
        End Sub

        Protected Overrides Sub OnEnabledChanged(e As EventArgs)
            MyBase.OnEnabledChanged(e)
            UpdateDisplay()
        End Sub

        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(100, 20)
            End Get
        End Property
    End Class

End Namespace
