' Stands in for DevExpress.XtraGrid.GridControl: hosts its main view (and a detail level) in DataGridViews.
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.XtraGrid

    Public Class GridLevelNode
        Public Property RelationName As String = ""
        Public Property LevelTemplate As BaseView
    End Class

    Public Class GridLevelNodeCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridLevelNode)

        Public Sub AddRange(nodes As GridLevelNode())
            For Each n In nodes
                Add(n)
            Next
        End Sub
    End Class

    Public Class GridLevelTree
        Public ReadOnly Property Nodes As New GridLevelNodeCollection()
    End Class

    Public Class ViewRepositoryCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseView)

        Private ReadOnly _grid As GridControl

        Friend Sub New(grid As GridControl)
            _grid = grid
        End Sub

        Public Sub AddRange(views As BaseView())
            For Each v In views
                Add(v)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As BaseView)
            MyBase.InsertItem(index, item)
            If item.GridControl Is Nothing Then item.GridControl = _grid
        End Sub
    End Class

    Public Class GridControl
        Inherits Control
        Implements ISupportInitialize

        Public Const InvalidRowHandle As Integer = Integer.MinValue
        Public Const NewItemRowHandle As Integer = Integer.MinValue + 1

        Private ReadOnly _split As New SplitContainer() With {.Dock = DockStyle.Fill, .Orientation = Orientation.Horizontal, .Panel2Collapsed = True}
        Private ReadOnly _mainGrid As New InnerGrid()
        Private ReadOnly _detailGrid As New InnerGrid()
        Private _mainView As BaseView
        Private _detailView As ColumnView
        Private _focusedView As BaseView
        Private _dataSource As Object
        Private _dataMember As String = ""
        Private _initializing As Boolean

        Public Sub New()
            ViewCollection = New ViewRepositoryCollection(Me)
            ' The grid control is the tab stop, not its parts, so the form's SelectNextControl from the grid goes on past it.
            CType(_split, Control).TabStop = False
            _split.Panel1.Controls.Add(_mainGrid)
            _split.Panel2.Controls.Add(_detailGrid)
            Controls.Add(_split)
            HookGrid(_mainGrid)
            HookGrid(_detailGrid)
        End Sub

        Public ReadOnly Property ViewCollection As ViewRepositoryCollection
        Public ReadOnly Property RepositoryItems As New RepositoryItemCollection()
        Public ReadOnly Property LevelTree As New GridLevelTree()
        Public Property ShowOnlyPredefinedDetails As Boolean
        Public Property MenuManager As Object

        Public Event FocusedViewChanged As EventHandler(Of ViewFocusEventArgs)
        Public Event ProcessGridKey As KeyEventHandler

        ''' <summary>
        ''' Holds at most the main view and the visible detail view, built fresh on each read; the
        ''' DevExpress Views collection also holds the clone made for each opened detail.
        ''' </summary>
        Public ReadOnly Property Views As IList(Of BaseView)
            Get
                Dim all As New List(Of BaseView)()
                If _mainView IsNot Nothing Then all.Add(_mainView)
                If _detailView IsNot Nothing AndAlso Not _split.Panel2Collapsed Then all.Add(_detailView)
                Return all
            End Get
        End Property

        ''' <summary>True while the grid or its editor has the keyboard.</summary>
        Public Shadows ReadOnly Property Focused As Boolean
            Get
                Return ContainsFocus
            End Get
        End Property

        Public Property MainView As BaseView
            Get
                Return _mainView
            End Get
            Set(value As BaseView)
                _mainView = value
                If value IsNot Nothing Then
                    value.GridControl = Me
                    If Not ViewCollection.Contains(value) Then ViewCollection.Add(value)
                End If
                _focusedView = value
                If Not _initializing Then ShowMainView()
            End Set
        End Property

        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                If Not _initializing Then ShowMainView()
            End Set
        End Property

        Public Property DataMember As String
            Get
                Return _dataMember
            End Get
            Set(value As String)
                _dataMember = If(value, "")
                If Not _initializing Then ShowMainView()
            End Set
        End Property

        Public ReadOnly Property FocusedView As BaseView
            Get
                Return If(_focusedView, _mainView)
            End Get
        End Property

        Friend ReadOnly Property IsInitializing As Boolean
            Get
                Return _initializing
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
            ShowMainView()
        End Sub

        Private Sub ShowMainView()
            Dim view = TryCast(_mainView, ColumnView)
            If view Is Nothing Then Return
            view.Attach(_mainGrid)
            view.AttachList()
            UpdateDetail()
        End Sub

        ''' <summary>Shows the child rows of the focused master row in the detail level below the master rows.</summary>
        Friend Sub UpdateDetail()
            Dim master = TryCast(_mainView, GridView)
            If master Is Nothing OrElse LevelTree.Nodes.Count = 0 OrElse Not master.OptionsDetail.EnableMasterViewMode Then
                _split.Panel2Collapsed = True
                Return
            End If
            ' Only the first level node is ever read, so one relation is shown at one depth;
            ' DevExpress walks the whole level tree, including nested details.
            Dim node = LevelTree.Nodes(0)
            Dim relation = node.RelationName
            Dim child As Object = Nothing
            ' Only the focused master row's children are fetched; with no focused data row (a
            ' handle below zero) the template gets an empty list and the pane stays collapsed.
            If master.FocusedRowHandle >= 0 Then child = master.GetChildSource(master.FocusedRowHandle, relation)
            Dim template = TryCast(node.LevelTemplate, ColumnView)
            If template Is Nothing AndAlso child Is Nothing Then
                _split.Panel2Collapsed = True
                Return
            End If
            If template Is Nothing Then
                If _detailView Is Nothing OrElse Not ViewCollection.Contains(_detailView) Then _detailView = New GridView() With {.GridControl = Me}
                template = _detailView
            End If
            _detailView = template
            If template.GridControl Is Nothing Then template.GridControl = Me
            template.SetChildSource(If(child, New List(Of Object)()))
            template.Attach(_detailGrid)
            ' Detail rows sit in a separate lower pane that takes 60 percent of the height (at
            ' least 20 pixels), whereas DevExpress opens each expanded detail inline beneath its
            ' master row.
            _split.Panel2Collapsed = child Is Nothing
            If Not _split.Panel2Collapsed Then _split.SplitterDistance = Math.Max(20, CInt(_split.Height * 0.6))
        End Sub

        Private Function ViewOf(g As DataGridView) As ColumnView
            If g Is _mainGrid Then Return TryCast(_mainView, ColumnView)
            Return _detailView
        End Function

        Private Sub HookGrid(g As InnerGrid)
            AddHandler g.Enter, Sub(s, e)
                                    Dim v = ViewOf(g)
                                    If v IsNot Nothing AndAlso v IsNot _focusedView Then
                                        Dim prev = _focusedView
                                        _focusedView = v
                                        RaiseEvent FocusedViewChanged(Me, New ViewFocusEventArgs(prev, v))
                                    End If
                                End Sub
            AddHandler g.GotFocus, Sub(s, e)
                                       ' The keyboard coming back from the view's own cell editor is no entry into the grid.
                                       If ViewOf(g) IsNot Nothing AndAlso ViewOf(g).ReturningFocus Then Return
                                       OnGotFocus(e)
                                       Dim v = ViewOf(g)
                                       If v IsNot Nothing AndAlso Not v.ReturningFocus Then v.RaiseGotFocus()
                                   End Sub
            AddHandler g.KeyDown, Sub(s, e)
                                      RaiseEvent ProcessGridKey(Me, e)
                                      If e.Handled Then Return
                                      OnKeyDown(e)
                                      Dim v = ViewOf(g)
                                      If v Is Nothing OrElse e.Handled Then Return
                                      v.RaiseKeyDown(e)
                                      v.HandleGridKey(e)
                                  End Sub
            AddHandler g.LostFocus, Sub(s, e)
                                        If IsHandleCreated Then BeginInvoke(New MethodInvoker(Sub() CheckRowsOnLeave(g)))
                                    End Sub
            AddHandler g.KeyUp, Sub(s, e)
                                    OnKeyUp(e)
                                    Dim v = ViewOf(g)
                                    If v IsNot Nothing AndAlso Not e.Handled Then v.RaiseKeyUp(e)
                                End Sub
            AddHandler g.KeyPress, Sub(s, e)
                                       OnKeyPress(e)
                                       Dim v = ViewOf(g)
                                       If v IsNot Nothing AndAlso Not e.Handled Then v.HandleGridKeyPress(e)
                                   End Sub
            AddHandler g.MouseDown, Sub(s, e)
                                        Dim pt = PointToClient(g.PointToScreen(e.Location))
                                        Dim ev As New MouseEventArgs(e.Button, e.Clicks, pt.X, pt.Y, e.Delta)
                                        OnMouseDown(ev)
                                        Dim v = ViewOf(g)
                                        If v IsNot Nothing Then v.RaiseMouseDown(ev)
                                    End Sub
        End Sub

        ' When the keyboard leaves the grid, a changed row is validated and committed; an invalid row keeps the keyboard.
        Private Sub CheckRowsOnLeave(g As DataGridView)
            If IsDisposed OrElse ContainsFocus Then Return
            Dim v = ViewOf(g)
            If v IsNot Nothing AndAlso Not v.UpdateCurrentRow() AndAlso g.CanFocus Then g.Focus()
        End Sub

        Friend Sub RaiseProcessGridKey(e As KeyEventArgs)
            RaiseEvent ProcessGridKey(Me, e)
        End Sub

        ' A form's Validate posts the open cell editor's value into its row and commits a new row (its list's new item is ended);
        ' another changed row is committed when it is left.
        Protected Overrides Sub OnValidating(e As CancelEventArgs)
            For Each v In Views
                Dim cv = TryCast(v, ColumnView)
                If cv IsNot Nothing AndAlso Not If(cv.EditsNewRow, cv.UpdateCurrentRow(), cv.PostEditor()) Then
                    e.Cancel = True
                    Return
                End If
            Next
            MyBase.OnValidating(e)
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            If Not _mainGrid.ContainsFocus AndAlso Not _detailGrid.ContainsFocus Then _mainGrid.Focus()
        End Sub

        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(400, 200)
            End Get
        End Property

        ''' <summary>The DataGridView a view is drawn in; keys reach the grid control first.</summary>
        Private Class InnerGrid
            Inherits DataGridView

            Public Sub New()
                Dock = DockStyle.Fill
                BackgroundColor = SystemColors.Window
                BorderStyle = BorderStyle.None
                AllowUserToResizeRows = False
                RowHeadersWidth = 24
                StandardTab = False
                EditMode = DataGridViewEditMode.EditProgrammatically
                DoubleBuffered = True
            End Sub

            Protected Overrides Function ProcessDialogKey(keyData As Keys) As Boolean
                Dim key = keyData And Keys.KeyCode
                If key = Keys.Enter OrElse key = Keys.Tab OrElse key = Keys.Escape Then
                    Dim e As New KeyEventArgs(keyData)
                    OnKeyDown(e)
                    If e.Handled Then Return True
                    If key = Keys.Tab Then Return MyBase.ProcessDialogKey(keyData)
                    Return key <> Keys.Escape
                End If
                Return MyBase.ProcessDialogKey(keyData)
            End Function

            ' Mono's OnKeyDown sets Handled to this answer after the KeyDown handlers ran: a key they took (Tab moving the
            ' focused cell) stays handled, so the form does not move the keyboard on as well.
            Protected Overrides Function ProcessDataGridViewKey(e As KeyEventArgs) As Boolean
                If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Tab OrElse e.KeyCode = Keys.F2 Then Return e.Handled
                Return MyBase.ProcessDataGridViewKey(e)
            End Function
        End Class
    End Class

End Namespace
