' Stands in for DevExpress.XtraBars links: an item is shown wherever a link to it sits (bar, menu, ribbon group, status bar).
Imports DevExpress.XtraEditors

Namespace DevExpress.XtraBars

    Public Delegate Sub ItemClickEventHandler(sender As Object, e As ItemClickEventArgs)
    Public Delegate Sub ListItemClickEventHandler(sender As Object, e As ListItemClickEventArgs)

    Public Class ItemClickEventArgs
        Inherits EventArgs

        Public Sub New(item As BarItem, link As BarItemLink)
            Me.Item = item
            Me.Link = link
        End Sub

        Public ReadOnly Property Item As BarItem
        Public ReadOnly Property Link As BarItemLink
    End Class

    Public Class ListItemClickEventArgs
        Inherits EventArgs

        Public Sub New(index As Integer)
            Me.Index = index
        End Sub

        Public ReadOnly Property Index As Integer
    End Class

    Public Class BarItemLink
        Private mCaption As String
        Friend ReadOnly Views As New List(Of Object)

        Friend Sub New(item As BarItem, owner As BarItemLinkCollection)
            Me.Item = item
            Collection = owner
        End Sub

        Public ReadOnly Property Item As BarItem
        Friend ReadOnly Property Collection As BarItemLinkCollection
        ''' <summary>Set when the item's views must be made anew (an edit item got another editor).</summary>
        Friend Stale As Boolean
        Friend Property BeginGroup As Boolean

        ''' <summary>Counts the clicks made on this link; the click handlers reset it.</summary>
        Public Property ClickCount As Integer

        ''' <summary>The collection the link sits in (a ribbon page group's links for links in a group).</summary>
        Public ReadOnly Property LinkedObject As Object
            Get
                Return Collection
            End Get
        End Property

        ''' <summary>The link's own caption; the item's caption until one is set.</summary>
        Public Property Caption As String
            Get
                Return If(mCaption, Item.Caption)
            End Get
            Set(value As String)
                mCaption = value
                UpdateViews()
            End Set
        End Property

        Friend Sub RaiseClick()
            ClickCount += 1
            Item.OnClick(Me)
        End Sub

        Friend Sub UpdateViews()
            For Each v In Views.ToArray()
                If TypeOf v Is ToolStripItem Then
                    Item.UpdateToolStripItem(DirectCast(v, ToolStripItem), Me)
                ElseIf TypeOf v Is Control Then
                    Item.UpdateRibbonControl(DirectCast(v, Control), Me)
                End If
            Next
        End Sub

        Friend Iterator Function Editors() As IEnumerable(Of BaseEdit)
            For Each v In Views.ToArray()
                Dim host = TryCast(v, ToolStripControlHost)
                If host IsNot Nothing AndAlso TypeOf host.Control Is BaseEdit Then Yield DirectCast(host.Control, BaseEdit)
                If TypeOf v Is BaseEdit Then Yield DirectCast(v, BaseEdit)
            Next
        End Function
    End Class

    Public Class BarEditItemLink
        Inherits BarItemLink

        Friend Sub New(item As BarEditItem, owner As BarItemLinkCollection)
            MyBase.New(item, owner)
        End Sub

        ''' <summary>Hands the text in the link's editor to the item's EditValue.</summary>
        Public Sub PostEditor()
            For Each ed In Editors()
                If ed.ContainsFocus Then DirectCast(Item, BarEditItem).PostFrom(ed)
            Next
        End Sub

        ''' <summary>Takes the focus away from the link's editor.</summary>
        Public Sub CloseEditor()
            For Each ed In Editors()
                If ed.ContainsFocus Then
                    Dim f = ed.FindForm()
                    If f IsNot Nothing Then f.ActiveControl = Nothing
                End If
            Next
        End Sub
    End Class

    Public Class BarItemLinkCollection
        Implements IEnumerable

        Friend ReadOnly List As New List(Of BarItemLink)
        Friend ReadOnly Owner As Object
        Friend ShowsCaptions As Boolean
        Friend Event Changed As EventHandler

        Friend Sub New(owner As Object)
            Me.Owner = owner
        End Sub

        ''' <summary>The bar manager through which the links' clicks reach the ribbon's ItemClick.</summary>
        Friend Overridable ReadOnly Property Manager As BarManager
            Get
                If TypeOf Owner Is BarItem Then Return DirectCast(Owner, BarItem).Manager
                If TypeOf Owner Is BarManager Then Return DirectCast(Owner, BarManager)
                If TypeOf Owner Is ILinkOwner Then Return DirectCast(Owner, ILinkOwner).LinkManager
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As BarItemLink
            Get
                Return List(index)
            End Get
        End Property

        Public Function Add(item As BarItem) As BarItemLink
            Return Add(item, False)
        End Function

        ''' <summary>Links the item here; an item that was never created (Nothing) gets no link.</summary>
        Public Function Add(item As BarItem, beginGroup As Boolean) As BarItemLink
            If item Is Nothing Then Return Nothing
            Dim link = item.CreateLink(Me)
            link.BeginGroup = beginGroup
            List.Add(link)
            item.LinkList.Add(link)
            OnChanged()
            Return link
        End Function

        Public Sub Remove(link As BarItemLink)
            If link Is Nothing OrElse Not List.Remove(link) Then Return
            link.Item.LinkList.Remove(link)
            OnChanged()
        End Sub

        Public Sub RemoveAt(index As Integer)
            Remove(List(index))
        End Sub

        Public Function IndexOf(link As BarItemLink) As Integer
            Return List.IndexOf(link)
        End Function

        Friend Sub Clear()
            For Each l In List
                l.Item.LinkList.Remove(l)
            Next
            List.Clear()
            OnChanged()
        End Sub

        Friend Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToArray().GetEnumerator()
        End Function
    End Class

    ''' <summary>Whatever holds links and knows the manager their clicks go to.</summary>
    Friend Interface ILinkOwner
        ReadOnly Property LinkManager As BarManager
    End Interface

    Public Class LinkPersistInfo
        Public Sub New(item As BarItem)
            Me.New(item, False)
        End Sub

        Public Sub New(item As BarItem, beginGroup As Boolean)
            Me.Item = item
            Me.BeginGroup = beginGroup
        End Sub

        Public ReadOnly Property Item As BarItem
        Public ReadOnly Property BeginGroup As Boolean
    End Class

    ''' <summary>The designer's list of links; each entry becomes a link in the owner's links.</summary>
    Public Class LinksInfo
        Private ReadOnly mLinks As BarItemLinkCollection

        Friend Sub New(links As BarItemLinkCollection)
            mLinks = links
        End Sub

        Public Sub AddRange(infos As LinkPersistInfo())
            For Each i In infos
                mLinks.Add(i.Item, i.BeginGroup)
            Next
        End Sub
    End Class

    ''' <summary>Keeps a run of tool strip items in step with a link collection (button groups are laid out inline).</summary>
    Friend Class LinkBinder
        Private ReadOnly mTarget As ToolStripItemCollection
        Private ReadOnly mLinks As BarItemLinkCollection
        Private ReadOnly mInMenu As Boolean
        Private ReadOnly mMarker As ToolStripItem
        Private ReadOnly mViews As New Dictionary(Of Object, ToolStripItem)
        Private ReadOnly mWatched As New List(Of BarButtonGroup)

        Private Sub New(target As ToolStripItemCollection, links As BarItemLinkCollection, inMenu As Boolean, marker As ToolStripItem)
            mTarget = target
            mLinks = links
            mInMenu = inMenu
            mMarker = marker
            AddHandler links.Changed, AddressOf Rebuild
            Rebuild(Nothing, EventArgs.Empty)
        End Sub

        ''' <summary>Binds the whole item collection to the links (a menu or a bar of its own).</summary>
        Friend Shared Sub Bind(owner As ToolStrip, links As BarItemLinkCollection, inMenu As Boolean)
            If owner.Tag Is links Then Return
            owner.Items.Clear()
            owner.Tag = links
            Dim b As New LinkBinder(owner.Items, links, inMenu, Nothing)
        End Sub

        ''' <summary>Binds the items that follow a marker item (several link runs in one strip).</summary>
        Friend Shared Sub BindAfter(marker As ToolStripItem, links As BarItemLinkCollection, inMenu As Boolean)
            Dim b As New LinkBinder(marker.Owner.Items, links, inMenu, marker)
        End Sub

        Private Sub Rebuild(sender As Object, e As EventArgs)
            For Each g In mWatched
                RemoveHandler g.ItemLinks.Changed, AddressOf Rebuild
                RemoveHandler g.Changed, AddressOf Rebuild
            Next
            mWatched.Clear()
            Dim wanted As New List(Of Object)
            For Each link In mLinks.List.ToArray()
                Dim g = TryCast(link.Item, BarButtonGroup)
                If g IsNot Nothing Then
                    mWatched.Add(g)
                    AddHandler g.ItemLinks.Changed, AddressOf Rebuild
                    AddHandler g.Changed, AddressOf Rebuild
                    If g.ShownAtRuntime Then wanted.AddRange(g.ItemLinks.List)
                Else
                    If link.BeginGroup AndAlso wanted.Count > 0 Then wanted.Add(New KeyValuePair(Of BarItemLink, Boolean)(link, True))
                    wanted.Add(link)
                End If
            Next
            Dim start = If(mMarker Is Nothing, 0, mTarget.IndexOf(mMarker) + 1)
            For i = 0 To wanted.Count - 1
                Dim key = wanted(i)
                Dim v As ToolStripItem = Nothing
                Dim staleLink = TryCast(key, BarItemLink)
                If staleLink IsNot Nothing AndAlso staleLink.Stale AndAlso mViews.TryGetValue(key, v) Then
                    staleLink.Stale = False
                    mViews.Remove(key)
                    mTarget.Remove(v)
                    staleLink.Views.Remove(v)
                    v.Dispose()
                    v = Nothing
                End If
                If Not mViews.TryGetValue(key, v) Then
                    v = MakeView(key)
                    mViews(key) = v
                End If
                Dim pos = start + i
                If pos >= mTarget.Count OrElse mTarget(pos) IsNot v Then
                    If mTarget.Contains(v) Then mTarget.Remove(v)
                    mTarget.Insert(Math.Min(pos, mTarget.Count), v)
                End If
            Next
            For Each key In mViews.Keys.ToArray()
                If Not wanted.Contains(key) Then
                    Dim v = mViews(key)
                    mViews.Remove(key)
                    mTarget.Remove(v)
                    If TypeOf key Is BarItemLink Then DirectCast(key, BarItemLink).Views.Remove(v)
                    v.Dispose()
                End If
            Next
        End Sub

        Private Function MakeView(key As Object) As ToolStripItem
            Dim link = TryCast(key, BarItemLink)
            If link Is Nothing Then Return New ToolStripSeparator()
            Dim v = link.Item.CreateToolStripItem(link, mInMenu)
            link.Views.Add(v)
            link.Item.UpdateToolStripItem(v, link)
            Return v
        End Function
    End Class

End Namespace
