' Stands in for DevExpress.XtraGrid.Views.Grid.GridView: the table view with its options, row events and master-detail events.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo

Namespace DevExpress.XtraGrid.Views.Grid

    Public Class GridOptionsView
        Friend Owner As GridView
        Private _newItemRowPosition As NewItemRowPosition

        Public Property ShowAutoFilterRow As Boolean
        Public Property ShowButtonMode As ShowButtonModeEnum
        Public Property ShowDetailButtons As Boolean = True
        Public Property ShowGroupPanel As Boolean = True
        Public Property ShowHorizontalLines As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowVerticalLines As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowIndicator As Boolean = True
        Public Property ShowPreview As Boolean
        Public Property ShowViewCaption As Boolean
        Public Property ShowColumnHeaders As Boolean = True

        Public Property NewItemRowPosition As NewItemRowPosition
            Get
                Return _newItemRowPosition
            End Get
            Set(value As NewItemRowPosition)
                _newItemRowPosition = value
                If Owner IsNot Nothing Then Owner.SyncGridRows()
            End Set
        End Property
    End Class

    Public Class GridOptionsSelection
        Public Property CheckBoxSelectorColumnWidth As Integer
        Public Property EnableAppearanceFocusedCell As Boolean = True
        Public Property EnableAppearanceFocusedRow As Boolean = True
        Public Property MultiSelect As Boolean
        Public Property MultiSelectMode As GridMultiSelectMode
        Public Property ShowCheckBoxSelectorInColumnHeader As DefaultBoolean
        Public Property ShowCheckBoxSelectorInGroupRow As DefaultBoolean
        Public Property ShowCheckBoxSelectorInPrintExport As DefaultBoolean
    End Class

    Public Class GridOptionsCustomization
        Public Property AllowGroup As Boolean = True
        Public Property AllowQuickHideColumns As Boolean = True
    End Class

    Public Class GridOptionsDetail
        Public Property AllowZoomDetail As Boolean = True
        Public Property EnableMasterViewMode As Boolean = True
        Public Property ShowDetailTabs As Boolean = True
        Public Property ShowEmbeddedDetailIndent As DefaultBoolean
        Public Property SmartDetailExpand As Boolean = True
    End Class

    Public Class GridOptionsNavigation
        Public Property EnterMoveNextColumn As Boolean
    End Class

    Public Class GridOptionsMenu
        Public Property EnableColumnMenu As Boolean = True
        Public Property EnableFooterMenu As Boolean = True
        Public Property EnableGroupPanelMenu As Boolean = True
    End Class

    Public Class GridViewAppearances
        Public ReadOnly Property FocusedCell As New AppearanceObject()
    End Class

    Public Class GridView
        Inherits ColumnView

        Public Sub New()
            OptionsView.Owner = Me
        End Sub

        Public ReadOnly Property OptionsView As New GridOptionsView()
        Public ReadOnly Property OptionsSelection As New GridOptionsSelection()
        Public ReadOnly Property OptionsCustomization As New GridOptionsCustomization()
        Public ReadOnly Property OptionsDetail As New GridOptionsDetail()
        Public ReadOnly Property OptionsNavigation As New GridOptionsNavigation()
        Public ReadOnly Property OptionsMenu As New GridOptionsMenu()
        Public ReadOnly Property Appearance As New GridViewAppearances()
        Public Property PreviewFieldName As String = ""
        Public Property FocusRectStyle As DrawFocusRectStyle = DrawFocusRectStyle.CellFocus
        Public Property BorderStyle As BorderStyles

        Public Event RowClick As EventHandler(Of RowClickEventArgs)
        Public Event InitNewRow As EventHandler(Of InitNewRowEventArgs)
        Public Event RowCellStyle As EventHandler(Of RowCellStyleEventArgs)
        Public Event MasterRowEmpty As EventHandler(Of MasterRowEmptyEventArgs)
        Public Event MasterRowGetChildList As EventHandler(Of MasterRowGetChildListEventArgs)
        Public Event MasterRowGetRelationName As EventHandler(Of MasterRowGetRelationNameEventArgs)
        Public Event MasterRowGetRelationCount As EventHandler(Of MasterRowGetRelationCountEventArgs)

        Friend Overrides ReadOnly Property OptionsSelectionMulti As Boolean
            Get
                Return OptionsSelection.MultiSelect
            End Get
        End Property

        Friend Overrides ReadOnly Property ShowsNewItemRow As Boolean
            Get
                Return OptionsView.NewItemRowPosition <> NewItemRowPosition.None AndAlso OptionsBehavior.Editable AndAlso
                       Not OptionsBehavior.ReadOnly AndAlso OptionsBehavior.AllowAddRows <> DefaultBoolean.False
            End Get
        End Property

        Friend Overrides ReadOnly Property OptionsNavigationEnterMoves As Boolean
            Get
                Return OptionsNavigation.EnterMoveNextColumn
            End Get
        End Property

        Protected Friend Overrides Sub ApplyGridOptions()
            Dim g = Grid
            g.MultiSelect = OptionsSelection.MultiSelect
            ' Selection is always whole rows here, whatever MultiSelectMode or FocusRectStyle
            ' hold; DevExpress can focus and select single cells.
            g.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            g.RowHeadersVisible = OptionsView.ShowIndicator
            g.ColumnHeadersVisible = OptionsView.ShowColumnHeaders
            If Not Appearance.FocusedCell.BackColor.IsEmpty AndAlso Appearance.FocusedCell.Options.UseBackColor Then
                g.DefaultCellStyle.SelectionBackColor = Appearance.FocusedCell.BackColor
                g.DefaultCellStyle.SelectionForeColor = SystemColors.ControlText
            End If
            g.CellBorderStyle = If(OptionsView.ShowVerticalLines = DefaultBoolean.False,
                                   If(OptionsView.ShowHorizontalLines = DefaultBoolean.False, DataGridViewCellBorderStyle.None, DataGridViewCellBorderStyle.SingleHorizontal),
                                   If(OptionsView.ShowHorizontalLines = DefaultBoolean.False, DataGridViewCellBorderStyle.SingleVertical, DataGridViewCellBorderStyle.Single))
        End Sub

        Protected Overrides Sub OnInitNewRow(rowHandle As Integer)
            RaiseEvent InitNewRow(Me, New InitNewRowEventArgs(rowHandle))
        End Sub

        Protected Friend Overrides Sub OnRowCellStyle(rowHandle As Integer, column As GridColumn, appearance As AppearanceObject)
            RaiseEvent RowCellStyle(Me, New RowCellStyleEventArgs(rowHandle, column, appearance))
        End Sub

        Protected Friend Overrides Sub OnRowClickCore(rowHandle As Integer, e As MouseEventArgs)
            RaiseEvent RowClick(Me, New RowClickEventArgs(e, rowHandle))
        End Sub

        ''' <summary>What is under a point of the grid control.</summary>
        Public Function CalcHitInfo(pt As Point) As GridHitInfo
            If Grid Is Nothing Then Return New GridHitInfo(Nothing)
            Dim p = pt
            If GridControl IsNot Nothing AndAlso Grid.Parent IsNot Nothing Then p = Grid.PointToClient(GridControl.PointToScreen(pt))
            Dim hit = Grid.HitTest(p.X, p.Y)
            ' The hit info carries only the column under the point; the DevExpress GridHitInfo
            ' also reports the row handle and which part of the view was hit.
            Dim col = ColumnOfGrid(hit.ColumnIndex)
            Return New GridHitInfo(col)
        End Function

        ''' <summary>The child rows of a master row for a detail level: asked through MasterRowGetChildList, else read from the row's property.</summary>
        Friend Function GetChildSource(rowHandle As Integer, ByRef relationName As String) As Object
            ' With no handler the relation count stays 1, so every row is treated as having one
            ' relation; DevExpress takes the default count from the relations it finds in the data
            ' source.
            Dim countArgs As New MasterRowGetRelationCountEventArgs(rowHandle) With {.RelationCount = 1}
            RaiseEvent MasterRowGetRelationCount(Me, countArgs)
            If countArgs.RelationCount < 1 Then Return Nothing
            Dim nameArgs As New MasterRowGetRelationNameEventArgs(rowHandle)
            RaiseEvent MasterRowGetRelationName(Me, nameArgs)
            If nameArgs.RelationName <> "" Then relationName = nameArgs.RelationName
            Dim empty As New MasterRowEmptyEventArgs(rowHandle)
            RaiseEvent MasterRowEmpty(Me, empty)
            If empty.IsEmpty Then Return Nothing
            Dim childArgs As New MasterRowGetChildListEventArgs(rowHandle)
            RaiseEvent MasterRowGetChildList(Me, childArgs)
            If childArgs.ChildList IsNot Nothing Then Return childArgs.ChildList
            Dim row = GetRow(rowHandle)
            If row Is Nothing OrElse String.IsNullOrEmpty(relationName) Then Return Nothing
            Return TryCast(DevExpress.Data.ListData.GetValue(row, relationName), IEnumerable)
        End Function

        Protected Friend Overrides Sub OnFocusedRowChangedCore()
            If GridControl IsNot Nothing AndAlso GridControl.MainView Is Me Then GridControl.UpdateDetail()
        End Sub
    End Class

End Namespace
