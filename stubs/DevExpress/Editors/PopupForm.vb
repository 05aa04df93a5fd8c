' Stands in for the drop-down window of DevExpress popup editors: a borderless owned window under the editor.
Namespace DevExpress.XtraEditors.Popup

    Friend Class PopupForm
        Inherits Form

        Private ReadOnly _owner As Control
        Private _closing As Boolean
        Private _ownerForm As Form

        Friend Event PopupClosed As EventHandler

        Friend Sub New(owner As Control, content As Control, size As Size)
            _owner = owner
            FormBorderStyle = FormBorderStyle.None
            ShowInTaskbar = False
            StartPosition = FormStartPosition.Manual
            KeyPreview = True
            ' Its own binding context at once: one made on first use rebinds the shown grid, whose current row goes back to the first.
            BindingContext = New BindingContext()
            TopMost = True
            Dim frame As New Panel() With {.Dock = DockStyle.Fill, .BorderStyle = BorderStyle.FixedSingle, .Padding = New Padding(1)}
            content.Dock = DockStyle.Fill
            frame.Controls.Add(content)
            Controls.Add(frame)
            Me.ClientSize = size
        End Sub

        Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
            Get
                Return True
            End Get
        End Property

        Friend Sub ShowUnder()
            Dim screenPt = _owner.PointToScreen(New Point(0, _owner.Height))
            Dim area = Screen.FromControl(_owner).WorkingArea
            If screenPt.Y + Height > area.Bottom Then screenPt.Y = Math.Max(area.Top, _owner.PointToScreen(Point.Empty).Y - Height)
            If screenPt.X + Width > area.Right Then screenPt.X = Math.Max(area.Left, area.Right - Width)
            Location = screenPt
            Dim ownerForm = _owner.FindForm()
            If ownerForm IsNot Nothing Then
                _ownerForm = ownerForm
                AddHandler ownerForm.Deactivate, AddressOf Owner_Deactivate
                AddHandler ownerForm.LocationChanged, AddressOf Owner_Moved
                AddHandler ownerForm.Resize, AddressOf Owner_Moved
                Show(ownerForm)
            Else
                Show()
            End If
        End Sub

        Private Sub Owner_Deactivate(sender As Object, e As EventArgs)
            BeginInvoke(New MethodInvoker(Sub()
                                              Dim active = Form.ActiveForm
                                              If active IsNot Me AndAlso active IsNot _ownerForm Then ClosePopup()
                                          End Sub))
        End Sub

        Private Sub Owner_Moved(sender As Object, e As EventArgs)
            ClosePopup()
        End Sub

        Friend Sub ClosePopup()
            If _closing Then Return
            _closing = True
            If _ownerForm IsNot Nothing Then
                RemoveHandler _ownerForm.Deactivate, AddressOf Owner_Deactivate
                RemoveHandler _ownerForm.LocationChanged, AddressOf Owner_Moved
                RemoveHandler _ownerForm.Resize, AddressOf Owner_Moved
            End If
            Hide()
            RaiseEvent PopupClosed(Me, EventArgs.Empty)
            Close()
            Dispose()
        End Sub

        Protected Overrides Sub OnDeactivate(e As EventArgs)
            MyBase.OnDeactivate(e)
            If Not _owner.ContainsFocus Then BeginInvoke(New MethodInvoker(AddressOf ClosePopup))
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.Escape Then
                e.Handled = True
                ClosePopup()
            End If
        End Sub
    End Class

End Namespace
