' Stands in for DevExpress.XtraBars bar items: buttons, static texts, editors, sub menus and link containers, shown through Windows Forms tool strip items and buttons.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraBars

    Public Enum BarItemVisibility
        Always
        Never
        OnlyInCustomizing
        OnlyInRuntime
    End Enum

    Public Enum BarItemLinkAlignment
        [Default]
        Right
    End Enum

    ''' <summary>
    ''' DevExpress also has CaptionInMenu, which this stub lacks. Here Caption is drawn with its
    ''' image as well (see UpdateToolStripItem), whereas DevExpress shows only the caption for
    ''' Caption.
    ''' </summary>
    Public Enum BarItemPaintStyle
        Standard
        Caption
        CaptionGlyph
    End Enum

    ''' <summary>
    ''' DevExpress also offers DropDown, which this stub lacks. Only Check and CheckDropDown toggle
    ''' Down on click, as in DevExpress.
    ''' </summary>
    Public Enum BarButtonStyle
        [Default]
        Check
        CheckDropDown
    End Enum

    Public Enum BarMenuMerge
        Add
        Replace
    End Enum

    Public Enum MenuDrawMode
        [Default]
        SmallImagesText
    End Enum

    Public Class BarItemImageOptions
        Private ReadOnly mOwner As BarItem
        Private mImage, mLargeImage, mDisabledImage, mDisabledLargeImage As Image

        Friend Sub New(owner As BarItem)
            mOwner = owner
        End Sub

        Public Property Image As Image
            Get
                Return mImage
            End Get
            Set(value As Image)
                mImage = value
                mOwner.OnChanged()
            End Set
        End Property

        Public Property LargeImage As Image
            Get
                Return mLargeImage
            End Get
            Set(value As Image)
                mLargeImage = value
                mOwner.OnChanged()
            End Set
        End Property

        Public Property DisabledImage As Image
            Get
                Return mDisabledImage
            End Get
            Set(value As Image)
                mDisabledImage = value
                mOwner.OnChanged()
            End Set
        End Property

        Public Property DisabledLargeImage As Image
            Get
                Return mDisabledLargeImage
            End Get
            Set(value As Image)
                mDisabledLargeImage = value
                mOwner.OnChanged()
            End Set
        End Property
    End Class

    <DesignTimeVisible(False), ToolboxItem(False)>
    Public Class BarItem
        Inherits Component

        Private mCaption As String = ""
        Private mHint As String = ""
        Private mEnabled As Boolean = True
        Private mVisibility As BarItemVisibility = BarItemVisibility.Always
        Private mUpdateCount As Integer
        Friend ReadOnly LinkList As New List(Of BarItemLink)

        Public Sub New()
            ImageOptions = New BarItemImageOptions(Me)
        End Sub

        Public Property Name As String = ""
        Public Property Id As Integer
        Public Property Tag As Object
        Public Property Description As String = ""
        Public Property PaintStyle As BarItemPaintStyle
        Public Property RibbonStyle As Ribbon.RibbonItemStyles
        Public Property Alignment As BarItemLinkAlignment
        Public Property AllowRightClickInMenu As Boolean = True
        Public Property CategoryGuid As Guid
        Public Property CausesValidation As Boolean
        Public Property MergeType As BarMenuMerge
        Public ReadOnly Property ImageOptions As BarItemImageOptions
        Friend Property Manager As BarManager

        Public Event ItemClick As ItemClickEventHandler
        Friend Event Changed As EventHandler

        Public Property Caption As String
            Get
                Return mCaption
            End Get
            Set(value As String)
                mCaption = If(value, "")
                OnChanged()
            End Set
        End Property

        Public Property Hint As String
            Get
                Return mHint
            End Get
            Set(value As String)
                mHint = If(value, "")
                OnChanged()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return mEnabled
            End Get
            Set(value As Boolean)
                mEnabled = value
                OnChanged()
            End Set
        End Property

        Public Property Visibility As BarItemVisibility
            Get
                Return mVisibility
            End Get
            Set(value As BarItemVisibility)
                mVisibility = value
                OnChanged()
            End Set
        End Property

        Public Property Glyph As Image
            Get
                Return ImageOptions.Image
            End Get
            Set(value As Image)
                ImageOptions.Image = value
            End Set
        End Property

        Public Property LargeGlyph As Image
            Get
                Return ImageOptions.LargeImage
            End Get
            Set(value As Image)
                ImageOptions.LargeImage = value
            End Set
        End Property

        Public Property GlyphDisabled As Image
            Get
                Return ImageOptions.DisabledImage
            End Get
            Set(value As Image)
                ImageOptions.DisabledImage = value
            End Set
        End Property

        Public Property LargeGlyphDisabled As Image
            Get
                Return ImageOptions.DisabledLargeImage
            End Get
            Set(value As Image)
                ImageOptions.DisabledLargeImage = value
            End Set
        End Property

        ''' <summary>The links that show this item, in the order they were made.</summary>
        Public ReadOnly Property Links As System.Collections.ObjectModel.ReadOnlyCollection(Of BarItemLink)
            Get
                Return LinkList.AsReadOnly()
            End Get
        End Property

        Public Sub BeginUpdate()
            mUpdateCount += 1
        End Sub

        Public Sub EndUpdate()
            If mUpdateCount > 0 Then mUpdateCount -= 1
            OnChanged()
        End Sub

        ''' <summary>Raises ItemClick as a click with no link does (the link is Nothing).</summary>
        Public Sub PerformClick()
            OnClick(Nothing)
        End Sub

        Friend ReadOnly Property ShownAtRuntime As Boolean
            Get
                Return mVisibility = BarItemVisibility.Always OrElse mVisibility = BarItemVisibility.OnlyInRuntime
            End Get
        End Property

        Friend Sub OnChanged()
            If mUpdateCount > 0 Then Return
            For Each l In LinkList.ToArray()
                l.UpdateViews()
            Next
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        ''' <summary>A click raises ItemClick on the item first, then, through its bar manager, on the ribbon.</summary>
        Friend Overridable Sub OnClick(link As BarItemLink)
            If Not mEnabled Then Return
            Dim e As New ItemClickEventArgs(Me, link)
            RaiseEvent ItemClick(Me, e)
            Dim m As BarManager = Manager
            If m Is Nothing AndAlso link IsNot Nothing Then m = link.Collection.Manager
            If m IsNot Nothing Then m.RaiseItemClick(e)
        End Sub

        Friend Overridable Function CreateLink(owner As BarItemLinkCollection) As BarItemLink
            Return New BarItemLink(Me, owner)
        End Function

        Friend Function SmallImage() As Image
            If Not mEnabled AndAlso ImageOptions.DisabledImage IsNot Nothing Then Return ImageOptions.DisabledImage
            Return ImageOptions.Image
        End Function

        Friend Function BigImage() As Image
            If Not mEnabled AndAlso ImageOptions.DisabledLargeImage IsNot Nothing Then Return ImageOptions.DisabledLargeImage
            Return If(ImageOptions.LargeImage, ImageOptions.Image)
        End Function

        ' ---- tool strip views (bars, menus, status bars, the ribbon's header) ----

        Friend Overridable Function CreateToolStripItem(link As BarItemLink, inMenu As Boolean) As ToolStripItem
            Dim v As ToolStripItem
            If inMenu Then v = New ToolStripMenuItem() Else v = New ToolStripButton()
            AddHandler v.Click, Sub(s, e) link.RaiseClick()
            Return v
        End Function

        Friend Overridable Sub UpdateToolStripItem(v As ToolStripItem, link As BarItemLink)
            v.Text = link.Caption
            v.ToolTipText = If(mHint = "", Nothing, mHint)
            v.Enabled = mEnabled
            v.Available = ShownAtRuntime
            v.Image = SmallImage()
            If Alignment = BarItemLinkAlignment.Right Then v.Alignment = ToolStripItemAlignment.Right
            If TypeOf v Is ToolStripButton OrElse TypeOf v Is ToolStripDropDownButton Then
                v.DisplayStyle = If(v.Image Is Nothing OrElse PaintStyle = BarItemPaintStyle.CaptionGlyph OrElse PaintStyle = BarItemPaintStyle.Caption OrElse link.Collection.ShowsCaptions, ToolStripItemDisplayStyle.ImageAndText, ToolStripItemDisplayStyle.Image)
            End If
        End Sub

        ' ---- ribbon group views ----

        Friend Function IsLargeInRibbon() As Boolean
            Dim s As Ribbon.RibbonItemStyles = RibbonStyle
            If (s And Ribbon.RibbonItemStyles.Large) <> 0 Then Return True
            Return s = Ribbon.RibbonItemStyles.Default AndAlso ImageOptions.LargeImage IsNot Nothing
        End Function

        Friend Overridable Function CreateRibbonControl(link As BarItemLink) As Control
            Dim b As New Button()
            b.FlatStyle = FlatStyle.Flat
            b.FlatAppearance.BorderSize = 0
            b.UseMnemonic = False
            b.TabStop = False
            AddHandler b.Click, Sub(s, e) link.RaiseClick()
            Return b
        End Function

        Friend Overridable Sub UpdateRibbonControl(c As Control, link As BarItemLink)
            c.Text = link.Caption
            c.Enabled = mEnabled
            c.Visible = ShownAtRuntime
            Dim b = TryCast(c, ButtonBase)
            If b Is Nothing Then Return
            Dim large = IsLargeInRibbon()
            b.Image = If(large, BigImage(), SmallImage())
            If (RibbonStyle And Ribbon.RibbonItemStyles.SmallWithoutText) <> 0 AndAlso Not large AndAlso b.Image IsNot Nothing Then b.Text = ""
            Dim textSize = TextRenderer.MeasureText(If(b.Text = "", " ", b.Text), b.Font)
            If large Then
                b.TextImageRelation = TextImageRelation.ImageAboveText
                b.TextAlign = ContentAlignment.BottomCenter
                b.ImageAlign = ContentAlignment.TopCenter
                b.Size = New Size(Math.Max(textSize.Width + 12, 44), 66)
            Else
                b.TextImageRelation = TextImageRelation.ImageBeforeText
                b.TextAlign = ContentAlignment.MiddleLeft
                b.ImageAlign = ContentAlignment.MiddleLeft
                b.Size = New Size(textSize.Width + If(b.Image Is Nothing, 12, b.Image.Width + 16), 22)
            End If
        End Sub
    End Class

    Public Class BarButtonItem
        Inherits BarItem

        Private mDown As Boolean

        Public Property ButtonStyle As BarButtonStyle

        Public Property Down As Boolean
            Get
                Return mDown
            End Get
            Set(value As Boolean)
                mDown = value
                OnChanged()
            End Set
        End Property

        Friend Overrides Sub OnClick(link As BarItemLink)
            If Enabled AndAlso (ButtonStyle = BarButtonStyle.Check OrElse ButtonStyle = BarButtonStyle.CheckDropDown) Then Down = Not mDown
            MyBase.OnClick(link)
        End Sub

        Friend Overrides Sub UpdateToolStripItem(v As ToolStripItem, link As BarItemLink)
            MyBase.UpdateToolStripItem(v, link)
            If TypeOf v Is ToolStripButton Then DirectCast(v, ToolStripButton).Checked = mDown
            If TypeOf v Is ToolStripMenuItem Then DirectCast(v, ToolStripMenuItem).Checked = mDown
        End Sub

        Friend Overrides Sub UpdateRibbonControl(c As Control, link As BarItemLink)
            MyBase.UpdateRibbonControl(c, link)
            c.BackColor = If(mDown, SystemColors.ControlDark, Color.Transparent)
        End Sub
    End Class

    Public Class BarStaticItem
        Inherits BarItem

        Public Property TextAlignment As StringAlignment = StringAlignment.Center

        Friend Overrides Function CreateToolStripItem(link As BarItemLink, inMenu As Boolean) As ToolStripItem
            Dim v As New ToolStripLabel()
            AddHandler v.Click, Sub(s, e) link.RaiseClick()
            Return v
        End Function

        Friend Overrides Sub UpdateToolStripItem(v As ToolStripItem, link As BarItemLink)
            MyBase.UpdateToolStripItem(v, link)
            v.TextAlign = If(TextAlignment = StringAlignment.Near, ContentAlignment.MiddleLeft, If(TextAlignment = StringAlignment.Far, ContentAlignment.MiddleRight, ContentAlignment.MiddleCenter))
        End Sub

        Friend Overrides Function CreateRibbonControl(link As BarItemLink) As Control
            Dim l As New Label()
            l.AutoSize = True
            l.UseMnemonic = False
            AddHandler l.Click, Sub(s, e) link.RaiseClick()
            Return l
        End Function

        Friend Overrides Sub UpdateRibbonControl(c As Control, link As BarItemLink)
            MyBase.UpdateRibbonControl(c, link)
            DirectCast(c, Label).Image = SmallImage()
        End Sub
    End Class

    ''' <summary>An item that hosts an editor made from its repository item; EditValue is shared by all its editors.</summary>
    Public Class BarEditItem
        Inherits BarItem

        Private mEdit As RepositoryItem
        Private mEditValue As Object
        Private mSyncing As Boolean

        Public Property EditHeight As Integer = -1
        Public Property AutoHideEdit As Boolean = True
        Public Property IEBehavior As Boolean

        Public Property Edit As RepositoryItem
            Get
                Return mEdit
            End Get
            Set(value As RepositoryItem)
                mEdit = value
                For Each l In LinkList.ToArray()
                    l.Stale = True
                    ' Links are only flagged stale and their collection notified. The editors
                    ' already shown keep the old repository item until the collection rebuilds
                    ' them.
                    l.Collection.OnChanged()
                Next
            End Set
        End Property

        Public Property EditValue As Object
            Get
                Return mEditValue
            End Get
            Set(value As Object)
                mEditValue = value
                ' Setting EditValue raises no EditValueChanged on the item in this stub, unlike
                ' DevExpress, where BarEditItem.EditValueChanged fires on every change.
                If mSyncing Then Return
                mSyncing = True
                Try
                    For Each l In LinkList
                        For Each ed In l.Editors()
                            ed.SetEditValueSilently(value)
                        Next
                    Next
                Finally
                    mSyncing = False
                End Try
            End Set
        End Property

        Friend Overrides Function CreateLink(owner As BarItemLinkCollection) As BarItemLink
            Return New BarEditItemLink(Me, owner)
        End Function

        Friend Function CreateEditor() As BaseEdit
            If mEdit Is Nothing Then Return Nothing
            Dim ed = mEdit.CreateEditor()
            ed.SetEditValueSilently(mEditValue)
            ' Every editor is 100 pixels wide here, whatever the item's width setting. DevExpress
            ' sizes a bar editor from its edit width.
            ed.Width = 100
            If EditHeight > 0 Then ed.Height = EditHeight
            AddHandler ed.EditValueChanged, Sub(s, e) PostFrom(ed)
            Return ed
        End Function

        Friend Sub PostFrom(ed As BaseEdit)
            If mSyncing Then Return
            mSyncing = True
            Try
                ' An edit made in one editor only stores the value. This stub neither pushes it to
                ' the item's other editors nor raises EditValueChanged on the item, whereas in
                ' DevExpress every link shows the new value and the event fires.
                mEditValue = ed.EditValue
            Finally
                mSyncing = False
            End Try
        End Sub

        Friend Overrides Function CreateToolStripItem(link As BarItemLink, inMenu As Boolean) As ToolStripItem
            Dim ed = CreateEditor()
            If ed Is Nothing Then Return New ToolStripLabel()
            Return New ToolStripControlHost(ed) With {.AutoSize = False, .Size = New Size(ed.Width, Math.Max(ed.Height, 22))}
        End Function

        Friend Overrides Sub UpdateToolStripItem(v As ToolStripItem, link As BarItemLink)
            v.Enabled = Enabled
            v.Available = ShownAtRuntime
            v.ToolTipText = If(Hint = "", Nothing, Hint)
            If TypeOf v Is ToolStripLabel Then v.Text = link.Caption
        End Sub

        Friend Overrides Function CreateRibbonControl(link As BarItemLink) As Control
            Dim ed = CreateEditor()
            If ed Is Nothing Then Return New Label() With {.AutoSize = True}
            Return ed
        End Function

        Friend Overrides Sub UpdateRibbonControl(c As Control, link As BarItemLink)
            c.Enabled = Enabled
            c.Visible = ShownAtRuntime
        End Sub
    End Class

    ''' <summary>Base of the items that open a drop-down list of links.</summary>
    Public MustInherit Class BarCustomContainerItem
        Inherits BarItem

        Friend ReadOnly ItemLinks As BarItemLinkCollection

        Protected Sub New()
            ItemLinks = New BarItemLinkCollection(Me)
            LinksPersistInfo = New LinksInfo(ItemLinks)
        End Sub

        Public ReadOnly Property LinksPersistInfo As LinksInfo

        ''' <summary>Raised as the drop-down opens, before its links are shown.</summary>
        Public Event Popup As EventHandler

        ''' <summary>Fills a drop-down just before it opens.</summary>
        Friend Overridable Sub FillDropDown(menu As ToolStrip)
            RaiseEvent Popup(Me, EventArgs.Empty)
            LinkBinder.Bind(menu, ItemLinks, True)
        End Sub

        Friend Overrides Function CreateToolStripItem(link As BarItemLink, inMenu As Boolean) As ToolStripItem
            Dim v As ToolStripDropDownItem
            If inMenu Then v = New ToolStripMenuItem() Else v = New ToolStripDropDownButton()
            v.DropDownItems.Add(New ToolStripSeparator())
            AddHandler v.DropDownOpening, Sub(s, e) FillDropDown(v.DropDown)
            Return v
        End Function

        Friend Overrides Function CreateRibbonControl(link As BarItemLink) As Control
            Dim b = DirectCast(MyBase.CreateRibbonControl(link), Button)
            Dim menu As New ContextMenuStrip()
            AddHandler b.Click, Sub(s, e)
                                    FillDropDown(menu)
                                    menu.Show(b, New Point(0, b.Height))
                                End Sub
            Return b
        End Function

        Friend Overrides Sub UpdateRibbonControl(c As Control, link As BarItemLink)
            MyBase.UpdateRibbonControl(c, link)
            c.Text &= " " & ChrW(&H25BE)
            c.Width += 10
        End Sub
    End Class

    Public Class BarSubItem
        Inherits BarCustomContainerItem
    End Class

    Public Class BarLinkContainerItem
        Inherits BarCustomContainerItem

        Public Function AddItem(item As BarItem) As BarItemLink
            Return ItemLinks.Add(item)
        End Function

        Public Sub ClearLinks()
            ItemLinks.Clear()
        End Sub
    End Class

    ''' <summary>Lists the MDI children of the manager's form; picking one activates it.</summary>
    Public Class BarMdiChildrenListItem
        Inherits BarCustomContainerItem

        Public Event ListItemClick As ListItemClickEventHandler

        Friend Overrides Sub FillDropDown(menu As ToolStrip)
            Dim items = menu.Items
            items.Clear()
            Dim f As Form = Nothing
            If Manager IsNot Nothing Then f = Manager.FindForm()
            If f Is Nothing Then Return
            Dim children = f.MdiChildren
            For i = 0 To children.Length - 1
                Dim index = i
                Dim child = children(i)
                Dim mi As New ToolStripMenuItem(child.Text)
                mi.Checked = child Is f.ActiveMdiChild
                AddHandler mi.Click, Sub(s, e)
                                         child.Activate()
                                         RaiseEvent ListItemClick(Me, New ListItemClickEventArgs(index))
                                     End Sub
                items.Add(mi)
            Next
        End Sub
    End Class

    ''' <summary>Shows its links side by side where the group itself is linked.</summary>
    Public Class BarButtonGroup
        Inherits BarItem

        Public Sub New()
            ItemLinks = New BarItemLinkCollection(Me)
        End Sub

        Public ReadOnly Property ItemLinks As BarItemLinkCollection
    End Class

End Namespace
