' Stands in for DevExpress.XtraLayout: a layout control that places each item's control and caption at the item's designed rectangle,
' stretches the items on the right and bottom edges with the control, closes up rows and columns whose items are all hidden,
' and gives the items' controls the tab order of the layout.
Imports DevExpress.Utils
Imports DevExpress.XtraLayout.Utils

Namespace DevExpress.XtraLayout.Utils

    Public Enum LayoutVisibility
        Always
        Never
        OnlyInRuntime
    End Enum

    Public Enum InsertType
        Left
        Right
        Top
        Bottom
    End Enum

    ''' <summary>Inner spacing of a layout item, in the order left, right, top, bottom.</summary>
    Public Structure Padding
        Public Sub New(left As Integer, right As Integer, top As Integer, bottom As Integer)
            Me.Left = left
            Me.Right = right
            Me.Top = top
            Me.Bottom = bottom
        End Sub

        Public Property Left As Integer
        Public Property Right As Integer
        Public Property Top As Integer
        Public Property Bottom As Integer
    End Structure

End Namespace

Namespace DevExpress.XtraLayout

    Public Enum SizeConstraintsType
        [Default]
        Custom
    End Enum

    Public Enum TextAlignModeItem
        UseParentOptions
        AutoSize
        CustomSize
    End Enum

    Public Enum MoveFocusDirection
        AcrossThenDown
        DownThenAcross
    End Enum

    Public Class LayoutTabPageChangedEventArgs
        Inherits EventArgs
    End Class

    <DesignTimeVisible(False), ToolboxItem(False)>
    Public MustInherit Class BaseLayoutItem
        Inherits Component
        Implements ISupportInitialize

        Private mText As String = ""
        Private mTextVisible As Boolean = True
        Private mVisibility As LayoutVisibility = LayoutVisibility.Always
        Private mLocation As Point
        Private mSize As Size

        Public Property Name As String = ""
        Public Property TextSize As Size
        Public Property TextLocation As Locations
        Public Property TextAlignMode As TextAlignModeItem
        Public Property TextToControlDistance As Integer = 5
        Public Property Padding As Utils.Padding = New Utils.Padding(2, 2, 2, 2)
        ''' <summary>
        ''' Spacing is only stored, and MinSize is never applied; a Custom item's MaxSize only keeps
        ''' the item from taking extra space and does not cap a size it already has. DevExpress adds
        ''' Spacing outside the item's border and keeps a Custom-constrained item between MinSize
        ''' and MaxSize.
        ''' </summary>
        Public Property Spacing As Utils.Padding
        Public Property MinSize As Size
        Public Property MaxSize As Size
        Public Property SizeConstraintsType As SizeConstraintsType
        Public Property CustomizationFormText As String = ""
        Public Property ShowInCustomizationForm As Boolean = True
        Public Property AllowHotTrack As Boolean = True
        Public Property Image As Image
        Public Property ImageAlignment As ContentAlignment = ContentAlignment.MiddleLeft
        ''' <summary>
        ''' Of the caption appearance, only TextOptions.VAlignment is read here. Captions are drawn
        ''' with the layout control's Font and ForeColor, unlike DevExpress, which also applies this
        ''' appearance's font, colors and horizontal alignment to the caption.
        ''' </summary>
        Public ReadOnly Property AppearanceItemCaption As New AppearanceObject()

        ''' <summary>The group the item sits in.</summary>
        Friend Property Parent As LayoutControlGroup
        ''' <summary>Where the last layout put the item, in the layout control's client coordinates.</summary>
        Friend ActualBounds As Rectangle

        Public Property Location As Point
            Get
                Return mLocation
            End Get
            Set(value As Point)
                mLocation = value
                Changed()
            End Set
        End Property

        Public Property Size As Size
            Get
                Return mSize
            End Get
            Set(value As Size)
                mSize = value
                Changed()
            End Set
        End Property

        Public Property Text As String
            Get
                Return mText
            End Get
            Set(value As String)
                mText = If(value, "")
                Changed()
            End Set
        End Property

        Public Property TextVisible As Boolean
            Get
                Return mTextVisible
            End Get
            Set(value As Boolean)
                mTextVisible = value
                Changed()
            End Set
        End Property

        Public Property Visibility As LayoutVisibility
            Get
                Return mVisibility
            End Get
            Set(value As LayoutVisibility)
                mVisibility = value
                Changed()
            End Set
        End Property

        Friend ReadOnly Property Bounds As Rectangle
            Get
                Return New Rectangle(mLocation, mSize)
            End Get
        End Property

        Friend ReadOnly Property ShownAtRuntime As Boolean
            Get
                Return mVisibility = LayoutVisibility.Always OrElse mVisibility = LayoutVisibility.OnlyInRuntime
            End Get
        End Property

        Friend ReadOnly Property OwnerControl As LayoutControl
            Get
                Dim p As BaseLayoutItem = Me
                While p.Parent IsNot Nothing
                    p = p.Parent
                End While
                Dim g = TryCast(p, LayoutControlGroup)
                If g Is Nothing Then Return Nothing
                Return g.RootOf
            End Get
        End Property

        Friend Sub Changed()
            Dim lc = OwnerControl
            If lc IsNot Nothing Then lc.ItemChanged()
        End Sub

        ''' <summary>Takes the space the item may grow into; items with a custom maximum size keep theirs.</summary>
        Friend Overridable Function CanGrowWidth() As Boolean
            Return Not (SizeConstraintsType = SizeConstraintsType.Custom AndAlso MaxSize.Width > 0)
        End Function

        Friend Overridable Function CanGrowHeight() As Boolean
            Return Not (SizeConstraintsType = SizeConstraintsType.Custom AndAlso MaxSize.Height > 0)
        End Function

        Friend Overridable Sub Arrange(r As Rectangle)
            ActualBounds = r
        End Sub

        Friend Overridable Sub Paint(g As Graphics, font As Font, foreColor As Color)
        End Sub

        Friend Overridable Sub HideControls()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class LayoutControlItem
        Inherits BaseLayoutItem

        Private mControl As Control

        Public Property Control As Control
            Get
                Return mControl
            End Get
            Set(value As Control)
                mControl = value
                Changed()
            End Set
        End Property

        Private ReadOnly Property ShowsText As Boolean
            Get
                Return TextVisible AndAlso Text <> ""
            End Get
        End Property

        ''' <summary>Custom-size captions keep their designed width; others are aligned to the widest caption in the layout control.</summary>
        Private Function TextWidth(font As Font) As Integer
            If TextAlignMode = TextAlignModeItem.CustomSize AndAlso TextSize.Width > 0 Then Return TextSize.Width
            If TextAlignMode = TextAlignModeItem.AutoSize Then Return MeasuredTextWidth(font)
            Dim lc = OwnerControl
            If lc Is Nothing Then Return MeasuredTextWidth(font)
            Return lc.AlignedTextWidth
        End Function

        Friend Function MeasuredTextWidth(font As Font) As Integer
            Return TextRenderer.MeasureText(Text, font).Width
        End Function

        Friend ReadOnly Property IsAlignedCaption As Boolean
            Get
                Return ShowsText AndAlso TextAlignMode = TextAlignModeItem.UseParentOptions AndAlso (TextLocation = Locations.Default OrElse TextLocation = Locations.Left)
            End Get
        End Property

        Private Function Inner() As Rectangle
            Dim r = ActualBounds
            Return New Rectangle(r.X + Padding.Left, r.Y + Padding.Top, Math.Max(0, r.Width - Padding.Left - Padding.Right), Math.Max(0, r.Height - Padding.Top - Padding.Bottom))
        End Function

        Friend Overrides Sub Arrange(r As Rectangle)
            MyBase.Arrange(r)
            If mControl Is Nothing Then Return
            If mControl.Parent Is Nothing AndAlso OwnerControl IsNot Nothing Then OwnerControl.Controls.Add(mControl)
            Dim inner = Me.Inner()
            If ShowsText Then
                Dim font = If(mControl.Parent, mControl).Font
                If TextLocation = Locations.Top Then
                    Dim th = Math.Max(TextSize.Height, font.Height) + 2
                    inner = New Rectangle(inner.X, inner.Y + th, inner.Width, Math.Max(0, inner.Height - th))
                ElseIf TextLocation = Locations.Bottom Then
                    Dim th = Math.Max(TextSize.Height, font.Height) + 2
                    inner = New Rectangle(inner.X, inner.Y, inner.Width, Math.Max(0, inner.Height - th))
                ElseIf TextLocation = Locations.Right Then
                    Dim tw = TextWidth(font) + TextToControlDistance
                    inner = New Rectangle(inner.X, inner.Y, Math.Max(0, inner.Width - tw), inner.Height)
                Else
                    Dim tw = TextWidth(font) + TextToControlDistance
                    inner = New Rectangle(inner.X + tw, inner.Y, Math.Max(0, inner.Width - tw), inner.Height)
                End If
            End If
            mControl.Bounds = inner
            mControl.Visible = True
        End Sub

        Friend Overrides Sub HideControls()
            If mControl IsNot Nothing Then mControl.Visible = False
        End Sub

        ''' <summary>An item designed one editor line high (a text box, a button) keeps its height.</summary>
        Friend Overrides Function CanGrowHeight() As Boolean
            Dim controlHeight = Size.Height - Padding.Top - Padding.Bottom
            If TextVisible AndAlso (TextLocation = Locations.Top OrElse TextLocation = Locations.Bottom) Then controlHeight -= Math.Max(TextSize.Height, 13) + 2
            Return MyBase.CanGrowHeight() AndAlso controlHeight > 26
        End Function

        Friend Overrides Sub Paint(g As Graphics, font As Font, foreColor As Color)
            If Not ShowsText Then Return
            Dim inner = Me.Inner()
            Dim flags = TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix
            Dim tr As Rectangle
            Select Case TextLocation
                Case Locations.Top
                    tr = New Rectangle(inner.X, inner.Y, inner.Width, Math.Max(TextSize.Height, font.Height) + 2)
                    flags = flags Or TextFormatFlags.Top
                Case Locations.Bottom
                    Dim th = Math.Max(TextSize.Height, font.Height) + 2
                    tr = New Rectangle(inner.X, inner.Bottom - th, inner.Width, th)
                Case Locations.Right
                    Dim tw = TextWidth(font)
                    tr = New Rectangle(inner.Right - tw, inner.Y, tw, inner.Height)
                    flags = flags Or TextFormatFlags.VerticalCenter
                Case Else
                    tr = New Rectangle(inner.X, inner.Y, TextWidth(font), inner.Height)
                    If AppearanceItemCaption.TextOptions.VAlignment = VertAlignment.Top OrElse inner.Height > 40 Then
                        tr.Height = Math.Min(inner.Height, 22)
                    End If
                    flags = flags Or TextFormatFlags.VerticalCenter
            End Select
            TextRenderer.DrawText(g, Text, font, tr, foreColor, flags)
        End Sub

        ''' <summary>Moves the item next to another item (below it for InsertType.Bottom), closing the gap it leaves.</summary>
        Public Sub Move(baseItem As BaseLayoutItem, insertType As InsertType)
            Dim source = Parent
            Dim target = baseItem.Parent
            If target Is Nothing Then Return
            Dim old = Bounds
            If source IsNot Nothing Then
                source.ItemList.Remove(Me)
                If insertType = InsertType.Top OrElse insertType = InsertType.Bottom Then
                    source.ShiftBelow(old.Bottom, old.Left, old.Right, -old.Height)
                Else
                    source.ShiftRightOf(old.Right, old.Top, old.Bottom, -old.Width)
                End If
            End If
            Dim b = baseItem.Bounds
            Select Case insertType
                Case InsertType.Bottom
                    target.ShiftBelow(b.Bottom, b.Left, b.Right, old.Height)
                    Location = New Point(b.Left, b.Bottom)
                    Size = New Size(b.Width, old.Height)
                Case InsertType.Top
                    target.ShiftBelow(b.Top, b.Left, b.Right, old.Height)
                    Location = New Point(b.Left, b.Top)
                    Size = New Size(b.Width, old.Height)
                Case InsertType.Right
                    target.ShiftRightOf(b.Right, b.Top, b.Bottom, old.Width)
                    Location = New Point(b.Right, b.Top)
                    Size = New Size(old.Width, b.Height)
                Case InsertType.Left
                    target.ShiftRightOf(b.Left, b.Top, b.Bottom, old.Width)
                    Location = New Point(b.Left, b.Top)
                    Size = New Size(old.Width, b.Height)
            End Select
            target.ItemList.Add(Me)
            Parent = target
            Changed()
        End Sub
    End Class

    Public Class EmptySpaceItem
        Inherits BaseLayoutItem

        Public Sub New()
            TextVisible = False
        End Sub
    End Class

    Public Class SimpleLabelItem
        Inherits BaseLayoutItem

        Friend Overrides Function CanGrowHeight() As Boolean
            Return False
        End Function

        Friend Overrides Sub Paint(g As Graphics, font As Font, foreColor As Color)
            Dim r = ActualBounds
            Dim x = r.X + Padding.Left
            If Image IsNot Nothing Then
                g.DrawImage(Image, x, r.Y + Padding.Top, Image.Width, Image.Height)
                x += Image.Width + 4
            End If
            If TextVisible AndAlso Text <> "" Then
                TextRenderer.DrawText(g, Text, font, New Rectangle(x, r.Y, r.Right - x, r.Height), foreColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPrefix Or TextFormatFlags.WordBreak)
            End If
        End Sub
    End Class

    Public Class SimpleSeparator
        Inherits BaseLayoutItem

        Friend Overrides Function CanGrowHeight() As Boolean
            Return Size.Height > Size.Width
        End Function

        Friend Overrides Function CanGrowWidth() As Boolean
            Return Size.Width >= Size.Height
        End Function

        Friend Overrides Sub Paint(g As Graphics, font As Font, foreColor As Color)
            Dim r = ActualBounds
            Using p As New Pen(SystemColors.ControlDark)
                If r.Width >= r.Height Then
                    g.DrawLine(p, r.Left, r.Top + r.Height \ 2, r.Right, r.Top + r.Height \ 2)
                Else
                    g.DrawLine(p, r.Left + r.Width \ 2, r.Top, r.Left + r.Width \ 2, r.Bottom)
                End If
            End Using
        End Sub
    End Class

    Public Class SplitterItem
        Inherits BaseLayoutItem

        Friend Overrides Function CanGrowHeight() As Boolean
            Return Size.Height > Size.Width
        End Function

        Friend Overrides Function CanGrowWidth() As Boolean
            Return Size.Width >= Size.Height
        End Function

        ''' <summary>
        ''' Only paints the bar. No mouse dragging is handled, unlike DevExpress, where the user
        ''' drags a splitter item to resize the items on either side of it.
        ''' </summary>
        Friend Overrides Sub Paint(g As Graphics, font As Font, foreColor As Color)
            Using b As New SolidBrush(SystemColors.ControlLight)
                g.FillRectangle(b, ActualBounds)
            End Using
        End Sub
    End Class

    Public Class LayoutGroupItemCollection
        Implements IEnumerable

        Private ReadOnly mGroup As LayoutControlGroup

        Friend Sub New(group As LayoutControlGroup)
            mGroup = group
        End Sub

        Public Sub AddRange(items As BaseLayoutItem())
            For Each i In items
                i.Parent = mGroup
                mGroup.ItemList.Add(i)
            Next
            mGroup.Changed()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mGroup.ItemList.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class LayoutControlGroup
        Inherits BaseLayoutItem

        Friend ReadOnly ItemList As New List(Of BaseLayoutItem)
        ''' <summary>Set on the group that is a layout control's Root.</summary>
        Friend RootOf As LayoutControl

        Public Sub New()
            Items = New LayoutGroupItemCollection(Me)
            Padding = New Utils.Padding(5, 5, 5, 5)
        End Sub

        Public ReadOnly Property Items As LayoutGroupItemCollection
        Public Property GroupBordersVisible As Boolean = True
        Public Property EnableIndentsWithoutBorders As DefaultBoolean
        Public Property CaptionImage As Image
        Public Property CaptionImagePadding As Utils.Padding
        Public Property ExpandButtonMode As DevExpress.Utils.Controls.ExpandButtonMode
        ''' <summary>
        ''' Only stored. No expand button is drawn or handled, and ExpandButtonMode and
        ''' ExpandOnDoubleClick are ignored too, unlike DevExpress, where this shows a button that
        ''' collapses and expands the group.
        ''' </summary>
        Public Property ExpandButtonVisible As Boolean
        Public Property ExpandOnDoubleClick As Boolean
        Public Property HeaderButtonsLocation As GroupElementLocation

        Public Event MouseDown As MouseEventHandler
        Public Event MouseUp As MouseEventHandler

        Friend Sub RaiseMouseDown(e As MouseEventArgs)
            RaiseEvent MouseDown(Me, e)
        End Sub

        Friend Sub RaiseMouseUp(e As MouseEventArgs)
            RaiseEvent MouseUp(Me, e)
        End Sub

        Friend Overrides Function CanGrowWidth() As Boolean
            Return MyBase.CanGrowWidth() AndAlso ItemList.Any(Function(i) i.ShownAtRuntime AndAlso i.CanGrowWidth())
        End Function

        Friend Overrides Function CanGrowHeight() As Boolean
            Return MyBase.CanGrowHeight() AndAlso ItemList.Any(Function(i) i.ShownAtRuntime AndAlso i.CanGrowHeight())
        End Function

        Private ReadOnly Property ShowsCaption As Boolean
            Get
                Return GroupBordersVisible AndAlso TextVisible
            End Get
        End Property

        ''' <summary>The space between the group's edge and its items, read from the designed sizes.</summary>
        Private Function Insets() As Utils.Padding
            If ItemList.Count = 0 Then Return Padding
            Dim right = ItemList.Max(Function(i) i.Bounds.Right)
            Dim bottom = ItemList.Max(Function(i) i.Bounds.Bottom)
            Dim side = Math.Max(0, (Size.Width - right) \ 2)
            Dim restV = Math.Max(0, Size.Height - bottom)
            Return New Utils.Padding(side, side, Math.Max(0, restV - side), Math.Min(side, restV))
        End Function

        Friend Sub ShiftBelow(y As Integer, left As Integer, right As Integer, delta As Integer)
            For Each i In ItemList
                Dim b = i.Bounds
                If b.Top >= y AndAlso b.Left < right AndAlso b.Right > left Then i.Location = New Point(b.Left, b.Top + delta)
            Next
        End Sub

        Friend Sub ShiftRightOf(x As Integer, top As Integer, bottom As Integer, delta As Integer)
            For Each i In ItemList
                Dim b = i.Bounds
                If b.Left >= x AndAlso b.Top < bottom AndAlso b.Bottom > top Then i.Location = New Point(b.Left + delta, b.Top)
            Next
        End Sub

        ''' <summary>Maps designed positions to shown ones, dropping bands that only hidden items cover.</summary>
        Private Shared Function BandMap(items As List(Of BaseLayoutItem), vertical As Boolean) As Func(Of Integer, Integer)
            Dim edges As New SortedSet(Of Integer)
            For Each i In items
                Dim b = i.Bounds
                edges.Add(If(vertical, b.Top, b.Left))
                edges.Add(If(vertical, b.Bottom, b.Right))
            Next
            Dim e = edges.ToList()
            Dim removed As New List(Of KeyValuePair(Of Integer, Integer))
            For k = 0 To e.Count - 2
                Dim a = e(k), z = e(k + 1)
                Dim covering = items.Where(Function(i)
                                               Dim b = i.Bounds
                                               Return If(vertical, b.Top <= a AndAlso b.Bottom >= z, b.Left <= a AndAlso b.Right >= z)
                                           End Function).ToList()
                If covering.Count > 0 AndAlso covering.All(Function(i) Not i.ShownAtRuntime) Then removed.Add(New KeyValuePair(Of Integer, Integer)(a, z))
            Next
            Return Function(v As Integer)
                       Dim shift = 0
                       For Each r In removed
                           If v >= r.Value Then
                               shift += r.Value - r.Key
                           ElseIf v > r.Key Then
                               shift += v - r.Key
                           End If
                       Next
                       Return v - shift
                   End Function
        End Function

        ''' <summary>Where the extra width (or height) goes: items from this position on move, growable items across it grow.
        ''' Integer.MaxValue when nothing there can grow (the extra space stays empty after the items).</summary>
        Private Shared Function Cut(rects As List(Of KeyValuePair(Of BaseLayoutItem, Rectangle)), vertical As Boolean, extent As Integer) As Integer
            Dim c = extent
            For guard = 0 To rects.Count
                Dim at = c
                Dim crossing = rects.Where(Function(p)
                                               Dim lo = If(vertical, p.Value.Top, p.Value.Left)
                                               Dim hi = If(vertical, p.Value.Bottom, p.Value.Right)
                                               Return lo < at AndAlso hi >= at
                                           End Function).ToList()
                If crossing.Count = 0 Then Return Integer.MaxValue
                If crossing.Any(Function(p) If(vertical, p.Key.CanGrowHeight(), p.Key.CanGrowWidth())) Then Return c
                c = crossing.Min(Function(p) If(vertical, p.Value.Top, p.Value.Left))
            Next
            Return Integer.MaxValue
        End Function

        Friend Overrides Sub Arrange(r As Rectangle)
            MyBase.Arrange(r)
            Dim ins = Insets()
            Dim content As New Rectangle(r.X + ins.Left, r.Y + ins.Top, Math.Max(0, r.Width - ins.Left - ins.Right), Math.Max(0, r.Height - ins.Top - ins.Bottom))
            If ItemList.Count = 0 Then Return
            Dim mapX = BandMap(ItemList, False)
            Dim mapY = BandMap(ItemList, True)
            Dim rects As New List(Of KeyValuePair(Of BaseLayoutItem, Rectangle))
            For Each i In ItemList
                Dim b = i.Bounds
                Dim x1 = mapX(b.Left), y1 = mapY(b.Top)
                rects.Add(New KeyValuePair(Of BaseLayoutItem, Rectangle)(i, New Rectangle(x1, y1, mapX(b.Right) - x1, mapY(b.Bottom) - y1)))
            Next
            Dim shown = rects.Where(Function(p) p.Key.ShownAtRuntime).ToList()
            Dim extentX = If(rects.Count = 0, 0, rects.Max(Function(p) p.Value.Right))
            Dim extentY = If(rects.Count = 0, 0, rects.Max(Function(p) p.Value.Bottom))
            Dim dx = content.Width - extentX
            Dim dy = content.Height - extentY
            Dim cutX = Cut(shown, False, extentX)
            Dim cutY = Cut(shown, True, extentY)
            For Each p In rects
                Dim i = p.Key
                If Not i.ShownAtRuntime Then
                    i.HideControls()
                    Continue For
                End If
                Dim b = p.Value
                If b.Left >= cutX Then
                    b.X += dx
                ElseIf b.Right >= cutX AndAlso i.CanGrowWidth() Then
                    b.Width = Math.Max(0, b.Width + dx)
                End If
                If b.Top >= cutY Then
                    b.Y += dy
                ElseIf b.Bottom >= cutY AndAlso i.CanGrowHeight() Then
                    b.Height = Math.Max(0, b.Height + dy)
                End If
                b.Offset(content.Location)
                i.Arrange(b)
            Next
        End Sub

        Friend Overrides Sub HideControls()
            For Each i In ItemList
                i.HideControls()
            Next
        End Sub

        Friend Overrides Sub Paint(g As Graphics, font As Font, foreColor As Color)
            Dim r = ActualBounds
            If GroupBordersVisible AndAlso r.Width > 2 AndAlso r.Height > 2 Then
                Using p As New Pen(SystemColors.ControlDark)
                    g.DrawRectangle(p, r.X + 1, r.Y + 1, r.Width - 3, r.Height - 3)
                End Using
                If ShowsCaption AndAlso Text <> "" Then
                    Dim x = r.X + 8
                    If CaptionImage IsNot Nothing Then
                        g.DrawImage(CaptionImage, x, r.Y + 4, CaptionImage.Width, CaptionImage.Height)
                        x += CaptionImage.Width + 4
                    End If
                    Using bold As New Font(font, FontStyle.Bold)
                        TextRenderer.DrawText(g, Text, bold, New Rectangle(x, r.Y + 2, r.Right - x - 4, 20), foreColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPrefix Or TextFormatFlags.EndEllipsis)
                    End Using
                End If
            End If
            For Each i In ItemList
                If i.ShownAtRuntime Then i.Paint(g, font, foreColor)
            Next
        End Sub

        Friend Function GroupAt(pt As Point) As LayoutControlGroup
            For Each i In ItemList
                Dim g = TryCast(i, LayoutControlGroup)
                If g IsNot Nothing AndAlso g.ShownAtRuntime AndAlso g.ActualBounds.Contains(pt) Then Return g.GroupAt(pt)
            Next
            Return Me
        End Function
    End Class

    Public Class HiddenItemCollection
        Private ReadOnly mOwner As LayoutControl
        Friend ReadOnly List As New List(Of BaseLayoutItem)

        Friend Sub New(owner As LayoutControl)
            mOwner = owner
        End Sub

        Public Sub AddRange(items As BaseLayoutItem())
            List.AddRange(items)
            mOwner.ItemChanged()
        End Sub
    End Class

    Public Class OptionsFocus
        Public Property AllowFocusControlOnActivatedTabPage As Boolean = True
        Public Property AllowFocusReadonlyEditors As Boolean = True
        Public Property AllowFocusTabbedGroups As Boolean = True
        Public Property EnableAutoTabOrder As Boolean = True
        Public Property MoveFocusDirection As MoveFocusDirection
    End Class

    Public Class OptionsView
        Public Property UseDefaultDragAndDropRendering As Boolean = True
    End Class

    Public Class OptionsCustomizationForm
        Public Property DesignTimeCustomizationFormPositionAndSize As Rectangle
    End Class

    Public Class LayoutControl
        Inherits Control
        Implements ISupportInitialize

        Private mRoot As LayoutControlGroup
        Private mInit As Boolean
        Private mArranging As Boolean
        ''' <summary>Each control's tab index as Controls.Add (or the last tab ordering here) gave it.</summary>
        Private ReadOnly mGivenTabIndex As New Dictionary(Of Control, Integer)

        Public Sub New()
            HiddenItems = New HiddenItemCollection(Me)
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        End Sub

        Public ReadOnly Property HiddenItems As HiddenItemCollection
        Public ReadOnly Property OptionsFocus As New OptionsFocus()
        Public ReadOnly Property OptionsView As New OptionsView()
        Public ReadOnly Property OptionsCustomizationForm As New OptionsCustomizationForm()
        Public Property LayoutVersion As String = ""
        ''' <summary>
        ''' Only stored. This stub has no runtime customization menu or form, unlike DevExpress,
        ''' where customization True lets the user open the customization form and rearrange items
        ''' at runtime.
        ''' </summary>
        Public Property AllowCustomization As Boolean = True

        Public Property Root As LayoutControlGroup
            Get
                Return mRoot
            End Get
            Set(value As LayoutControlGroup)
                If mRoot IsNot Nothing Then mRoot.RootOf = Nothing
                mRoot = value
                If value IsNot Nothing Then value.RootOf = Me
                ItemChanged()
            End Set
        End Property

        ''' <summary>The caption width shared by the left-hand captions, measured at the last layout.</summary>
        Friend AlignedTextWidth As Integer

        Private Sub MeasureCaptions(g As LayoutControlGroup)
            For Each i In g.ItemList
                If Not i.ShownAtRuntime Then Continue For
                Dim li = TryCast(i, LayoutControlItem)
                If li IsNot Nothing AndAlso li.IsAlignedCaption Then AlignedTextWidth = Math.Max(AlignedTextWidth, li.MeasuredTextWidth(Font))
                If TypeOf i Is LayoutControlGroup Then MeasureCaptions(DirectCast(i, LayoutControlGroup))
            Next
        End Sub

        Friend Sub ItemChanged()
            If mInit OrElse mArranging Then Return
            ArrangeItems()
        End Sub

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            ArrangeItems()
        End Sub

        ''' <summary>Puts every shown item at its place (also while the control's own layout is suspended).</summary>
        Private Sub ArrangeItems()
            If mInit OrElse mRoot Is Nothing OrElse mArranging Then Return
            mArranging = True
            Try
                AlignedTextWidth = 0
                MeasureCaptions(mRoot)
                For Each h In HiddenItems.List
                    h.HideControls()
                Next
                If mRoot.ShownAtRuntime Then mRoot.Arrange(New Rectangle(Point.Empty, ClientSize)) Else mRoot.HideControls()
                ' The automatic tab order; with it off, the tab indexes the designer gave stand (none given, as where a
                ' form's resources hold none, the layout's order too).
                If OptionsFocus.EnableAutoTabOrder OrElse mGivenTabIndex.All(Function(p) p.Key.TabIndex = p.Value) Then OrderTabs(mRoot, 0)
            Finally
                mArranging = False
            End Try
            Invalidate()
        End Sub

        ''' <summary>Gives the items' controls the tab order of the layout, group by group: row by row from the top,
        ''' left to right (column by column for DownThenAcross). Returns the next tab index.</summary>
        Private Function OrderTabs(g As LayoutControlGroup, index As Integer) As Integer
            Dim across = OptionsFocus.MoveFocusDirection = MoveFocusDirection.AcrossThenDown
            For Each i In g.ItemList.OrderBy(Function(x) If(across, x.Bounds.Top, x.Bounds.Left)).ThenBy(Function(x) If(across, x.Bounds.Left, x.Bounds.Top))
                Dim c = If(TypeOf i Is LayoutControlItem, DirectCast(i, LayoutControlItem).Control, Nothing)
                If c IsNot Nothing AndAlso c.Parent Is Me Then
                    c.TabIndex = index
                    mGivenTabIndex(c) = index
                    index += 1
                ElseIf TypeOf i Is LayoutControlGroup Then
                    index = OrderTabs(DirectCast(i, LayoutControlGroup), index)
                End If
            Next
            Return index
        End Function

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            mGivenTabIndex(e.Control) = e.Control.TabIndex
        End Sub

        Protected Overrides Sub OnControlRemoved(e As ControlEventArgs)
            MyBase.OnControlRemoved(e)
            mGivenTabIndex.Remove(e.Control)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If mRoot IsNot Nothing AndAlso mRoot.ShownAtRuntime Then mRoot.Paint(e.Graphics, Font, ForeColor)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If mRoot IsNot Nothing Then mRoot.GroupAt(e.Location).RaiseMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If mRoot IsNot Nothing Then mRoot.GroupAt(e.Location).RaiseMouseUp(e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mInit = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            mInit = False
            ItemChanged()
        End Sub
    End Class

End Namespace
