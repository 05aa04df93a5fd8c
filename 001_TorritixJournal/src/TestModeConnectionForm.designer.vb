<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TestModeConnectionForm
    Inherits Torritix.Journal.BaseForm

    'Dialog overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TestModeConnectionForm))
        Me.TheLayoutControl = New DevExpress.XtraLayout.LayoutControl()
        Me.EditNormalConnectionsSimpleButton = New DevExpress.XtraEditors.SimpleButton()
        Me.CloseSimpleButton = New DevExpress.XtraEditors.SimpleButton()
        Me.BinariesDatabaseGridControl = New DevExpress.XtraGrid.GridControl()
        Me.BinariesDatabaseGridView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colBinariesValueName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colBinariesValue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BinariesConnectionStringRepositoryItemButtonEdit = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.ClinicDatabaseGridControl = New DevExpress.XtraGrid.GridControl()
        Me.ClinicDatabaseGridView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colClinicValueName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colClinicValue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ClinicConnectionStringRepositoryItemButtonEdit = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.TheLayoutControlGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ClinicDatabaseLayoutControlItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.BinariesDatabaseLayoutControlItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CloseButtonLayoutControlItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.bsClinic = New System.Windows.Forms.BindingSource(Me.components)
        Me.bsBinaries = New System.Windows.Forms.BindingSource(Me.components)
        CType(Me.TheLayoutControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TheLayoutControl.SuspendLayout()
        CType(Me.BinariesDatabaseGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BinariesDatabaseGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BinariesConnectionStringRepositoryItemButtonEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClinicDatabaseGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClinicDatabaseGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClinicConnectionStringRepositoryItemButtonEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TheLayoutControlGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClinicDatabaseLayoutControlItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BinariesDatabaseLayoutControlItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CloseButtonLayoutControlItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsClinic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsBinaries, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TheLayoutControl
        '
        Me.TheLayoutControl.Controls.Add(Me.EditNormalConnectionsSimpleButton)
        Me.TheLayoutControl.Controls.Add(Me.CloseSimpleButton)
        Me.TheLayoutControl.Controls.Add(Me.BinariesDatabaseGridControl)
        Me.TheLayoutControl.Controls.Add(Me.ClinicDatabaseGridControl)
        resources.ApplyResources(Me.TheLayoutControl, "TheLayoutControl")
        Me.TheLayoutControl.Name = "TheLayoutControl"
        Me.TheLayoutControl.OptionsView.UseDefaultDragAndDropRendering = False
        Me.TheLayoutControl.Root = Me.TheLayoutControlGroup
        '
        'EditNormalConnectionsSimpleButton
        '
        resources.ApplyResources(Me.EditNormalConnectionsSimpleButton, "EditNormalConnectionsSimpleButton")
        Me.EditNormalConnectionsSimpleButton.Name = "EditNormalConnectionsSimpleButton"
        Me.EditNormalConnectionsSimpleButton.StyleController = Me.TheLayoutControl
        '
        'CloseSimpleButton
        '
        resources.ApplyResources(Me.CloseSimpleButton, "CloseSimpleButton")
        Me.CloseSimpleButton.Name = "CloseSimpleButton"
        Me.CloseSimpleButton.StyleController = Me.TheLayoutControl
        '
        'BinariesDatabaseGridControl
        '
        resources.ApplyResources(Me.BinariesDatabaseGridControl, "BinariesDatabaseGridControl")
        Me.BinariesDatabaseGridControl.MainView = Me.BinariesDatabaseGridView
        Me.BinariesDatabaseGridControl.Name = "BinariesDatabaseGridControl"
        Me.BinariesDatabaseGridControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.BinariesConnectionStringRepositoryItemButtonEdit})
        Me.BinariesDatabaseGridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.BinariesDatabaseGridView})
        '
        'BinariesDatabaseGridView
        '
        Me.BinariesDatabaseGridView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colBinariesValueName, Me.colBinariesValue})
        Me.BinariesDatabaseGridView.GridControl = Me.BinariesDatabaseGridControl
        Me.BinariesDatabaseGridView.Name = "BinariesDatabaseGridView"
        Me.BinariesDatabaseGridView.OptionsCustomization.AllowGroup = False
        Me.BinariesDatabaseGridView.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.BinariesDatabaseGridView.OptionsView.ShowGroupPanel = False
        '
        'colBinariesValueName
        '
        resources.ApplyResources(Me.colBinariesValueName, "colBinariesValueName")
        Me.colBinariesValueName.Name = "colBinariesValueName"
        '
        'colBinariesValue
        '
        resources.ApplyResources(Me.colBinariesValue, "colBinariesValue")
        Me.colBinariesValue.ColumnEdit = Me.BinariesConnectionStringRepositoryItemButtonEdit
        Me.colBinariesValue.Name = "colBinariesValue"
        Me.colBinariesValue.SortMode = DevExpress.XtraGrid.ColumnSortMode.Custom
        '
        'BinariesConnectionStringRepositoryItemButtonEdit
        '
        resources.ApplyResources(Me.BinariesConnectionStringRepositoryItemButtonEdit, "BinariesConnectionStringRepositoryItemButtonEdit")
        Me.BinariesConnectionStringRepositoryItemButtonEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.BinariesConnectionStringRepositoryItemButtonEdit.Name = "BinariesConnectionStringRepositoryItemButtonEdit"
        '
        'ClinicDatabaseGridControl
        '
        resources.ApplyResources(Me.ClinicDatabaseGridControl, "ClinicDatabaseGridControl")
        Me.ClinicDatabaseGridControl.MainView = Me.ClinicDatabaseGridView
        Me.ClinicDatabaseGridControl.Name = "ClinicDatabaseGridControl"
        Me.ClinicDatabaseGridControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.ClinicConnectionStringRepositoryItemButtonEdit})
        Me.ClinicDatabaseGridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.ClinicDatabaseGridView, Me.GridView2})
        '
        'ClinicDatabaseGridView
        '
        Me.ClinicDatabaseGridView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colClinicValueName, Me.colClinicValue})
        Me.ClinicDatabaseGridView.GridControl = Me.ClinicDatabaseGridControl
        Me.ClinicDatabaseGridView.Name = "ClinicDatabaseGridView"
        Me.ClinicDatabaseGridView.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.ClinicDatabaseGridView.OptionsView.ShowGroupPanel = False
        '
        'colClinicValueName
        '
        resources.ApplyResources(Me.colClinicValueName, "colClinicValueName")
        Me.colClinicValueName.Name = "colClinicValueName"
        Me.colClinicValueName.SortMode = DevExpress.XtraGrid.ColumnSortMode.Custom
        '
        'colClinicValue
        '
        resources.ApplyResources(Me.colClinicValue, "colClinicValue")
        Me.colClinicValue.ColumnEdit = Me.ClinicConnectionStringRepositoryItemButtonEdit
        Me.colClinicValue.Name = "colClinicValue"
        '
        'ClinicConnectionStringRepositoryItemButtonEdit
        '
        resources.ApplyResources(Me.ClinicConnectionStringRepositoryItemButtonEdit, "ClinicConnectionStringRepositoryItemButtonEdit")
        Me.ClinicConnectionStringRepositoryItemButtonEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.ClinicConnectionStringRepositoryItemButtonEdit.Name = "ClinicConnectionStringRepositoryItemButtonEdit"
        '
        'GridView2
        '
        Me.GridView2.GridControl = Me.ClinicDatabaseGridControl
        Me.GridView2.Name = "GridView2"
        '
        'TheLayoutControlGroup
        '
        resources.ApplyResources(Me.TheLayoutControlGroup, "TheLayoutControlGroup")
        Me.TheLayoutControlGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ClinicDatabaseLayoutControlItem, Me.BinariesDatabaseLayoutControlItem, Me.CloseButtonLayoutControlItem, Me.EmptySpaceItem1, Me.LayoutControlItem1})
        Me.TheLayoutControlGroup.Location = New System.Drawing.Point(0, 0)
        Me.TheLayoutControlGroup.Name = "TheLayoutControlGroup"
        Me.TheLayoutControlGroup.Size = New System.Drawing.Size(635, 507)
        Me.TheLayoutControlGroup.TextVisible = False
        '
        'ClinicDatabaseLayoutControlItem
        '
        Me.ClinicDatabaseLayoutControlItem.Control = Me.ClinicDatabaseGridControl
        resources.ApplyResources(Me.ClinicDatabaseLayoutControlItem, "ClinicDatabaseLayoutControlItem")
        Me.ClinicDatabaseLayoutControlItem.Location = New System.Drawing.Point(0, 0)
        Me.ClinicDatabaseLayoutControlItem.Name = "ClinicDatabaseLayoutControlItem"
        Me.ClinicDatabaseLayoutControlItem.Size = New System.Drawing.Size(615, 228)
        Me.ClinicDatabaseLayoutControlItem.TextLocation = DevExpress.Utils.Locations.Left
        Me.ClinicDatabaseLayoutControlItem.TextSize = New System.Drawing.Size(91, 13)
        '
        'BinariesDatabaseLayoutControlItem
        '
        Me.BinariesDatabaseLayoutControlItem.Control = Me.BinariesDatabaseGridControl
        resources.ApplyResources(Me.BinariesDatabaseLayoutControlItem, "BinariesDatabaseLayoutControlItem")
        Me.BinariesDatabaseLayoutControlItem.Location = New System.Drawing.Point(0, 228)
        Me.BinariesDatabaseLayoutControlItem.Name = "BinariesDatabaseLayoutControlItem"
        Me.BinariesDatabaseLayoutControlItem.Size = New System.Drawing.Size(615, 226)
        Me.BinariesDatabaseLayoutControlItem.TextLocation = DevExpress.Utils.Locations.Left
        Me.BinariesDatabaseLayoutControlItem.TextSize = New System.Drawing.Size(91, 13)
        '
        'CloseButtonLayoutControlItem
        '
        Me.CloseButtonLayoutControlItem.Control = Me.CloseSimpleButton
        resources.ApplyResources(Me.CloseButtonLayoutControlItem, "CloseButtonLayoutControlItem")
        Me.CloseButtonLayoutControlItem.Location = New System.Drawing.Point(515, 454)
        Me.CloseButtonLayoutControlItem.MaxSize = New System.Drawing.Size(100, 33)
        Me.CloseButtonLayoutControlItem.MinSize = New System.Drawing.Size(100, 33)
        Me.CloseButtonLayoutControlItem.Name = "CloseButtonLayoutControlItem"
        Me.CloseButtonLayoutControlItem.Size = New System.Drawing.Size(100, 33)
        Me.CloseButtonLayoutControlItem.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.CloseButtonLayoutControlItem.TextSize = New System.Drawing.Size(0, 0)
        Me.CloseButtonLayoutControlItem.TextToControlDistance = 0
        Me.CloseButtonLayoutControlItem.TextVisible = False
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(267, 454)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(248, 33)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.EditNormalConnectionsSimpleButton
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 454)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(267, 33)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
        '
        'bsClinic
        '
        '
        'bsBinaries
        '
        '
        'TestModeConnectionForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TheLayoutControl)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.MinimizeBox = False
        Me.Name = "TestModeConnectionForm"
        Me.ShowInTaskbar = False
        CType(Me.TheLayoutControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TheLayoutControl.ResumeLayout(False)
        CType(Me.BinariesDatabaseGridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BinariesDatabaseGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BinariesConnectionStringRepositoryItemButtonEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClinicDatabaseGridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClinicDatabaseGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClinicConnectionStringRepositoryItemButtonEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TheLayoutControlGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClinicDatabaseLayoutControlItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BinariesDatabaseLayoutControlItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CloseButtonLayoutControlItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsClinic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsBinaries, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TheLayoutControl As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents TheLayoutControlGroup As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents BinariesDatabaseGridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents BinariesDatabaseGridView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ClinicDatabaseGridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents ClinicDatabaseGridView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ClinicDatabaseLayoutControlItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BinariesDatabaseLayoutControlItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CloseSimpleButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents CloseButtonLayoutControlItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents bsClinic As BindingSource
    Friend WithEvents bsBinaries As BindingSource
    Friend WithEvents colClinicValueName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colClinicValue As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ClinicConnectionStringRepositoryItemButtonEdit As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents colBinariesValueName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colBinariesValue As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BinariesConnectionStringRepositoryItemButtonEdit As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents EditNormalConnectionsSimpleButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
End Class
