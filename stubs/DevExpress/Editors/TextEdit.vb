' Stands in for DevExpress text editors (TextEdit, MemoEdit, HyperLinkEdit, ButtonEdit, SpinEdit, popup editors, DateEdit) on a TextBox.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.XtraEditors.Popup
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    Public Class TextEdit
        Inherits BaseEdit

        Friend ReadOnly Box As TextBox
        Private _updating As Boolean
        Private _typing As Boolean
        Private _showingPrompt As Boolean
        Private _lastValid As Object

        Public Sub New()
            Me.New(New RepositoryItemTextEdit())
        End Sub

        Protected Friend Sub New(properties As RepositoryItemTextEdit)
            MyBase.New(properties)
            Box = New TextBox() With {.Dock = DockStyle.Fill, .BorderStyle = BorderStyle.FixedSingle}
            Controls.Add(Box)
            HookInner(Box)
            AddHandler Box.TextChanged, AddressOf Box_TextChanged
            Height = Box.PreferredHeight
            UpdateDisplay()
        End Sub

        Public Shadows ReadOnly Property Properties As RepositoryItemTextEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemTextEdit)
            End Get
        End Property

        Protected Overrides ReadOnly Property InnerControl As Control
            Get
                Return Box
            End Get
        End Property

        ''' <summary>Whether typing changes the value at once (False: on leaving or Enter).</summary>
        Protected Overridable ReadOnly Property CommitsWhileTyping As Boolean
            Get
                Return True
            End Get
        End Property

        Private Sub Box_TextChanged(sender As Object, e As EventArgs)
            If _updating OrElse _showingPrompt Then Return
            If Not CommitsWhileTyping Then
                TypingPending = True
                OnTypedText(Box.Text)
                Return
            End If
            CommitText()
        End Sub

        ' Called for each change the user types when the value is taken only on leaving or Enter.
        Protected Overridable Sub OnTypedText(text As String)
        End Sub

        ' True while typed text waits to be taken (it is then kept on screen).
        Protected Property TypingPending As Boolean

        Protected Function CommitText() As Boolean
            TypingPending = False
            Dim parsed As Object = Nothing
            If Not TryParseText(Box.Text, parsed) Then Return False
            _typing = True
            Dim ok As Boolean
            Try
                ok = SetEditValueCore(parsed, True)
            Finally
                _typing = False
            End Try
            If Not ok Then UpdateDisplay()
            Return ok
        End Function

        ''' <summary>Turns the typed text into a value; False when it cannot be one.</summary>
        Protected Overridable Function TryParseText(text As String, ByRef value As Object) As Boolean
            Dim p = Properties
            If p.Mask.MaskType = MaskType.Numeric Then
                Dim t = text.Trim()
                If t = "" Then
                    value = Nothing
                    Return True
                End If
                Dim d As Decimal
                If Decimal.TryParse(t, NumberStyles.Any, CultureInfo.CurrentCulture, d) Then
                    value = d
                    Return True
                End If
                Return False
            End If
            If text = "" AndAlso (EditValue Is Nothing OrElse TypeOf EditValue Is DBNull) Then
                value = EditValue
                Return True
            End If
            value = text
            Return True
        End Function

        Protected Overridable Function GetEditText(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            If Properties.EditFormat.FormatType <> DevExpress.Utils.FormatType.None Then Return Properties.EditFormat.GetDisplayText(value)
            Return Convert.ToString(value)
        End Function

        Protected Overrides Sub UpdateDisplay()
            If Box Is Nothing OrElse _typing Then Return
            Dim p = Properties
            _updating = True
            Try
                Box.ReadOnly = p.ReadOnly OrElse IsTextReadOnly()
                ' A MaxLength of 0 caps the box at 32767 characters here, whereas in DevExpress a
                ' MaxLength of 0 means the text has no length limit.
                Box.MaxLength = If(p.MaxLength > 0, p.MaxLength, 32767)
                Box.PasswordChar = p.PasswordChar
                ApplyAppearance(Box)
                If TypingPending AndAlso Box.Focused Then Return
                Dim v = EditValue
                Dim isNull = v Is Nothing OrElse TypeOf v Is DBNull
                Dim prompt = If(p.NullText <> "", p.NullText, p.NullValuePrompt)
                If isNull AndAlso Not Box.Focused AndAlso prompt <> "" Then
                    Box.Text = prompt
                    Box.ForeColor = SystemColors.GrayText
                    _showingPrompt = True
                Else
                    If _showingPrompt Then Box.ForeColor = If(p.Appearance.Options.UseForeColor, p.Appearance.ForeColor, SystemColors.WindowText)
                    _showingPrompt = False
                    Box.Text = If(Box.Focused, GetEditText(v), p.GetDisplayText(v))
                End If
                If Not _showingPrompt Then _lastValid = v
            Finally
                _updating = False
            End Try
        End Sub

        Private Sub UpdateDisplayAfterTyping()
            TypingPending = False
            UpdateDisplay()
        End Sub

        Protected Overridable Function IsTextReadOnly() As Boolean
            Return False
        End Function

        Protected Overrides Function GetText() As String
            If _showingPrompt Then Return ""
            Return Box.Text
        End Function

        Protected Overrides Sub SetText(value As String)
            Dim parsed As Object = Nothing
            If TryParseText(If(value, ""), parsed) Then SetEditValueCore(parsed, False)
        End Sub

        Public Overrides Sub SelectAll()
            Box.SelectAll()
        End Sub

        Protected Overrides Sub OnEditorEnter()
            MyBase.OnEditorEnter()
            UpdateDisplay()
            If InplaceOwner IsNot Nothing Then Box.SelectAll()
        End Sub

        Protected Overrides Sub OnEditorLeave()
            If Not CommitsWhileTyping AndAlso Not _showingPrompt AndAlso TypingPending AndAlso Not CommitText() Then UpdateDisplayAfterTyping()
            Dim p = Properties
            ' A RegEx mask is checked only when the editor is left, and a non-matching text is
            ' replaced by the last value that was shown, unlike DevExpress, where the RegEx mask
            ' rejects non-matching input as it is typed.
            If p.Mask.MaskType = MaskType.RegEx AndAlso p.Mask.EditMask <> "" AndAlso Not _showingPrompt Then
                Dim t = Box.Text
                If t <> "" AndAlso Not Regex.IsMatch(t, "^(?:" & p.Mask.EditMask & ")$") Then SetEditValueCore(_lastValid, True)
            End If
            MyBase.OnEditorLeave()
            UpdateDisplay()
        End Sub

        ' Text typed and not yet taken is taken before the value is validated (and written to a bound data source).
        Protected Overrides Sub OnValidating(e As CancelEventArgs)
            If Not CommitsWhileTyping AndAlso Not _showingPrompt AndAlso TypingPending AndAlso Not CommitText() Then UpdateDisplayAfterTyping()
            MyBase.OnValidating(e)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If e.KeyCode = Keys.Enter AndAlso Not CommitsWhileTyping AndAlso TypingPending AndAlso Not CommitText() Then UpdateDisplayAfterTyping()
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) Then Return
            ' A Numeric mask only drops typed characters that are not digits, the current
            ' culture's decimal or group separator or its negative sign; unlike DevExpress, the
            ' EditMask pattern (digit counts, formatting) is never applied, so text such as
            ' "1.2.3" can still be typed and then fails to parse on commit.
            If Properties.Mask.MaskType = MaskType.Numeric Then
                Dim nf = CultureInfo.CurrentCulture.NumberFormat
                Dim c = e.KeyChar.ToString()
                If Not (Char.IsDigit(e.KeyChar) OrElse c = nf.NumberDecimalSeparator OrElse c = nf.NegativeSign OrElse
                        c = nf.CurrencyDecimalSeparator OrElse c = nf.NumberGroupSeparator) Then e.Handled = True
            End If
        End Sub

        Protected Overrides Sub OnBackColorChanged(e As EventArgs)
            MyBase.OnBackColorChanged(e)
            If Box IsNot Nothing Then Box.BackColor = BackColor
        End Sub
    End Class

    Public Class MemoEdit
        Inherits TextEdit

        Public Sub New()
            Me.New(New RepositoryItemMemoEdit())
        End Sub

        Protected Friend Sub New(properties As RepositoryItemMemoEdit)
            MyBase.New(properties)
            Box.Multiline = True
            Box.AcceptsReturn = True
            Box.WordWrap = True
            Box.ScrollBars = properties.ScrollBars
            Box.AutoSize = False
        End Sub

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            If Box IsNot Nothing Then Box.Height = ClientSize.Height
        End Sub

        Public Shadows ReadOnly Property Properties As RepositoryItemMemoEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemMemoEdit)
            End Get
        End Property

        Protected Overrides Sub UpdateDisplay()
            MyBase.UpdateDisplay()
            If Box IsNot Nothing Then Box.ScrollBars = Properties.ScrollBars
        End Sub

        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(100, 96)
            End Get
        End Property
    End Class

    Public Class HyperLinkEdit
        Inherits TextEdit

        Public Sub New()
            Me.New(New RepositoryItemHyperLinkEdit())
        End Sub

        Protected Friend Sub New(properties As RepositoryItemHyperLinkEdit)
            MyBase.New(properties)
            Box.ForeColor = Color.Blue
            Box.Font = New Font(Box.Font, FontStyle.Underline)
            Box.Cursor = Cursors.Hand
        End Sub

        Protected Overrides Function IsTextReadOnly() As Boolean
            Return True
        End Function
    End Class

    Public Class ButtonEdit
        Inherits TextEdit

        Private ReadOnly _buttonPanel As New FlowLayoutPanel() With {.Dock = DockStyle.Right, .Width = 0, .WrapContents = False, .Margin = Padding.Empty, .Padding = Padding.Empty}
        Private _shownButtons As New List(Of EditorButton)()

        Public Sub New()
            Me.New(New RepositoryItemButtonEdit())
        End Sub

        Protected Friend Sub New(properties As RepositoryItemButtonEdit)
            MyBase.New(properties)
            Controls.Add(_buttonPanel)
            _buttonPanel.SendToBack()
            Box.BringToFront()
            UpdateDisplay()
        End Sub

        Public Shadows ReadOnly Property Properties As RepositoryItemButtonEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemButtonEdit)
            End Get
        End Property

        Public Event ButtonClick As ButtonPressedEventHandler

        Protected Overridable Sub OnClickButton(button As EditorButton)
            Dim e As New ButtonPressedEventArgs(button)
            RaiseEvent ButtonClick(Me, e)
            Properties.RaiseButtonClick(Me, e)
        End Sub

        Protected Overrides Function IsTextReadOnly() As Boolean
            Return Properties.TextEditStyle <> TextEditStyles.Standard
        End Function

        Protected Overrides Sub UpdateDisplay()
            MyBase.UpdateDisplay()
            If Box Is Nothing OrElse _buttonPanel Is Nothing Then Return
            Dim wanted = Properties.Buttons.ToList()
            If wanted.Count = 0 AndAlso DefaultButtonKind.HasValue Then wanted.Add(New EditorButton(DefaultButtonKind.Value))
            If wanted.Count = _shownButtons.Count AndAlso wanted.SequenceEqual(_shownButtons) Then Return
            If _shownButtons.Count = wanted.Count AndAlso Properties.Buttons.Count = 0 Then Return
            _shownButtons = wanted
            _buttonPanel.Controls.Clear()
            For Each eb In wanted
                Dim b As New EditorButtonControl() With {.Width = 20, .Height = Math.Max(Box.PreferredHeight, 18), .Margin = Padding.Empty,
                                            .FlatStyle = FlatStyle.System, .TabStop = False, .Tag = eb}
                ' Only Combo and Ellipsis buttons get a caption; every other kind, including a
                ' Glyph button that has its own caption, shows as a blank button, unlike
                ' DevExpress, which draws each predefined kind's glyph.
                b.Text = If(eb.Kind = ButtonPredefines.Combo, "▼", If(eb.Kind = ButtonPredefines.Ellipsis, "...", ""))
                AddHandler b.MouseDown, Sub(s, ev)
                                            If Box.CanFocus AndAlso Not Box.Focused Then Box.Focus()
                                        End Sub
                AddHandler b.Click, Sub(s, ev)
                                        If Not Properties.ReadOnly OrElse AllowsButtonWhenReadOnly() Then OnClickButton(DirectCast(DirectCast(s, Button).Tag, EditorButton))
                                    End Sub
                _buttonPanel.Controls.Add(b)
            Next
            _buttonPanel.Width = wanted.Count * 20
            PerformLayout()
        End Sub

        ''' <summary>The button shown when none is declared (lookups show a drop-down button).</summary>
        Protected Overridable ReadOnly Property DefaultButtonKind As ButtonPredefines?
            Get
                Return Nothing
            End Get
        End Property

        Protected Overridable Function AllowsButtonWhenReadOnly() As Boolean
            Return True
        End Function
    End Class

    ' A button of an editor: clicking it leaves the keyboard in the editor's text.
    Friend Class EditorButtonControl
        Inherits Button

        Public Sub New()
            SetStyle(ControlStyles.Selectable, False)
        End Sub
    End Class

    Public Class SpinEdit
        Inherits ButtonEdit

        Public Sub New()
            Me.New(New RepositoryItemSpinEdit())
        End Sub

        Protected Friend Sub New(properties As RepositoryItemSpinEdit)
            MyBase.New(properties)
        End Sub

        Protected Overrides Function TryParseText(text As String, ByRef value As Object) As Boolean
            Dim t = text.Trim()
            If t = "" Then
                value = Nothing
                Return True
            End If
            Dim d As Decimal
            If Decimal.TryParse(t, NumberStyles.Any, CultureInfo.CurrentCulture, d) Then
                value = d
                Return True
            End If
            Return False
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If (e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down) AndAlso Not Properties.ReadOnly Then
                Dim current = If(EditValue Is Nothing OrElse TypeOf EditValue Is DBNull, 0D, Convert.ToDecimal(EditValue))
                ' Up and Down always step by exactly 1 and have no upper or lower limit, unlike
                ' DevExpress SpinEdit, which steps by Properties.Increment and keeps the value
                ' between MinValue and MaxValue when those are set.
                SetEditValueCore(current + If(e.KeyCode = Keys.Up, 1D, -1D), True)
                e.Handled = True
                Return
            End If
            MyBase.OnKeyDown(e)
        End Sub
    End Class

    ''' <summary>A button editor that opens a drop-down window.</summary>
    Public Class PopupBaseEdit
        Inherits ButtonEdit

        Private _popup As PopupForm

        Protected Friend Sub New(properties As RepositoryItemPopupBase)
            MyBase.New(properties)
        End Sub

        Public Shadows ReadOnly Property Properties As RepositoryItemPopupBase
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemPopupBase)
            End Get
        End Property

        Public Event QueryPopUp As CancelEventHandler

        Public ReadOnly Property IsPopupOpen As Boolean
            Get
                Return _popup IsNot Nothing
            End Get
        End Property

        ''' <summary>The control shown in the drop-down; Nothing when the editor has none.</summary>
        Protected Overridable Function CreatePopupContent() As Control
            Return Nothing
        End Function

        Protected Overridable Function GetPopupSize(content As Control) As Size
            Return New Size(Math.Max(Width, 200), 200)
        End Function

        Protected Overridable Sub OnPopupClosed(content As Control)
        End Sub

        Public Overridable Sub ShowPopup()
            If _popup IsNot Nothing OrElse Properties.ReadOnly AndAlso Not AllowsButtonWhenReadOnly() Then Return
            Dim q As New CancelEventArgs()
            RaiseEvent QueryPopUp(Me, q)
            If q.Cancel Then Return
            Dim content = CreatePopupContent()
            If content Is Nothing Then Return
            _popup = New PopupForm(Me, content, GetPopupSize(content))
            AddHandler _popup.PopupClosed, Sub(s, e)
                                               _popup = Nothing
                                               OnPopupClosed(content)
                                           End Sub
            _popup.ShowUnder()
        End Sub

        Public Sub ClosePopup()
            If _popup Is Nothing Then Return
            Dim hadFocus = _popup.ContainsFocus
            _popup.ClosePopup()
            If hadFocus AndAlso Box.CanFocus Then Box.Focus()
        End Sub


        Protected Overrides Sub OnClickButton(button As EditorButton)
            MyBase.OnClickButton(button)
            If button.Kind = ButtonPredefines.Combo Then
                If IsPopupOpen Then ClosePopup() Else ShowPopup()
            End If
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If e.KeyCode = Keys.F4 OrElse (e.Alt AndAlso e.KeyCode = Keys.Down) Then
                If IsPopupOpen Then ClosePopup() Else ShowPopup()
                e.Handled = True
                Return
            End If
            If e.KeyCode = Keys.Escape AndAlso IsPopupOpen Then
                ClosePopup()
                e.Handled = True
                Return
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Function KeepsFocus() As Boolean
            Return _popup IsNot Nothing AndAlso (_popup.ContainsFocus OrElse Form.ActiveForm Is _popup)
        End Function

        Protected Overrides Sub OnEditorLeave()
            If _popup IsNot Nothing AndAlso Properties.CloseOnLostFocus Then ClosePopup()
            MyBase.OnEditorLeave()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then ClosePopup()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class PopupContainerEdit
        Inherits PopupBaseEdit

        Public Sub New()
            Me.New(New RepositoryItemPopupContainerEdit())
        End Sub

        Protected Friend Sub New(properties As RepositoryItemPopupContainerEdit)
            MyBase.New(properties)
        End Sub
    End Class

    Public Class MemoExEdit
        Inherits PopupBaseEdit

        Public Sub New()
            Me.New(New RepositoryItemMemoExEdit())
        End Sub

        Protected Friend Sub New(properties As RepositoryItemMemoExEdit)
            MyBase.New(properties)
        End Sub

        Protected Overrides ReadOnly Property DefaultButtonKind As ButtonPredefines?
            Get
                Return ButtonPredefines.Combo
            End Get
        End Property

        Protected Overrides Function CreatePopupContent() As Control
            Return New TextBox() With {.Multiline = True, .AcceptsReturn = True, .ScrollBars = ScrollBars.Vertical,
                                       .Text = Convert.ToString(EditValue), .ReadOnly = Properties.ReadOnly}
        End Function

        Protected Overrides Function GetPopupSize(content As Control) As Size
            Return New Size(Math.Max(Width, 250), 150)
        End Function

        Protected Overrides Sub OnPopupClosed(content As Control)
            ' Every close of the drop-down writes its text back unless the editor is read-only, so
            ' there is no Cancel step as in DevExpress MemoExEdit, whose popup commits only
            ' through its OK button.
            If Not Properties.ReadOnly Then SetEditValueCore(DirectCast(content, TextBox).Text, True)
        End Sub
    End Class

    Public Class DateEdit
        Inherits PopupBaseEdit

        Public Sub New()
            Me.New(New RepositoryItemDateEdit())
        End Sub

        Protected Friend Sub New(properties As RepositoryItemDateEdit)
            MyBase.New(properties)
        End Sub

        Public Shadows ReadOnly Property Properties As RepositoryItemDateEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemDateEdit)
            End Get
        End Property

        Protected Overrides ReadOnly Property CommitsWhileTyping As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overrides ReadOnly Property DefaultButtonKind As ButtonPredefines?
            Get
                Return ButtonPredefines.Combo
            End Get
        End Property

        Protected Overrides Function TryParseText(text As String, ByRef value As Object) As Boolean
            Dim t = text.Trim()
            If t = "" Then
                value = Nothing
                Return True
            End If
            Dim d As DateTime
            If DateTime.TryParse(t, CultureInfo.CurrentCulture, DateTimeStyles.None, d) Then
                value = d
                Return True
            End If
            Return False
        End Function

        Protected Overrides Function GetEditText(value As Object) As String
            Return Properties.GetDisplayText(value)
        End Function

        Public Overrides Sub ShowPopup()
            If Properties.ShowDropDown = ShowDropDown.Never Then Return
            MyBase.ShowPopup()
        End Sub

        Protected Overrides Function CreatePopupContent() As Control
            Dim cal As New DateCalendar(If(TypeOf EditValue Is DateTime, DirectCast(EditValue, DateTime), CType(Nothing, DateTime?)))
            AddHandler cal.DateSelected, Sub(s, e)
                                             SetEditValueCore(e.Start.Date, True)
                                             ClosePopup()
                                         End Sub
            Return cal
        End Function

        Protected Overrides Function GetPopupSize(content As Control) As Size
            Return New Size(content.Width + 4, content.Height + 4)
        End Function
    End Class

End Namespace
