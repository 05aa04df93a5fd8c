' Stands in for DevExpress CheckEdit, RadioGroup, PictureEdit, progress bars, LabelControl and SimpleButton on Windows Forms controls.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    Public Class CheckEdit
        Inherits BaseEdit

        Private ReadOnly _box As New CheckBox() With {.Dock = DockStyle.Fill, .AutoCheck = False}
        Private _updating As Boolean

        Public Sub New()
            Me.New(New RepositoryItemCheckEdit())
        End Sub

        Protected Friend Sub New(properties As RepositoryItemCheckEdit)
            MyBase.New(properties)
            Controls.Add(_box)
            HookInner(_box)
            AddHandler _box.Click, Sub(s, e) Toggle()
            AddHandler _box.KeyDown, Sub(s, e)
                                         If e.KeyCode = Keys.Space Then
                                             Toggle()
                                             e.Handled = True
                                         End If
                                     End Sub
            SetEditValueSilently(properties.ValueUnchecked)
            UpdateDisplay()
        End Sub

        Public Shadows ReadOnly Property Properties As RepositoryItemCheckEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemCheckEdit)
            End Get
        End Property

        Public Event CheckedChanged As EventHandler

        Protected Overrides ReadOnly Property InnerControl As Control
            Get
                Return _box
            End Get
        End Property

        Public Property Checked As Boolean
            Get
                Return Properties.IsChecked(EditValue)
            End Get
            Set(value As Boolean)
                EditValue = If(value, Properties.ValueChecked, Properties.ValueUnchecked)
            End Set
        End Property

        Friend Sub Toggle()
            If Properties.ReadOnly Then Return
            SetEditValueCore(If(Checked, Properties.ValueUnchecked, Properties.ValueChecked), True)
        End Sub

        Protected Overrides Sub OnEditValueChanged()
            MyBase.OnEditValueChanged()
            RaiseEvent CheckedChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Function GetText() As String
            Return Properties.Caption
        End Function

        Protected Overrides Sub SetText(value As String)
            Properties.Caption = value
        End Sub

        ''' <summary>
        ''' Only Caption and Checked reach the box, and ValueGrayed is never read, so a value equal
        ''' to ValueGrayed shows as unchecked in this stub. DevExpress CheckEdit shows that value as
        ''' the indeterminate state.
        ''' </summary>
        Protected Overrides Sub UpdateDisplay()
            If _box Is Nothing OrElse _updating Then Return
            _updating = True
            _box.Text = Properties.Caption
            _box.Checked = Checked
            ApplyAppearance(_box)
            _updating = False
        End Sub
    End Class

    Public Class RadioGroup
        Inherits BaseEdit

        Private ReadOnly _panel As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Private _updating As Boolean

        Public Sub New()
            Me.New(New RepositoryItemRadioGroup())
        End Sub

        Protected Friend Sub New(properties As RepositoryItemRadioGroup)
            MyBase.New(properties)
            Controls.Add(_panel)
            ' Buttons are built only when Items changes after this handler is attached, so items
            ' already in the passed settings get no buttons in this stub. DevExpress RadioGroup
            ' shows them at once.
            AddHandler properties.Items.CollectionChanged, Sub(s, e) BuildButtons()
        End Sub

        Public Shadows ReadOnly Property Properties As RepositoryItemRadioGroup
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemRadioGroup)
            End Get
        End Property

        ''' <summary>
        ''' This stub declares no SelectedIndexChanged event, which DevExpress RadioGroup raises.
        ''' </summary>
        Public Property SelectedIndex As Integer
            Get
                For i = 0 To Properties.Items.Count - 1
                    If DevExpress.Data.ValuesEqual(Properties.Items(i).Value, EditValue) Then Return i
                Next
                Return -1
            End Get
            Set(value As Integer)
                EditValue = If(value >= 0 AndAlso value < Properties.Items.Count, Properties.Items(value).Value, Nothing)
            End Set
        End Property

        Private Sub BuildButtons()
            _panel.Controls.Clear()
            For Each item In Properties.Items
                Dim rb As New RadioButton() With {.Text = item.Description, .AutoSize = True, .Enabled = item.Enabled, .Tag = item}
                AddHandler rb.CheckedChanged, Sub(s, e)
                                                  Dim r = DirectCast(s, RadioButton)
                                                  If _updating OrElse Not r.Checked Then Return
                                                  If Properties.ReadOnly Then
                                                      UpdateDisplay()
                                                      Return
                                                  End If
                                                  SetEditValueCore(DirectCast(r.Tag, RadioGroupItem).Value, True)
                                              End Sub
                HookInner(rb)
                _panel.Controls.Add(rb)
            Next
            UpdateDisplay()
        End Sub

        Protected Overrides Sub UpdateDisplay()
            If _panel Is Nothing Then Return
            _updating = True
            For Each rb As RadioButton In _panel.Controls
                rb.Checked = DevExpress.Data.ValuesEqual(DirectCast(rb.Tag, RadioGroupItem).Value, EditValue)
            Next
            _updating = False
        End Sub
    End Class

    Public Class PictureEdit
        Inherits BaseEdit

        ''' <summary>
        ''' Zoom is fixed and ShowMenu is never read in this stub, so no context menu appears.
        ''' DevExpress PictureEdit has a SizeMode setting and shows its menu by default.
        ''' </summary>
        Private ReadOnly _picture As New PictureBox() With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom}

        Public Sub New()
            Me.New(New RepositoryItemPictureEdit())
        End Sub

        Protected Friend Sub New(properties As RepositoryItemPictureEdit)
            MyBase.New(properties)
            Controls.Add(_picture)
            HookInner(_picture)
        End Sub

        Public Shadows ReadOnly Property Properties As RepositoryItemPictureEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemPictureEdit)
            End Get
        End Property

        Protected Overrides Sub UpdateDisplay()
            If _picture Is Nothing Then Return
            Dim v = EditValue
            If TypeOf v Is Image Then
                _picture.Image = DirectCast(v, Image)
            ElseIf TypeOf v Is Byte() Then
                Using ms As New IO.MemoryStream(DirectCast(v, Byte()))
                    _picture.Image = New Bitmap(Image.FromStream(ms))
                End Using
            Else
                _picture.Image = Nothing
            End If
            ApplyAppearance(_picture)
        End Sub

        Protected Overrides Sub OnBackColorChanged(e As EventArgs)
            MyBase.OnBackColorChanged(e)
            _picture.BackColor = BackColor
        End Sub
    End Class

    Public Class ProgressBarControl
        Inherits BaseEdit

        Private ReadOnly _bar As New ProgressBar() With {.Dock = DockStyle.Fill}

        Public Sub New()
            Me.New(New RepositoryItemProgressBar())
        End Sub

        Protected Friend Sub New(properties As RepositoryItemProgressBar)
            MyBase.New(properties)
            Controls.Add(_bar)
            SetEditValueSilently(0)
        End Sub

        Public Shadows ReadOnly Property Properties As RepositoryItemProgressBar
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemProgressBar)
            End Get
        End Property

        Public Sub Increment(value As Integer)
            Dim current = If(EditValue Is Nothing OrElse TypeOf EditValue Is DBNull, 0, Convert.ToInt32(EditValue))
            EditValue = Math.Min(Properties.Maximum, current + value)
        End Sub

        ''' <summary>
        ''' This stub has no Minimum and does not draw ShowTitle, so the bar always starts at 0 and
        ''' shows no text, unlike DevExpress ProgressBarControl.
        ''' </summary>
        Protected Overrides Sub UpdateDisplay()
            If _bar Is Nothing Then Return
            _bar.Maximum = Math.Max(1, Properties.Maximum)
            Dim v = 0
            If EditValue IsNot Nothing AndAlso Not TypeOf EditValue Is DBNull Then Integer.TryParse(Convert.ToString(EditValue), v)
            _bar.Value = Math.Max(0, Math.Min(_bar.Maximum, v))
        End Sub
    End Class

    Public Class MarqueeProgressBarControl
        Inherits BaseEdit

        ''' <summary>
        ''' ProgressAnimationMode is never read in this stub, whereas DevExpress uses it to choose
        ''' the animation.
        ''' </summary>
        Private ReadOnly _bar As New ProgressBar() With {.Dock = DockStyle.Fill, .Style = ProgressBarStyle.Marquee}

        Public Sub New()
            Me.New(New RepositoryItemMarqueeProgressBar())
        End Sub

        Protected Friend Sub New(properties As RepositoryItemMarqueeProgressBar)
            MyBase.New(properties)
            Controls.Add(_bar)
        End Sub

        Public Shadows ReadOnly Property Properties As RepositoryItemMarqueeProgressBar
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemMarqueeProgressBar)
            End Get
        End Property
    End Class

    Public Class LabelControl
        Inherits Label

        Private _autoSizeMode As LabelAutoSizeMode

        Public Sub New()
            AutoSize = True
            AddHandler Appearance.Changed, Sub(s, e) ApplyLook()
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject()
        Public Property StyleController As Object

        Public Shadows Property AutoSizeMode As LabelAutoSizeMode
            Get
                Return _autoSizeMode
            End Get
            Set(value As LabelAutoSizeMode)
                _autoSizeMode = value
                ' In this stub, Vertical only turns AutoSize off. DevExpress wraps the text and
                ' grows the height to fit.
                AutoSize = value = LabelAutoSizeMode.Default OrElse value = LabelAutoSizeMode.Horizontal
            End Set
        End Property

        ''' <summary>
        ''' StyleController and TextOptions.VAlignment are ignored, so the text always sits centred
        ''' vertically, unlike DevExpress LabelControl.
        ''' </summary>
        Private Sub ApplyLook()
            Appearance.ApplyTo(Me)
            If Appearance.Options.UseTextOptions Then
                Select Case Appearance.TextOptions.HAlignment
                    Case HorzAlignment.Center : TextAlign = ContentAlignment.MiddleCenter
                    Case HorzAlignment.Far : TextAlign = ContentAlignment.MiddleRight
                    Case Else : TextAlign = ContentAlignment.MiddleLeft
                End Select
            End If
        End Sub
    End Class

    Public Class SimpleButtonImageOptions
        Private ReadOnly _owner As SimpleButton

        Friend Sub New(owner As SimpleButton)
            _owner = owner
        End Sub

        Public Property Image As Image
            Get
                Return _owner.Image
            End Get
            Set(value As Image)
                _owner.Image = value
                If value IsNot Nothing Then _owner.TextImageRelation = TextImageRelation.ImageBeforeText
            End Set
        End Property
    End Class

    Public Class SimpleButton
        Inherits Button

        Public Sub New()
            ImageOptions = New SimpleButtonImageOptions(Me)
        End Sub

        Public ReadOnly Property ImageOptions As SimpleButtonImageOptions
        Public Property StyleController As Object
        Public Property ShowToolTips As Boolean = True
    End Class

End Namespace
