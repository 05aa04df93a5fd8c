' Stands in for DevExpress.XtraBars.BarManager, Bar, BarDockControl and PopupMenu: each bar is a Windows Forms tool strip inside the dock control on its side of the form.
Namespace DevExpress.XtraBars

    Public Enum BarDockStyle
        None
        Left
        Top
        Right
        Bottom
    End Enum

    ''' <summary>
    ''' Only Top, Bottom and All are declared here, while All keeps the library's value of 63, which
    ''' also covers the flags the library's enum defines for the other sides and for floating.
    ''' </summary>
    <Flags>
    Public Enum BarCanDockStyle
        None = 0
        Top = 2
        Bottom = 8
        All = 63
    End Enum

    Public Class BarManager
        Inherits Component
        Implements ISupportInitialize

        Private mInit As Boolean
        Private mForm As Control

        Public Sub New()
            Bars = New Bars(Me)
            DockControls = New BarDockControls(Me)
            Items = New BarManagerItems(Me)
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public ReadOnly Property Bars As Bars
        Public ReadOnly Property DockControls As BarDockControls
        Public ReadOnly Property Items As BarManagerItems
        Public Property MainMenu As Bar
        Public Property StatusBar As Bar
        Public Property MaxItemId As Integer

        ''' <summary>Set for the manager a ribbon owns; its clicks reach the ribbon's ItemClick.</summary>
        Friend Ribbon As Ribbon.RibbonControl

        Public Property Form As Control
            Get
                Return mForm
            End Get
            Set(value As Control)
                mForm = value
                ShowBars()
            End Set
        End Property

        Friend Function FindForm() As Form
            If Ribbon IsNot Nothing Then Return Ribbon.FindForm()
            If TypeOf mForm Is Form Then Return DirectCast(mForm, Form)
            If mForm IsNot Nothing Then Return mForm.FindForm()
            Return Nothing
        End Function

        Public Sub BeginUpdate()
            If mForm IsNot Nothing Then mForm.SuspendLayout()
        End Sub

        Public Sub EndUpdate()
            If mForm IsNot Nothing Then mForm.ResumeLayout()
        End Sub

        ''' <summary>
        ''' Clicks reach only a ribbon's ItemClick in this stub; the library's BarManager also
        ''' raises its own ItemClick event for every item it manages, which this stub does not have.
        ''' </summary>
        Friend Sub RaiseItemClick(e As ItemClickEventArgs)
            If Ribbon IsNot Nothing Then Ribbon.RaiseItemClick(e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mInit = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            mInit = False
            ShowBars()
        End Sub

        ''' <summary>Puts each bar's tool strip into the dock control on the bar's side.</summary>
        Friend Sub ShowBars()
            If mInit Then Return
            Dim sides = {DockStyle.Top, DockStyle.Bottom, DockStyle.Left, DockStyle.Right}
            For i = 0 To DockControls.List.Count - 1
                Dim dc = DockControls.List(i)
                If dc.Dock = DockStyle.None AndAlso i < sides.Length Then dc.Dock = sides(i)
            Next
            ' DockRow and DockCol are not read: the bars on one side stack in the order they were
            ' added, unlike the library, which places each bar by its row and column.
            For Each b In Bars.List
                Dim side = If(b.DockStyle = BarDockStyle.Bottom, DockStyle.Bottom, If(b.DockStyle = BarDockStyle.Left, DockStyle.Left, If(b.DockStyle = BarDockStyle.Right, DockStyle.Right, DockStyle.Top)))
                Dim dc = DockControls.List.FirstOrDefault(Function(d) d.Dock = side)
                If dc IsNot Nothing AndAlso b.Strip.Parent IsNot dc Then dc.Controls.Add(b.Strip)
            Next
            For Each dc In DockControls.List
                dc.FitToBars()
            Next
        End Sub
    End Class

    Public Class Bars
        Implements IEnumerable

        Private ReadOnly mManager As BarManager
        Friend ReadOnly List As New List(Of Bar)

        Friend Sub New(manager As BarManager)
            mManager = manager
        End Sub

        Public Sub AddRange(bars As Bar())
            For Each b In bars
                b.Manager = mManager
                List.Add(b)
            Next
            mManager.ShowBars()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    Public Class BarManagerItems
        Implements IEnumerable

        Private ReadOnly mManager As BarManager
        Friend ReadOnly List As New List(Of BarItem)

        Friend Sub New(manager As BarManager)
            mManager = manager
        End Sub

        Public Sub Add(item As BarItem)
            If item Is Nothing OrElse List.Contains(item) Then Return
            item.Manager = mManager
            List.Add(item)
        End Sub

        Public Sub AddRange(items As BarItem())
            For Each i In items
                Add(i)
            Next
        End Sub

        Public Sub Remove(item As BarItem)
            If List.Remove(item) AndAlso item.Manager Is mManager Then item.Manager = Nothing
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class BarOptionsBar
        Public Property AllowQuickCustomization As Boolean = True
        Public Property DisableClose As Boolean
        Public Property DisableCustomization As Boolean
        Public Property DrawBorder As Boolean = True
        Public Property DrawDragBorder As Boolean = True
        Public Property MultiLine As Boolean
        Public Property UseWholeRow As Boolean
    End Class

    <DesignTimeVisible(False), ToolboxItem(False)>
    Public Class Bar
        Inherits Component
        Implements ILinkOwner

        Private mStrip As ToolStrip
        Friend ReadOnly ItemLinks As BarItemLinkCollection

        Public Sub New()
            ItemLinks = New BarItemLinkCollection(Me)
            LinksPersistInfo = New LinksInfo(ItemLinks)
        End Sub

        Public Property BarName As String = ""
        Public Property Text As String = ""
        Public Property DockCol As Integer
        Public Property DockRow As Integer
        Public Property DockStyle As BarDockStyle = BarDockStyle.Top
        Public Property CanDockStyle As BarCanDockStyle = BarCanDockStyle.All
        Public ReadOnly Property LinksPersistInfo As LinksInfo
        Public ReadOnly Property OptionsBar As New BarOptionsBar()
        Friend Property Manager As BarManager

        Private ReadOnly Property LinkManager As BarManager Implements ILinkOwner.LinkManager
            Get
                Return Manager
            End Get
        End Property

        Friend ReadOnly Property Strip As ToolStrip
            Get
                If mStrip Is Nothing Then
                    mStrip = New ToolStrip()
                    mStrip.GripStyle = ToolStripGripStyle.Hidden
                    mStrip.Dock = System.Windows.Forms.DockStyle.Top
                    ' Of the OptionsBar settings, only MultiLine has an effect, and it is read
                    ' only once, when the strip is first built; the library applies the bar's
                    ' options and lays the bar out again when they change.
                    mStrip.CanOverflow = Not OptionsBar.MultiLine
                    If OptionsBar.MultiLine Then mStrip.LayoutStyle = ToolStripLayoutStyle.Flow
                    LinkBinder.Bind(mStrip, ItemLinks, False)
                End If
                Return mStrip
            End Get
        End Property
    End Class

    ''' <summary>A strip along one side of the form that holds the bars docked there.</summary>
    Public Class BarDockControl
        Inherits Panel

        Public Property Manager As BarManager

        Friend Sub FitToBars()
            Dim total = 0
            For Each c As Control In Controls
                If TypeOf c Is ToolStrip Then
                    Dim ts = DirectCast(c, ToolStrip)
                    If Dock = DockStyle.Left OrElse Dock = DockStyle.Right Then
                        ts.Dock = DockStyle.Left
                        total += ts.Width
                    Else
                        total += ts.PreferredSize.Height
                    End If
                End If
            Next
            If Dock = DockStyle.Left OrElse Dock = DockStyle.Right Then Width = total Else Height = total
        End Sub
    End Class

    Public Class BarDockControls
        Private ReadOnly mManager As BarManager
        Friend ReadOnly List As New List(Of BarDockControl)

        Friend Sub New(manager As BarManager)
            mManager = manager
        End Sub

        Public Sub Add(dc As BarDockControl)
            dc.Manager = mManager
            List.Add(dc)
        End Sub
    End Class

    ''' <summary>A context menu of links, shown where ShowPopup is asked.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Public Class PopupMenu
        Inherits Component
        Implements ISupportInitialize, ILinkOwner

        Private ReadOnly mMenu As New ContextMenuStrip()
        Friend ReadOnly ItemLinks As BarItemLinkCollection

        Public Sub New()
            ItemLinks = New BarItemLinkCollection(Me) With {.ShowsCaptions = True}
            LinksPersistInfo = New LinksInfo(ItemLinks)
            LinkBinder.Bind(mMenu, ItemLinks, True)
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property Name As String = ""
        Public Property Manager As BarManager
        Public ReadOnly Property LinksPersistInfo As LinksInfo

        Private ReadOnly Property LinkManager As BarManager Implements ILinkOwner.LinkManager
            Get
                Return Manager
            End Get
        End Property

        ''' <summary>Shows the menu at a point on the screen.</summary>
        Public Sub ShowPopup(screenPoint As Point)
            mMenu.Show(screenPoint)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
