' Stands in for DevExpress.XtraBars.Docking: dock panels along the form's sides, auto-hidden ones behind tab buttons that slide them out over the form.
Imports DevExpress.Utils

Namespace DevExpress.XtraBars.Docking

    Public Enum DockVisibility
        Visible
        Hidden
        AutoHide
    End Enum

    Public Enum DockingStyle
        Float
        Top
        Bottom
        Left
        Right
        Fill
    End Enum

    Public Enum VerticalTextOrientation
        [Default]
        Horizontal
    End Enum

    Public Delegate Sub DockPanelEventHandler(sender As Object, e As DockPanelEventArgs)
    Public Delegate Sub DockPanelCancelEventHandler(sender As Object, e As DockPanelCancelEventArgs)
    Public Delegate Sub EndDockingEventHandler(sender As Object, e As EndDockingEventArgs)

    Public Class DockPanelEventArgs
        Inherits EventArgs

        Public Sub New(panel As DockPanel)
            Me.Panel = panel
        End Sub

        Public ReadOnly Property Panel As DockPanel
    End Class

    Public Class DockPanelCancelEventArgs
        Inherits DockPanelEventArgs

        Public Sub New(panel As DockPanel)
            MyBase.New(panel)
        End Sub

        Public Property Cancel As Boolean
    End Class

    Public Class EndDockingEventArgs
        Inherits DockPanelEventArgs

        Public Sub New(panel As DockPanel)
            MyBase.New(panel)
        End Sub
    End Class

    Public Class DockingOptions
        Public Property AutoHidePanelVerticalTextOrientation As VerticalTextOrientation
        Public Property CloseActiveTabOnly As Boolean = True
        Public Property FloatOnDblClick As Boolean = True
        Public Property HideImmediatelyOnAutoHide As Boolean
        Public Property ShowCloseButton As Boolean = True
        Public Property ShowMaximizeButton As Boolean = True
    End Class

    Public Class DockManagerSerializationOptions
        Public Property RestoreDockPanelsText As Boolean = True
    End Class

    Public Class DockPanelOptions
        Public Property AllowDockBottom As Boolean = True
        Public Property AllowDockFill As Boolean = True
        Public Property AllowDockTop As Boolean = True
        Public Property AllowFloating As Boolean = True
        Public Property FloatOnDblClick As Boolean = True
        Public Property ShowCloseButton As Boolean = True
        Public Property ShowMaximizeButton As Boolean = True
    End Class

    Public Class AutoHideContainerCollection
        Private ReadOnly mManager As DockManager
        Friend ReadOnly List As New List(Of AutoHideContainer)

        Friend Sub New(manager As DockManager)
            mManager = manager
        End Sub

        Public Sub AddRange(containers As AutoHideContainer())
            For Each c In containers
                c.Manager = mManager
                List.Add(c)
            Next
        End Sub
    End Class

    Public Class TopZIndexControlsCollection
        Friend ReadOnly List As New List(Of String)

        Public Sub AddRange(typeNames As String())
            List.AddRange(typeNames)
        End Sub
    End Class

    ''' <summary>
    ''' Only enumerates, over a copy of its list, in this stub; the DevExpress collection also gives
    ''' Count and indexed access to its panels.
    ''' </summary>
    Public Class DockPanelCollection
        Implements IEnumerable

        Friend ReadOnly List As New List(Of DockPanel)

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToArray().GetEnumerator()
        End Function
    End Class

    ''' <summary>Keeps the form's dock panels: docked, hidden, or auto-hidden behind a tab button that slides the panel out.</summary>
    Public Class DockManager
        Inherits Component
        Implements ISupportInitialize

        Private mForm As ContainerControl
        Private mInit As Boolean
        Private mUpdate As Integer

        Public Sub New()
            AutoHideContainers = New AutoHideContainerCollection(Me)
        End Sub

        Public ReadOnly Property AutoHideContainers As AutoHideContainerCollection
        Public ReadOnly Property Panels As New DockPanelCollection()
        Public ReadOnly Property DockingOptions As New DockingOptions()
        Public ReadOnly Property SerializationOptions As New DockManagerSerializationOptions()
        Public ReadOnly Property TopZIndexControls As New TopZIndexControlsCollection()
        Public Property DockMode As Helpers.DockMode
        ''' <summary>
        ''' AutoHideSpeed and the two fade settings are stored but never read in this stub, so an
        ''' auto-hidden panel appears and disappears at once, without the sliding or fading that
        ''' DevExpress animates.
        ''' </summary>
        Public Property AutoHideSpeed As Integer = 1
        Public Property DockModeVS2005FadeFramesCount As Integer = 1
        Public Property DockModeVS2005FadeSpeed As Integer = 1
        Public Property LayoutVersion As String = ""
        Public Property ValidateDockPanelOnDeactivate As Boolean = True
        Public Property ValidateFloatFormChildrenOnDeactivate As Boolean = True

        Public Event Load As EventHandler
        ''' <summary>
        ''' Nothing in this stub raises BeforeLoadLayout or EndDocking, since it has no layout
        ''' restore and no drag-docking; DevExpress raises them before a saved layout is loaded and
        ''' when the user finishes docking a panel.
        ''' </summary>
        Public Event BeforeLoadLayout As EventHandler(Of LayoutAllowEventArgs)
        Public Event EndDocking As EndDockingEventHandler
        Public Event Expanding As DockPanelCancelEventHandler
        Public Event Expanded As DockPanelEventHandler
        Public Event Collapsing As DockPanelEventHandler
        Public Event Collapsed As DockPanelEventHandler

        Public Property Form As ContainerControl
            Get
                Return mForm
            End Get
            Set(value As ContainerControl)
                If mForm IsNot Nothing Then RemoveHandler mForm.HandleCreated, AddressOf OnFormHandleCreated
                mForm = value
                If mForm IsNot Nothing Then AddHandler mForm.HandleCreated, AddressOf OnFormHandleCreated
            End Set
        End Property

        Private Sub OnFormHandleCreated(sender As Object, e As EventArgs)
            RemoveHandler mForm.HandleCreated, AddressOf OnFormHandleCreated
            RaiseEvent Load(Me, EventArgs.Empty)
        End Sub

        Public Sub BeginUpdate()
            mUpdate += 1
            If mForm IsNot Nothing Then mForm.SuspendLayout()
        End Sub

        Public Sub EndUpdate()
            If mUpdate > 0 Then mUpdate -= 1
            If mForm IsNot Nothing Then mForm.ResumeLayout()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mInit = True
        End Sub

        ''' <summary>Takes the panels out of the auto-hide containers (they become tab buttons there) and shows each as its Visibility says.</summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            mInit = False
            For Each c In AutoHideContainers.List
                For Each p In c.Controls.OfType(Of DockPanel)().ToArray()
                    c.Controls.Remove(p)
                    Register(p)
                Next
            Next
            If mForm IsNot Nothing Then
                For Each p In mForm.Controls.OfType(Of DockPanel)().ToArray()
                    Register(p)
                Next
            End If
            For Each p In Panels.List
                p.Apply()
            Next
        End Sub

        Private Sub Register(p As DockPanel)
            If Panels.List.Contains(p) Then Return
            p.Manager = Me
            Panels.List.Add(p)
        End Sub

        Friend ReadOnly Property Initializing As Boolean
            Get
                Return mInit
            End Get
        End Property

        Friend Function ContainerFor(p As DockPanel) As AutoHideContainer
            Dim side = p.DockSide()
            Dim c = AutoHideContainers.List.FirstOrDefault(Function(x) x.Dock = side)
            If c Is Nothing Then c = AutoHideContainers.List.FirstOrDefault()
            If c Is Nothing AndAlso mForm IsNot Nothing Then
                c = New AutoHideContainer() With {.Dock = side, .Manager = Me}
                AutoHideContainers.List.Add(c)
                mForm.Controls.Add(c)
            End If
            Return c
        End Function

        Friend Function RaiseExpanding(p As DockPanel) As Boolean
            Dim e As New DockPanelCancelEventArgs(p)
            p.RaiseExpanding(e)
            If e.Cancel Then Return False
            RaiseEvent Expanding(Me, e)
            Return Not e.Cancel
        End Function

        Friend Sub RaiseExpanded(p As DockPanel)
            RaiseEvent Expanded(Me, New DockPanelEventArgs(p))
        End Sub

        Friend Sub RaiseCollapsing(p As DockPanel)
            RaiseEvent Collapsing(Me, New DockPanelEventArgs(p))
        End Sub

        Friend Sub RaiseCollapsed(p As DockPanel)
            RaiseEvent Collapsed(Me, New DockPanelEventArgs(p))
        End Sub
    End Class

    ''' <summary>The strip along a side of the form that holds a tab button for each auto-hidden panel.</summary>
    Public Class AutoHideContainer
        Inherits Panel

        Private ReadOnly mButtons As New Dictionary(Of DockPanel, Button)

        Public Sub New()
            Dock = DockStyle.Left
            Width = 24
        End Sub

        Friend Property Manager As DockManager

        Friend Sub AddTab(p As DockPanel)
            If mButtons.ContainsKey(p) Then
                mButtons(p).Text = p.Text
                Return
            End If
            Dim b As New Button()
            b.FlatStyle = FlatStyle.Flat
            b.TabStop = False
            b.Text = p.Text
            b.Tag = p
            AddHandler b.Click, Sub(s, e) p.ToggleExpanded()
            AddHandler b.MouseHover, Sub(s, e) p.Expand()
            mButtons(p) = b
            Controls.Add(b)
            ArrangeTabs()
        End Sub

        Friend Sub RemoveTab(p As DockPanel)
            Dim b As Button = Nothing
            If Not mButtons.TryGetValue(p, b) Then Return
            mButtons.Remove(p)
            Controls.Remove(b)
            b.Dispose()
            ArrangeTabs()
        End Sub

        Private Sub ArrangeTabs()
            Dim vertical = Dock = DockStyle.Left OrElse Dock = DockStyle.Right
            Dim pos = 2
            For Each b In mButtons.Values
                Dim size = TextRenderer.MeasureText(b.Text, b.Font)
                If vertical Then
                    b.Bounds = New Rectangle(0, pos, Width, Math.Max(size.Height + 8, 24))
                    b.Width = Math.Max(Width, size.Width + 10)
                    pos += b.Height + 2
                Else
                    b.Bounds = New Rectangle(pos, 0, size.Width + 16, Height)
                    pos += b.Width + 2
                End If
            Next
            If vertical Then
                Width = If(mButtons.Count = 0, 0, mButtons.Values.Max(Function(b) b.Width))
                For Each b In mButtons.Values
                    b.Width = Width
                Next
            Else
                Height = If(mButtons.Count = 0, 0, 24)
            End If
        End Sub
    End Class

    ''' <summary>The client area of a dock panel that the program fills.</summary>
    Public Class ControlContainer
        Inherits Panel

        Public Sub New()
            Dock = DockStyle.Fill
        End Sub
    End Class

    Public Class DockPanel
        Inherits Panel

        ''' <summary>
        ''' The caption is a plain label with no close or maximize button, so ShowCloseButton and
        ''' ShowMaximizeButton have no effect in this stub, unlike DevExpress, which draws those
        ''' buttons in the caption.
        ''' </summary>
        Private ReadOnly mCaption As New Label()
        Private mVisibility As DockVisibility = DockVisibility.Visible
        Private mDock As DockingStyle = DockingStyle.Left
        Private mExpanded As Boolean

        Public Sub New()
            mCaption.Dock = DockStyle.Top
            mCaption.Height = 20
            mCaption.TextAlign = ContentAlignment.MiddleLeft
            mCaption.BackColor = SystemColors.ActiveCaption
            mCaption.ForeColor = SystemColors.ActiveCaptionText
            Controls.Add(mCaption)
            BorderStyle = BorderStyle.FixedSingle
        End Sub

        Public Property ID As Guid
        Public Property FloatVertical As Boolean
        Public Property OriginalSize As Size = New Size(200, 200)
        Public Property SavedDock As DockingStyle
        Public Property SavedIndex As Integer
        Public Property SavedParent As DockPanel
        Public ReadOnly Property Options As New DockPanelOptions()
        Public ReadOnly Property Appearance As New AppearanceObject()
        Friend Property Manager As DockManager

        ''' <summary>The panel's client area the program fills.</summary>
        Public ReadOnly Property ControlContainer As ControlContainer
            Get
                Return Controls.OfType(Of ControlContainer)().FirstOrDefault()
            End Get
        End Property

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                mCaption.Text = value
                If mVisibility = DockVisibility.AutoHide Then Apply()
            End Set
        End Property

        Public Shadows Property Dock As DockingStyle
            Get
                Return mDock
            End Get
            Set(value As DockingStyle)
                mDock = value
                If mVisibility = DockVisibility.Visible Then MyBase.Dock = DockSide()
            End Set
        End Property

        Public Property Visibility As DockVisibility
            Get
                Return mVisibility
            End Get
            Set(value As DockVisibility)
                mVisibility = value
                Apply()
            End Set
        End Property

        Friend Function DockSide() As DockStyle
            Select Case mDock
                Case DockingStyle.Top : Return DockStyle.Top
                Case DockingStyle.Bottom : Return DockStyle.Bottom
                Case DockingStyle.Right : Return DockStyle.Right
                Case DockingStyle.Fill : Return DockStyle.Fill
                ' Float falls through to Left, so a floating panel is docked at the form's left
                ' edge in this stub, whereas DevExpress shows a floating panel in its own float
                ' form; FloatOnDblClick and AllowFloating therefore change nothing here.
                Case Else : Return DockStyle.Left
            End Select
        End Function

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If TypeOf e.Control Is ControlContainer Then e.Control.BringToFront()
        End Sub

        ''' <summary>Raised before the auto-hidden panel slides out (before the manager's Expanding); Cancel keeps it in.</summary>
        Public Event Expanding As DockPanelCancelEventHandler

        Friend Sub RaiseExpanding(e As DockPanelCancelEventArgs)
            RaiseEvent Expanding(Me, e)
        End Sub

        ''' <summary>Hides an expanded auto-hide panel at once.</summary>
        Public Sub HideImmediately()
            Collapse()
        End Sub

        ''' <summary>Shows the panel the way its Visibility says.</summary>
        Friend Sub Apply()
            If Manager Is Nothing OrElse Manager.Initializing Then Return
            Dim form = Manager.Form
            Dim container = Manager.ContainerFor(Me)
            Select Case mVisibility
                Case DockVisibility.Visible
                    mExpanded = False
                    If container IsNot Nothing Then container.RemoveTab(Me)
                    If form IsNot Nothing AndAlso Parent IsNot form Then form.Controls.Add(Me)
                    MyBase.Dock = DockSide()
                    If MyBase.Dock = DockStyle.Left OrElse MyBase.Dock = DockStyle.Right Then Width = OriginalSize.Width Else Height = OriginalSize.Height
                    Visible = True
                Case DockVisibility.Hidden
                    mExpanded = False
                    If container IsNot Nothing Then container.RemoveTab(Me)
                    Visible = False
                Case DockVisibility.AutoHide
                    If mExpanded Then Collapse()
                    Visible = False
                    If container IsNot Nothing Then container.AddTab(Me)
            End Select
        End Sub

        Friend Sub ToggleExpanded()
            If mExpanded Then Collapse() Else Expand()
        End Sub

        ''' <summary>Slides an auto-hidden panel out over the form beside its tab strip.</summary>
        Friend Sub Expand()
            If mExpanded OrElse mVisibility <> DockVisibility.AutoHide OrElse Manager Is Nothing Then Return
            If Not Manager.RaiseExpanding(Me) Then Return
            Dim form = Manager.Form
            Dim container = Manager.ContainerFor(Me)
            If form Is Nothing OrElse container Is Nothing Then Return
            If Parent IsNot form Then form.Controls.Add(Me)
            MyBase.Dock = DockStyle.None
            Dim r = container.Bounds
            Select Case container.Dock
                Case DockStyle.Right
                    Bounds = New Rectangle(r.Left - OriginalSize.Width, r.Top, OriginalSize.Width, r.Height)
                Case DockStyle.Top
                    Bounds = New Rectangle(r.Left, r.Bottom, r.Width, OriginalSize.Height)
                Case DockStyle.Bottom
                    Bounds = New Rectangle(r.Left, r.Top - OriginalSize.Height, r.Width, OriginalSize.Height)
                Case Else
                    Bounds = New Rectangle(r.Right, r.Top, OriginalSize.Width, r.Height)
            End Select
            mExpanded = True
            Visible = True
            BringToFront()
            Manager.RaiseExpanded(Me)
        End Sub

        ''' <summary>
        ''' In this stub this runs only from a tab click, HideImmediately or Apply. An expanded
        ''' panel does not slide back when the mouse or focus leaves it, as it does in DevExpress.
        ''' </summary>
        Private Sub Collapse()
            If Not mExpanded Then Return
            Manager.RaiseCollapsing(Me)
            mExpanded = False
            Visible = False
            Manager.RaiseCollapsed(Me)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraBars.Docking.Helpers

    Public Enum DockMode
        Standard
        VS2005
    End Enum

End Namespace
