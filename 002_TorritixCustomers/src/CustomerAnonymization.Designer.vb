<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomerAnonymization
    Inherits Journal.BaseForm

    'Form overrides dispose to clean up the component list.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomerAnonymization))
        Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Me.components = New System.ComponentModel.Container()
        Me.BarManager = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.btnRefresh = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAnonymize = New DevExpress.XtraBars.BarButtonItem()
        Me.btnClearSelection = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.txtRowCount = New DevExpress.XtraBars.BarStaticItem()
        Me.txtSelectedRows = New DevExpress.XtraBars.BarStaticItem()
        Me.txtFilter = New DevExpress.XtraBars.BarStaticItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.btnClose = New DevExpress.XtraBars.BarButtonItem()
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
        Me.GridControlSearchResults = New DevExpress.XtraGrid.GridControl()
        Me.SearchResultView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colCustomer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFirstName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colLastName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colProducerNo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPostalCode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCity = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAddress = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAppointment = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTransaction = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMedicalRecord = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.TextEditSearch = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem25 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem23 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl2.SuspendLayout()
        CType(Me.GridControlSearchResults, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchResultView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditSearch.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManager
        '
        Me.BarManager.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2, Me.Bar3})
        Me.BarManager.DockControls.Add(Me.barDockControlTop)
        Me.BarManager.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager.DockControls.Add(Me.barDockControlRight)
        Me.BarManager.Form = Me
        Me.BarManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnClose, Me.txtRowCount, Me.btnRefresh, Me.txtSelectedRows, Me.btnAnonymize, Me.btnClearSelection, Me.txtFilter})
        Me.BarManager.MainMenu = Me.Bar2
        Me.BarManager.MaxItemId = 8
        Me.BarManager.StatusBar = Me.Bar3
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Top
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.btnRefresh), New DevExpress.XtraBars.LinkPersistInfo(Me.btnAnonymize, True), New DevExpress.XtraBars.LinkPersistInfo(Me.btnClearSelection, True)})
        Me.Bar2.OptionsBar.DisableCustomization = True
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar2, "Bar2")
        '
        'btnRefresh
        '
        resources.ApplyResources(Me.btnRefresh, "btnRefresh")
        Me.btnRefresh.Id = 2
        Me.btnRefresh.Name = "btnRefresh"
        '
        'btnAnonymize
        '
        resources.ApplyResources(Me.btnAnonymize, "btnAnonymize")
        Me.btnAnonymize.Id = 5
        Me.btnAnonymize.Name = "btnAnonymize"
        '
        'btnClearSelection
        '
        resources.ApplyResources(Me.btnClearSelection, "btnClearSelection")
        Me.btnClearSelection.Id = 6
        Me.btnClearSelection.Name = "btnClearSelection"
        '
        'Bar3
        '
        Me.Bar3.BarName = "Status bar"
        Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.txtRowCount), New DevExpress.XtraBars.LinkPersistInfo(Me.txtSelectedRows), New DevExpress.XtraBars.LinkPersistInfo(Me.txtFilter)})
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar3, "Bar3")
        '
        'txtRowCount
        '
        Me.txtRowCount.Id = 1
        Me.txtRowCount.Name = "txtRowCount"
        '
        'txtSelectedRows
        '
        Me.txtSelectedRows.Id = 4
        Me.txtSelectedRows.Name = "txtSelectedRows"
        '
        'txtFilter
        '
        Me.txtFilter.Id = 7
        Me.txtFilter.Name = "txtFilter"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        resources.ApplyResources(Me.barDockControlTop, "barDockControlTop")
        Me.barDockControlTop.Manager = Me.BarManager
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        resources.ApplyResources(Me.barDockControlBottom, "barDockControlBottom")
        Me.barDockControlBottom.Manager = Me.BarManager
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        resources.ApplyResources(Me.barDockControlLeft, "barDockControlLeft")
        Me.barDockControlLeft.Manager = Me.BarManager
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        resources.ApplyResources(Me.barDockControlRight, "barDockControlRight")
        Me.barDockControlRight.Manager = Me.BarManager
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.CausesValidation = True
        Me.btnClose.Id = 0
        Me.btnClose.Name = "btnClose"
        '
        'LayoutControl2
        '
        Me.LayoutControl2.Controls.Add(Me.GridControlSearchResults)
        Me.LayoutControl2.Controls.Add(Me.TextEditSearch)
        resources.ApplyResources(Me.LayoutControl2, "LayoutControl2")
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControl2.Root = Me.LayoutControlGroup2
        '
        'GridControlSearchResults
        '
        GridLevelNode1.RelationName = "ContactValues"
        Me.GridControlSearchResults.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
        resources.ApplyResources(Me.GridControlSearchResults, "GridControlSearchResults")
        Me.GridControlSearchResults.MainView = Me.SearchResultView
        Me.GridControlSearchResults.Name = "GridControlSearchResults"
        Me.GridControlSearchResults.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit1})
        Me.GridControlSearchResults.ShowOnlyPredefinedDetails = True
        Me.GridControlSearchResults.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.SearchResultView})
        '
        'SearchResultView
        '
        Me.SearchResultView.Appearance.FocusedCell.BackColor = CType(resources.GetObject("SearchResultView.Appearance.FocusedCell.BackColor"), System.Drawing.Color)
        Me.SearchResultView.Appearance.FocusedCell.Options.UseBackColor = True
        Me.SearchResultView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colCustomer, Me.colFirstName, Me.colLastName, Me.colProducerNo, Me.colPostalCode, Me.colCity, Me.colAddress, Me.colAppointment, Me.colTransaction, Me.colMedicalRecord})
        Me.SearchResultView.GridControl = Me.GridControlSearchResults
        Me.SearchResultView.Name = "SearchResultView"
        Me.SearchResultView.OptionsBehavior.Editable = False
        Me.SearchResultView.OptionsDetail.EnableMasterViewMode = False
        Me.SearchResultView.OptionsSelection.CheckBoxSelectorColumnWidth = 60
        Me.SearchResultView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.SearchResultView.OptionsSelection.MultiSelect = True
        Me.SearchResultView.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.SearchResultView.OptionsSelection.ShowCheckBoxSelectorInColumnHeader = DevExpress.Utils.DefaultBoolean.[False]
        Me.SearchResultView.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.[False]
        Me.SearchResultView.OptionsSelection.ShowCheckBoxSelectorInPrintExport = DevExpress.Utils.DefaultBoolean.[False]
        Me.SearchResultView.OptionsView.ShowAutoFilterRow = True
        Me.SearchResultView.OptionsView.ShowDetailButtons = False
        Me.SearchResultView.OptionsView.ShowIndicator = False
        '
        'colCustomer
        '
        resources.ApplyResources(Me.colCustomer, "colCustomer")
        Me.colCustomer.FieldName = "Customer"
        Me.colCustomer.Name = "colCustomer"
        '
        'colFirstName
        '
        resources.ApplyResources(Me.colFirstName, "colFirstName")
        Me.colFirstName.FieldName = "FirstName"
        Me.colFirstName.Name = "colFirstName"
        '
        'colLastName
        '
        resources.ApplyResources(Me.colLastName, "colLastName")
        Me.colLastName.FieldName = "LastName"
        Me.colLastName.Name = "colLastName"
        '
        'colProducerNo
        '
        resources.ApplyResources(Me.colProducerNo, "colProducerNo")
        Me.colProducerNo.FieldName = "ProducerNo"
        Me.colProducerNo.Name = "colProducerNo"
        '
        'colPostalCode
        '
        resources.ApplyResources(Me.colPostalCode, "colPostalCode")
        Me.colPostalCode.FieldName = "PostalCode"
        Me.colPostalCode.Name = "colPostalCode"
        '
        'colCity
        '
        resources.ApplyResources(Me.colCity, "colCity")
        Me.colCity.FieldName = "City"
        Me.colCity.Name = "colCity"
        '
        'colAddress
        '
        resources.ApplyResources(Me.colAddress, "colAddress")
        Me.colAddress.FieldName = "Address"
        Me.colAddress.Name = "colAddress"
        '
        'colAppointment
        '
        resources.ApplyResources(Me.colAppointment, "colAppointment")
        Me.colAppointment.FieldName = "LastAppointmentYear"
        Me.colAppointment.Name = "colAppointment"
        '
        'colTransaction
        '
        resources.ApplyResources(Me.colTransaction, "colTransaction")
        Me.colTransaction.FieldName = "LastBillYear"
        Me.colTransaction.Name = "colTransaction"
        '
        'colMedicalRecord
        '
        resources.ApplyResources(Me.colMedicalRecord, "colMedicalRecord")
        Me.colMedicalRecord.FieldName = "LastMedicalYear"
        Me.colMedicalRecord.Name = "colMedicalRecord"
        '
        'RepositoryItemCheckEdit1
        '
        resources.ApplyResources(Me.RepositoryItemCheckEdit1, "RepositoryItemCheckEdit1")
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        Me.RepositoryItemCheckEdit1.ValueGrayed = False
        '
        'TextEditSearch
        '
        resources.ApplyResources(Me.TextEditSearch, "TextEditSearch")
        Me.TextEditSearch.Name = "TextEditSearch"
        Me.TextEditSearch.Properties.ContextImageOptions.Image = CType(resources.GetObject("TextEditSearch.Properties.ContextImageOptions.Image"), System.Drawing.Image)
        Me.TextEditSearch.Properties.NullText = resources.GetString("TextEditSearch.Properties.NullText")
        Me.TextEditSearch.Properties.NullValuePromptShowForEmptyValue = CType(resources.GetObject("TextEditSearch.Properties.NullValuePromptShowForEmptyValue"), Boolean)
        Me.TextEditSearch.StyleController = Me.LayoutControl2
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem25, Me.LayoutControlGroup4})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "Root"
        Me.LayoutControlGroup2.Padding = New DevExpress.XtraLayout.Utils.Padding(8, 8, 8, 8)
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(1051, 513)
        Me.LayoutControlGroup2.TextVisible = False
        '
        'LayoutControlItem25
        '
        Me.LayoutControlItem25.Control = Me.GridControlSearchResults
        Me.LayoutControlItem25.Location = New System.Drawing.Point(0, 66)
        Me.LayoutControlItem25.Name = "LayoutControlItem25"
        Me.LayoutControlItem25.Size = New System.Drawing.Size(1035, 431)
        Me.LayoutControlItem25.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem25.TextVisible = False
        '
        'LayoutControlGroup4
        '
        Me.LayoutControlGroup4.CaptionImagePadding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem23})
        Me.LayoutControlGroup4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup4.Name = "LayoutControlGroup4"
        Me.LayoutControlGroup4.Size = New System.Drawing.Size(1035, 66)
        resources.ApplyResources(Me.LayoutControlGroup4, "LayoutControlGroup4")
        '
        'LayoutControlItem23
        '
        Me.LayoutControlItem23.Control = Me.TextEditSearch
        Me.LayoutControlItem23.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem23.Name = "LayoutControlItem23"
        Me.LayoutControlItem23.Size = New System.Drawing.Size(1011, 24)
        Me.LayoutControlItem23.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem23.TextVisible = False
        '
        'CustomerAnonymization
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl2)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "CustomerAnonymization"
        Me.ShowIcon = False
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl2.ResumeLayout(False)
        CType(Me.GridControlSearchResults, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchResultView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditSearch.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents btnRefresh As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents txtRowCount As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents txtSelectedRows As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents btnClose As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents LayoutControl2 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents GridControlSearchResults As DevExpress.XtraGrid.GridControl
    Friend WithEvents SearchResultView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents TextEditSearch As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem25 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup4 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem23 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents colCustomer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colFirstName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colLastName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAppointment As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTransaction As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMedicalRecord As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnAnonymize As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents colProducerNo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPostalCode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCity As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAddress As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnClearSelection As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents txtFilter As DevExpress.XtraBars.BarStaticItem
End Class
