' Stands in for DevExpress.XtraBars.Ribbon: a ribbon (page tabs, groups of item buttons, quick access toolbar, page-header links, application menu) and its status bar, on Windows Forms controls.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraBars.Ribbon

    <Flags>
    Public Enum RibbonItemStyles
        [Default] = 0
        Large = 1
        SmallWithText = 2
        SmallWithoutText = 4
    End Enum

    Public Enum RibbonControlStyle
        [Default]
        Office2013
    End Enum

    Public Enum RibbonControlColorScheme
        [Default]
        Blue
    End Enum

    Public Class RibbonForm
        Inherits DevExpress.XtraEditors.XtraForm

        Private mRibbon As RibbonControl

        ''' <summary>The ribbon at the top of the form.</summary>
        Public Property Ribbon As RibbonControl
            Get
                Return mRibbon
            End Get
            Set(value As RibbonControl)
                mRibbon = value
                If value IsNot Nothing Then value.Dock = DockStyle.Top
            End Set
        End Property

        Public Property StatusBar As RibbonStatusBar
    End Class

    Public Class RibbonControl
        Inherits Control
        Implements ISupportInitialize, ILinkOwner

        Private ReadOnly mHeader As New ToolStrip()
        Private ReadOnly mPageArea As New Panel()
        Private ReadOnly mAppButton As New ToolStripDropDownButton()
        Private ReadOnly mQatMarker As New ToolStripSeparator()
        Private ReadOnly mTabsMarker As New ToolStripSeparator()
        Private ReadOnly mHeaderLinksMarker As New ToolStripSeparator()
        Private ReadOnly mExpandButton As New ToolStripButton()
        Private ReadOnly mTabs As New Dictionary(Of RibbonPage, ToolStripButton)
        Private mSelectedPage As RibbonPage
        Private mMinimized As Boolean
        Private mAppMenu As Object
        Private mInit As Boolean

        Public Sub New()
            Manager = New BarManager() With {.Ribbon = Me}
            Pages = New RibbonPageCollection(Me)
            Toolbar = New RibbonQuickAccessToolbar(Me)
            ' Page-header links sit after the page tabs with their captions (as small items with text in a ribbon).
            PageHeaderItemLinks = New BarItemLinkCollection(Me) With {.ShowsCaptions = True}
            TotalPageCategory = New RibbonPageCategory(Me)
            ExpandCollapseItem = New BarButtonItem() With {.Caption = ChrW(&H25B4), .Name = "ExpandCollapseItem"}
            AddHandler ExpandCollapseItem.ItemClick, Sub(s, e) Minimized = Not Minimized

            mHeader.GripStyle = ToolStripGripStyle.Hidden
            mHeader.Dock = DockStyle.Top
            mHeader.CanOverflow = True
            mAppButton.Text = "File"
            mAppButton.Available = False
            mAppButton.ShowDropDownArrow = False
            mAppButton.ForeColor = Color.White
            mAppButton.BackColor = Color.FromArgb(43, 87, 154)
            mAppButton.DropDownItems.Add(New ToolStripSeparator())
            mHeader.Items.Add(mAppButton)
            mHeader.Items.Add(mQatMarker)
            mHeader.Items.Add(mTabsMarker)
            mHeaderLinksMarker.Alignment = ToolStripItemAlignment.Right
            mExpandButton.Alignment = ToolStripItemAlignment.Right
            mHeader.Items.Add(mExpandButton)
            mHeader.Items.Add(mHeaderLinksMarker)
            AddHandler mExpandButton.Click, Sub(s, e) ExpandCollapseItem.PerformClick()
            LinkBinder.BindAfter(mQatMarker, Toolbar.ItemLinks, False)
            LinkBinder.BindAfter(mHeaderLinksMarker, PageHeaderItemLinks, False)

            mPageArea.Dock = DockStyle.Fill
            mPageArea.BackColor = SystemColors.ControlLightLight
            Controls.Add(mPageArea)
            Controls.Add(mHeader)
            Dock = DockStyle.Top
            UpdateHeight()
        End Sub

        ''' <summary>The ribbon's own bar manager; its Items are the ribbon's Items.</summary>
        Public ReadOnly Property Manager As BarManager
        Public ReadOnly Property Pages As RibbonPageCollection
        Public ReadOnly Property Toolbar As RibbonQuickAccessToolbar
        Public ReadOnly Property PageHeaderItemLinks As BarItemLinkCollection
        Public ReadOnly Property TotalPageCategory As RibbonPageCategory
        Public ReadOnly Property ExpandCollapseItem As BarButtonItem
        Public ReadOnly Property RepositoryItems As New RepositoryItemCollection()
        Public Property StatusBar As RibbonStatusBar
        ''' <summary>
        ''' RibbonStyle, ColorScheme, AllowTrimPageText, ShowApplicationButton,
        ''' ShowExpandCollapseButton, ShowQatLocationSelector, TransparentEditorsMode and the three
        ''' animation lengths are only stored and nothing here reads them, while DevExpress changes
        ''' the ribbon's look and behavior by them.
        ''' </summary>
        Public Property RibbonStyle As RibbonControlStyle
        Public Property ColorScheme As RibbonControlColorScheme
        Public Property AllowTrimPageText As Boolean = True
        Public Property ShowApplicationButton As DefaultBoolean
        Public Property ShowExpandCollapseButton As DefaultBoolean
        Public Property ShowQatLocationSelector As Boolean = True
        Public Property TransparentEditorsMode As DefaultBoolean
        Public Property GalleryAnimationLength As Integer
        Public Property GroupAnimationLength As Integer
        Public Property ItemAnimationLength As Integer

        Public Event ItemClick As ItemClickEventHandler

        Private ReadOnly Property LinkManager As BarManager Implements ILinkOwner.LinkManager
            Get
                Return Manager
            End Get
        End Property

        Public ReadOnly Property Items As BarManagerItems
            Get
                Return Manager.Items
            End Get
        End Property

        Public Property MaxItemId As Integer
            Get
                Return Manager.MaxItemId
            End Get
            Set(value As Integer)
                Manager.MaxItemId = value
            End Set
        End Property

        Public ReadOnly Property QuickToolbarItemLinks As BarItemLinkCollection
            Get
                Return Toolbar.ItemLinks
            End Get
        End Property

        ''' <summary>The application menu shown by the application button.</summary>
        Public Property ApplicationButtonDropDownControl As Object
            Get
                Return mAppMenu
            End Get
            Set(value As Object)
                mAppMenu = value
                Dim menu = TryCast(value, ApplicationMenu)
                ' The application button appears only when the drop-down control is an
                ' ApplicationMenu, whatever ShowApplicationButton says, and its caption stays the
                ' fixed text set in the constructor, unlike DevExpress.
                mAppButton.Available = menu IsNot Nothing
                If menu IsNot Nothing Then menu.AttachTo(mAppButton)
            End Set
        End Property

        Public Property Minimized As Boolean
            Get
                Return mMinimized
            End Get
            Set(value As Boolean)
                mMinimized = value
                ' While minimized the page area stays hidden even when a page tab is clicked,
                ' whereas DevExpress shows the clicked page as a pop-up over the form.
                mPageArea.Visible = Not value
                mExpandButton.Text = If(value, ChrW(&H25BE), ChrW(&H25B4))
                UpdateHeight()
            End Set
        End Property

        Public Property SelectedPage As RibbonPage
            Get
                Return mSelectedPage
            End Get
            Set(value As RibbonPage)
                If value IsNot Nothing AndAlso Not Pages.List.Contains(value) Then Return
                mSelectedPage = value
                ShowSelectedPage()
            End Set
        End Property

        Friend Sub RaiseItemClick(e As ItemClickEventArgs)
            RaiseEvent ItemClick(Me, e)
        End Sub

        Private Sub UpdateHeight()
            Height = DesiredHeight()
        End Sub

        Private Function DesiredHeight() As Integer
            Return mHeader.PreferredSize.Height + If(mMinimized, 0, 92 + SystemInformation.HorizontalScrollBarHeight)
        End Function

        ''' <summary>The ribbon sets its own height: the header, and the page area unless minimized.</summary>
        Protected Overrides Sub SetBoundsCore(x As Integer, y As Integer, width As Integer, height As Integer, specified As BoundsSpecified)
            If mHeader IsNot Nothing Then height = DesiredHeight()
            MyBase.SetBoundsCore(x, y, width, height, specified)
        End Sub

        Friend Sub PagesChanged()
            Dim index = mHeader.Items.IndexOf(mTabsMarker) + 1
            For Each p In Pages.List
                Dim tab As ToolStripButton = Nothing
                If Not mTabs.TryGetValue(p, tab) Then
                    tab = New ToolStripButton()
                    Dim page = p
                    AddHandler tab.Click, Sub(s, e) SelectedPage = page
                    mTabs(p) = tab
                    mHeader.Items.Insert(index, tab)
                End If
                index = mHeader.Items.IndexOf(tab) + 1
            Next
            For Each p In Pages.List
                UpdateTab(p)
            Next
            If mSelectedPage Is Nothing OrElse Not mSelectedPage.Visible Then
                Dim first = Pages.List.FirstOrDefault(Function(x) x.Visible)
                If first IsNot Nothing OrElse mSelectedPage Is Nothing Then
                    mSelectedPage = first
                End If
            End If
            ShowSelectedPage()
        End Sub

        Friend Sub UpdateTab(p As RibbonPage)
            Dim tab As ToolStripButton = Nothing
            If Not mTabs.TryGetValue(p, tab) Then Return
            tab.Text = p.Text
            tab.Available = p.Visible
            tab.Checked = p Is mSelectedPage
        End Sub

        Private Sub ShowSelectedPage()
            If mInit Then Return
            For Each p In Pages.List
                UpdateTab(p)
            Next
            mPageArea.SuspendLayout()
            For Each c As Control In mPageArea.Controls
                c.Visible = False
            Next
            If mSelectedPage IsNot Nothing Then
                Dim view = mSelectedPage.View
                If view.Parent IsNot mPageArea Then mPageArea.Controls.Add(view)
                view.Visible = True
            End If
            mPageArea.ResumeLayout()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mInit = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            mInit = False
            PagesChanged()
            UpdateHeight()
        End Sub
    End Class

    Public Class RibbonQuickAccessToolbar
        Friend Sub New(ribbon As RibbonControl)
            ItemLinks = New BarItemLinkCollection(ribbon)
        End Sub

        Public ReadOnly Property ItemLinks As BarItemLinkCollection
    End Class

    ''' <summary>The default category that holds every page.</summary>
    Public Class RibbonPageCategory
        Private ReadOnly mRibbon As RibbonControl

        Friend Sub New(ribbon As RibbonControl)
            mRibbon = ribbon
        End Sub

        Public Function GetVisiblePages() As ArrayList
            Return New ArrayList(mRibbon.Pages.List.Where(Function(p) p.Visible).ToList())
        End Function
    End Class

    Public Class RibbonPageCollection
        Implements IEnumerable

        Private ReadOnly mRibbon As RibbonControl
        Friend ReadOnly List As New List(Of RibbonPage)

        Friend Sub New(ribbon As RibbonControl)
            mRibbon = ribbon
        End Sub

        Public Sub AddRange(pages As RibbonPage())
            For Each p In pages
                p.Ribbon = mRibbon
                List.Add(p)
            Next
            mRibbon.PagesChanged()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToArray().GetEnumerator()
        End Function
    End Class

    <DesignTimeVisible(False), ToolboxItem(False)>
    Public Class RibbonPage
        Inherits Component

        Private mText As String = ""
        Private mVisible As Boolean = True
        Private mView As FlowLayoutPanel

        Public Sub New()
            Groups = New RibbonPageGroupCollection(Me)
        End Sub

        Public Property Name As String = ""
        Public Property Image As Image
        Public ReadOnly Property Groups As RibbonPageGroupCollection
        Friend Property Ribbon As RibbonControl

        Public Property Text As String
            Get
                Return mText
            End Get
            Set(value As String)
                mText = If(value, "")
                If Ribbon IsNot Nothing Then Ribbon.UpdateTab(Me)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                If mVisible = value Then Return
                mVisible = value
                If Ribbon IsNot Nothing Then Ribbon.PagesChanged()
            End Set
        End Property

        ''' <summary>The row of group panels shown while the page is selected.</summary>
        Friend ReadOnly Property View As FlowLayoutPanel
            Get
                If mView Is Nothing Then
                    mView = New FlowLayoutPanel()
                    mView.Dock = DockStyle.Fill
                    mView.WrapContents = False
                    mView.AutoScroll = True
                    mView.Padding = New Padding(0)
                    GroupsChanged()
                End If
                Return mView
            End Get
        End Property

        Friend Sub GroupsChanged()
            If mView Is Nothing Then Return
            mView.SuspendLayout()
            mView.Controls.Clear()
            For Each g In Groups.List
                mView.Controls.Add(g.View)
            Next
            mView.ResumeLayout()
        End Sub
    End Class

    Public Class RibbonPageGroupCollection
        Implements IEnumerable

        Private ReadOnly mPage As RibbonPage
        Friend ReadOnly List As New List(Of RibbonPageGroup)

        Friend Sub New(page As RibbonPage)
            mPage = page
        End Sub

        Public Sub AddRange(groups As RibbonPageGroup())
            For Each g In groups
                g.Page = mPage
                List.Add(g)
            Next
            mPage.GroupsChanged()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToArray().GetEnumerator()
        End Function
    End Class

    <DesignTimeVisible(False), ToolboxItem(False)>
    Public Class RibbonPageGroup
        Inherits Component
        Implements ILinkOwner

        Private mText As String = ""
        Private mVisible As Boolean = True
        Private mView As RibbonGroupView
        Private mPage As RibbonPage

        Public Sub New()
            ItemLinks = New RibbonPageGroupItemLinkCollection(Me)
        End Sub

        Public Property Name As String = ""
        Public ReadOnly Property ItemLinks As RibbonPageGroupItemLinkCollection
        Public Property Page As RibbonPage
            Get
                Return mPage
            End Get
            Friend Set(value As RibbonPage)
                mPage = value
            End Set
        End Property
        ''' <summary>
        ''' AllowTextClipping, ShowCaptionButton, AllowMinimize, Glyph and MergeOrder are only
        ''' stored: no caption button is drawn and no group collapses or merges, unlike DevExpress.
        ''' </summary>
        Public Property AllowTextClipping As Boolean = True
        Public Property ShowCaptionButton As Boolean = True
        Public Property AllowMinimize As Boolean = True
        Public Property Glyph As Image
        Public Property MergeOrder As Integer

        Private ReadOnly Property LinkManager As BarManager Implements ILinkOwner.LinkManager
            Get
                If Page IsNot Nothing AndAlso Page.Ribbon IsNot Nothing Then Return Page.Ribbon.Manager
                Return Nothing
            End Get
        End Property

        Public Property Text As String
            Get
                Return mText
            End Get
            Set(value As String)
                mText = If(value, "")
                If mView IsNot Nothing Then mView.Invalidate()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                If mView IsNot Nothing Then mView.Visible = value
            End Set
        End Property

        Friend ReadOnly Property View As RibbonGroupView
            Get
                If mView Is Nothing Then
                    mView = New RibbonGroupView(Me)
                    mView.Visible = mVisible
                End If
                Return mView
            End Get
        End Property
    End Class

    ''' <summary>The links of one ribbon page group; a link's LinkedObject is this collection.</summary>
    Public Class RibbonPageGroupItemLinkCollection
        Inherits BarItemLinkCollection

        Friend Sub New(group As RibbonPageGroup)
            MyBase.New(group)
        End Sub

        Public ReadOnly Property PageGroup As RibbonPageGroup
            Get
                Return DirectCast(Owner, RibbonPageGroup)
            End Get
        End Property
    End Class

    ''' <summary>Lays out the buttons of one group: large items one per column, small ones three to a column, the caption below.</summary>
    Friend Class RibbonGroupView
        Inherits Control

        Private ReadOnly mGroup As RibbonPageGroup
        Private ReadOnly mViews As New Dictionary(Of BarItemLink, Control)
        Private ReadOnly mWatched As New List(Of BarButtonGroup)
        Private Const CaptionHeight As Integer = 18

        Friend Sub New(group As RibbonPageGroup)
            mGroup = group
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            Margin = New Padding(0)
            Height = 90
            AddHandler group.ItemLinks.Changed, AddressOf Rebuild
            Rebuild(Nothing, EventArgs.Empty)
        End Sub

        Private Sub Rebuild(sender As Object, e As EventArgs)
            For Each g In mWatched
                RemoveHandler g.ItemLinks.Changed, AddressOf Rebuild
                RemoveHandler g.Changed, AddressOf Rebuild
            Next
            mWatched.Clear()
            Dim wanted As New List(Of BarItemLink)
            For Each link In mGroup.ItemLinks.List.ToArray()
                Dim g = TryCast(link.Item, BarButtonGroup)
                If g IsNot Nothing Then
                    mWatched.Add(g)
                    AddHandler g.ItemLinks.Changed, AddressOf Rebuild
                    AddHandler g.Changed, AddressOf Rebuild
                    ' A button group's links are laid out as separate items in the group's
                    ' columns, not as one joined row of buttons as in DevExpress.
                    If g.ShownAtRuntime Then wanted.AddRange(g.ItemLinks.List)
                Else
                    wanted.Add(link)
                End If
            Next
            For Each link In mViews.Keys.ToArray()
                If Not wanted.Contains(link) OrElse link.Stale Then
                    link.Stale = False
                    Dim c = mViews(link)
                    mViews.Remove(link)
                    link.Views.Remove(c)
                    RemoveHandler c.VisibleChanged, AddressOf ChildChanged
                    RemoveHandler c.SizeChanged, AddressOf ChildChanged
                    Controls.Remove(c)
                    c.Dispose()
                End If
            Next
            For Each link In wanted
                If Not mViews.ContainsKey(link) Then
                    Dim c = link.Item.CreateRibbonControl(link)
                    mViews(link) = c
                    link.Views.Add(c)
                    link.Item.UpdateRibbonControl(c, link)
                    AddHandler c.VisibleChanged, AddressOf ChildChanged
                    AddHandler c.SizeChanged, AddressOf ChildChanged
                    Controls.Add(c)
                End If
            Next
            Arrange(wanted)
        End Sub

        Private Sub ChildChanged(sender As Object, e As EventArgs)
            Arrange(mViews.Keys.ToList())
        End Sub

        Private mArranging As Boolean

        Private Sub Arrange(order As List(Of BarItemLink))
            If mArranging Then Return
            mArranging = True
            Try
                Dim x = 4
                Dim row = 0
                Dim colWidth = 0
                Dim sorted = mGroup.ItemLinks.List.SelectMany(Function(l) If(TypeOf l.Item Is BarButtonGroup, DirectCast(l.Item, BarButtonGroup).ItemLinks.List.AsEnumerable(), {l})).Where(Function(l) mViews.ContainsKey(l)).ToList()
                For Each link In sorted
                    Dim c = mViews(link)
                    If Not link.Item.ShownAtRuntime Then Continue For
                    If link.Item.IsLargeInRibbon() Then
                        If row > 0 Then
                            x += colWidth + 2
                            row = 0
                            colWidth = 0
                        End If
                        c.Location = New Point(x, 2)
                        x += c.Width + 2
                    Else
                        c.Location = New Point(x, 2 + row * 23)
                        colWidth = Math.Max(colWidth, c.Width)
                        row += 1
                        If row = 3 Then
                            x += colWidth + 2
                            row = 0
                            colWidth = 0
                        End If
                    End If
                Next
                If row > 0 Then x += colWidth + 2
                Dim captionWidth = TextRenderer.MeasureText(mGroup.Text, Font).Width + 12
                Width = Math.Max(x + 4, captionWidth)
                Invalidate()
            Finally
                mArranging = False
            End Try
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim r As New Rectangle(0, Height - CaptionHeight, Width - 1, CaptionHeight)
            TextRenderer.DrawText(e.Graphics, mGroup.Text, Font, r, SystemColors.GrayText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            Using p As New Pen(SystemColors.ControlDark)
                e.Graphics.DrawLine(p, Width - 1, 4, Width - 1, Height - 4)
            End Using
        End Sub
    End Class

    ''' <summary>The status bar at the bottom of a ribbon form.</summary>
    Public Class RibbonStatusBar
        Inherits ToolStrip
        Implements ILinkOwner

        Public Sub New()
            MyBase.New(New ToolStripItem() {})
            ItemLinks = New BarItemLinkCollection(Me) With {.ShowsCaptions = True}
            GripStyle = ToolStripGripStyle.Hidden
            Dock = DockStyle.Bottom
            LinkBinder.Bind(Me, ItemLinks, False)
        End Sub

        Public ReadOnly Property ItemLinks As BarItemLinkCollection
        Public Property Ribbon As RibbonControl
        ''' <summary>
        ''' Only stored; the ToolStrip draws no size grip, whereas the DevExpress status bar shows
        ''' one while this is True.
        ''' </summary>
        Public Property ShowSizeGrip As Boolean = True

        Private ReadOnly Property LinkManager As BarManager Implements ILinkOwner.LinkManager
            Get
                If Ribbon IsNot Nothing Then Return Ribbon.Manager
                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>The menu under the ribbon's application button.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Public Class ApplicationMenu
        Inherits Component
        Implements ISupportInitialize, ILinkOwner

        Public Sub New()
            ItemLinks = New BarItemLinkCollection(Me) With {.ShowsCaptions = True}
        End Sub

        Public Property Name As String = ""
        Public Property Ribbon As RibbonControl
        ''' <summary>
        ''' Only stored; the menu is a plain drop-down whatever MenuDrawMode says, unlike
        ''' DevExpress.
        ''' </summary>
        Public Property MenuDrawMode As MenuDrawMode
        Public ReadOnly Property ItemLinks As BarItemLinkCollection

        Public Event BeforePopup As CancelEventHandler
        Public Event CloseUp As EventHandler

        Private ReadOnly Property LinkManager As BarManager Implements ILinkOwner.LinkManager
            Get
                If Ribbon IsNot Nothing Then Return Ribbon.Manager
                Return Nothing
            End Get
        End Property

        Public Sub RemoveLink(link As BarItemLink)
            ItemLinks.Remove(link)
        End Sub

        Friend Sub AttachTo(button As ToolStripDropDownButton)
            LinkBinder.Bind(button.DropDown, ItemLinks, True)
            AddHandler button.DropDownOpening, Sub(s, e)
                                                   Dim ce As New CancelEventArgs()
                                                   RaiseEvent BeforePopup(Me, ce)
                                                   If ce.Cancel Then button.HideDropDown()
                                               End Sub
            AddHandler button.DropDownClosed, Sub(s, e) RaiseEvent CloseUp(Me, EventArgs.Empty)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A drop-down of gallery entries (the skin list) shown at a point on the screen.</summary>
    Public Class GalleryDropDown
        Inherits Component

        Friend ReadOnly Menu As New ContextMenuStrip()

        ''' <summary>
        ''' Only stored; the drop-down is a context menu of text items, not a DevExpress gallery
        ''' with skin previews.
        ''' </summary>
        Public Property Manager As BarManager

        Public Sub ShowPopup(screenPoint As Point)
            Menu.Show(screenPoint)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraBars.Helpers

    Public Class SkinHelper
        ''' <summary>
        ''' A fixed list of names, unlike DevExpress, which lists the skins actually registered
        ''' (bonus skins only after BonusSkins.Register); registration makes no difference here.
        ''' </summary>
        Private Shared ReadOnly SkinNames As String() = {"DevExpress Style", "Office 2013", "Office 2010 Blue", "Office 2007 Blue", "Seven Classic", "VS2010", "Metropolis", "The Asphalt World"}

        ''' <summary>Lists the skins in the drop-down; picking one makes it the skin of the default look and feel.</summary>
        Public Shared Sub InitSkinGalleryDropDown(gallery As DevExpress.XtraBars.Ribbon.GalleryDropDown)
            gallery.Menu.Items.Clear()
            Dim lookAndFeel = DevExpress.LookAndFeel.UserLookAndFeel.Default
            For Each n In SkinNames
                Dim skin = n
                Dim mi As New ToolStripMenuItem(n) With {.Checked = n = lookAndFeel.SkinName}
                AddHandler mi.Click, Sub(s, e) lookAndFeel.SkinName = skin
                gallery.Menu.Items.Add(mi)
            Next
        End Sub
    End Class

End Namespace
