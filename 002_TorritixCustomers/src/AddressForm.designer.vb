<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddressForm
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddressForm))
        Me.AddressBarManager = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barMenu = New DevExpress.XtraBars.Bar()
        Me.barNew = New DevExpress.XtraBars.BarButtonItem()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.barDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.barStatus = New DevExpress.XtraBars.Bar()
        Me.txtResults = New DevExpress.XtraBars.BarStaticItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.mainLayoutControl = New DevExpress.XtraLayout.LayoutControl()
        Me.SearchableGridLookUpEditPostalCode = New Controls.MultiColumnGridLookupEditBase.SearchableGridLookUpEdit()
        Me.bsPostalCode = New System.Windows.Forms.BindingSource(Me.components)
        Me.SearchableGridViewCustomers = New Controls.SearchableGridView()
        Me.gridContactLog = New DevExpress.XtraGrid.GridControl()
        Me.gvContactLog = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colContactLogDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colContactLogType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colContactLogValue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colContactLogSubject = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colContactLogText = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.txtInactive = New DevExpress.XtraEditors.CheckEdit()
        Me.TextEditSearch = New DevExpress.XtraEditors.TextEdit()
        Me.gridAddress = New DevExpress.XtraGrid.GridControl()
        Me.gvAddress = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gridContactTypes = New DevExpress.XtraGrid.GridControl()
        Me.gvContactTypes = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.col_ID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.col_ContactTypeID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.riContactTyp = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.col_AddressID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.col_UserID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.col_Comment = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.col_ContactValue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.col_IsDefaultContactValue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.riIsDefaultContactValue = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.col_IsUsingSms = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.riIsUsingSMS = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.txtComment = New DevExpress.XtraEditors.MemoEdit()
        Me.txtName = New DevExpress.XtraEditors.TextEdit()
        Me.txtAddress = New DevExpress.XtraEditors.TextEdit()
        Me.lcgMain = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lcgAddress = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lcName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcAddress = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcContactTypes = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcComment = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcContactLog = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcPostalCode = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcgSearch = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcAddressGrid = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.AddressBarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mainLayoutControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mainLayoutControl.SuspendLayout()
        CType(Me.SearchableGridLookUpEditPostalCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsPostalCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchableGridViewCustomers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridContactLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvContactLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInactive.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditSearch.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridContactTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvContactTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riContactTyp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riIsDefaultContactValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riIsUsingSMS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtComment.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddress.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcContactTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcComment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcContactLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcPostalCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcAddressGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AddressBarManager
        '
        Me.AddressBarManager.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.barMenu, Me.barStatus})
        Me.AddressBarManager.DockControls.Add(Me.barDockControlTop)
        Me.AddressBarManager.DockControls.Add(Me.barDockControlBottom)
        Me.AddressBarManager.DockControls.Add(Me.barDockControlLeft)
        Me.AddressBarManager.DockControls.Add(Me.barDockControlRight)
        Me.AddressBarManager.Form = Me
        Me.AddressBarManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barNew, Me.barSave, Me.barDelete, Me.txtResults})
        Me.AddressBarManager.MainMenu = Me.barMenu
        Me.AddressBarManager.MaxItemId = 4
        Me.AddressBarManager.StatusBar = Me.barStatus
        '
        'barMenu
        '
        Me.barMenu.BarName = "Main menu"
        Me.barMenu.CanDockStyle = CType(DevExpress.XtraBars.BarCanDockStyle.Top, DevExpress.XtraBars.BarCanDockStyle)
        Me.barMenu.DockCol = 0
        Me.barMenu.DockRow = 0
        Me.barMenu.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.barMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.barNew), New DevExpress.XtraBars.LinkPersistInfo(Me.barSave), New DevExpress.XtraBars.LinkPersistInfo(Me.barDelete)})
        Me.barMenu.OptionsBar.AllowQuickCustomization = False
        Me.barMenu.OptionsBar.DrawDragBorder = False
        Me.barMenu.OptionsBar.MultiLine = True
        Me.barMenu.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.barMenu, "barMenu")
        '
        'barNew
        '
        resources.ApplyResources(Me.barNew, "barNew")
        Me.barNew.Id = 0
        Me.barNew.Name = "barNew"
        '
        'barSave
        '
        resources.ApplyResources(Me.barSave, "barSave")
        Me.barSave.Id = 1
        Me.barSave.Name = "barSave"
        '
        'barDelete
        '
        resources.ApplyResources(Me.barDelete, "barDelete")
        Me.barDelete.Id = 2
        Me.barDelete.Name = "barDelete"
        '
        'barStatus
        '
        Me.barStatus.BarName = "Status bar"
        Me.barStatus.CanDockStyle = CType(DevExpress.XtraBars.BarCanDockStyle.Bottom, DevExpress.XtraBars.BarCanDockStyle)
        Me.barStatus.DockCol = 0
        Me.barStatus.DockRow = 0
        Me.barStatus.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.barStatus.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.txtResults)})
        Me.barStatus.OptionsBar.AllowQuickCustomization = False
        Me.barStatus.OptionsBar.DrawDragBorder = False
        Me.barStatus.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.barStatus, "barStatus")
        '
        'txtResults
        '
        resources.ApplyResources(Me.txtResults, "txtResults")
        Me.txtResults.Id = 3
        Me.txtResults.Name = "txtResults"
        Me.txtResults.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        resources.ApplyResources(Me.barDockControlTop, "barDockControlTop")
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        resources.ApplyResources(Me.barDockControlBottom, "barDockControlBottom")
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        resources.ApplyResources(Me.barDockControlLeft, "barDockControlLeft")
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        resources.ApplyResources(Me.barDockControlRight, "barDockControlRight")
        '
        'mainLayoutControl
        '
        Me.mainLayoutControl.Controls.Add(Me.SearchableGridLookUpEditPostalCode)
        Me.mainLayoutControl.Controls.Add(Me.gridContactLog)
        Me.mainLayoutControl.Controls.Add(Me.txtInactive)
        Me.mainLayoutControl.Controls.Add(Me.TextEditSearch)
        Me.mainLayoutControl.Controls.Add(Me.gridAddress)
        Me.mainLayoutControl.Controls.Add(Me.gridContactTypes)
        Me.mainLayoutControl.Controls.Add(Me.txtComment)
        Me.mainLayoutControl.Controls.Add(Me.txtName)
        Me.mainLayoutControl.Controls.Add(Me.txtAddress)
        resources.ApplyResources(Me.mainLayoutControl, "mainLayoutControl")
        Me.mainLayoutControl.Name = "mainLayoutControl"
        Me.mainLayoutControl.OptionsView.UseDefaultDragAndDropRendering = False
        Me.mainLayoutControl.Root = Me.lcgMain
        '
        'SearchableGridLookUpEditPostalCode
        '
        Me.SearchableGridLookUpEditPostalCode.EnterMoveNextControl = True
        resources.ApplyResources(Me.SearchableGridLookUpEditPostalCode, "SearchableGridLookUpEditPostalCode")
        Me.SearchableGridLookUpEditPostalCode.Name = "SearchableGridLookUpEditPostalCode"
        Me.SearchableGridLookUpEditPostalCode.Properties.AppearanceFocused.BackColor = CType(resources.GetObject("SearchableGridLookUpEditPostalCode.Properties.AppearanceFocused.BackColor"), System.Drawing.Color)
        Me.SearchableGridLookUpEditPostalCode.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.SearchableGridLookUpEditPostalCode.Properties.AutoComplete = False
        Me.SearchableGridLookUpEditPostalCode.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("SearchableGridLookUpEditPostalCode.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.SearchableGridLookUpEditPostalCode.Properties.DataSource = Me.bsPostalCode
        Me.SearchableGridLookUpEditPostalCode.Properties.DisplayMember = "col_ZipCodeCity"
        Me.SearchableGridLookUpEditPostalCode.Properties.ImmediatePopup = True
        Me.SearchableGridLookUpEditPostalCode.Properties.NullText = resources.GetString("SearchableGridLookUpEditPostalCode.Properties.NullText")
        Me.SearchableGridLookUpEditPostalCode.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.Contains
        Me.SearchableGridLookUpEditPostalCode.Properties.ShowFooter = False
        Me.SearchableGridLookUpEditPostalCode.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.SearchableGridLookUpEditPostalCode.Properties.ValueMember = "col_ID"
        Me.SearchableGridLookUpEditPostalCode.Properties.View = Me.SearchableGridViewCustomers
        Me.SearchableGridLookUpEditPostalCode.StyleController = Me.mainLayoutControl
        '
        'bsPostalCode
        '
        Me.bsPostalCode.AllowNew = False
        '
        'SearchableGridViewCustomers
        '
        Me.SearchableGridViewCustomers.DataSourceRowHandle = 0
        Me.SearchableGridViewCustomers.FilteredRowsCount = 0
        Me.SearchableGridViewCustomers.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.SearchableGridViewCustomers.Name = "SearchableGridViewCustomers"
        Me.SearchableGridViewCustomers.OptionsBehavior.Editable = False
        Me.SearchableGridViewCustomers.OptionsCustomization.AllowGroup = False
        Me.SearchableGridViewCustomers.OptionsDetail.EnableMasterViewMode = False
        Me.SearchableGridViewCustomers.OptionsMenu.EnableColumnMenu = False
        Me.SearchableGridViewCustomers.OptionsMenu.EnableFooterMenu = False
        Me.SearchableGridViewCustomers.OptionsMenu.EnableGroupPanelMenu = False
        Me.SearchableGridViewCustomers.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.SearchableGridViewCustomers.OptionsView.ShowColumnHeaders = False
        Me.SearchableGridViewCustomers.OptionsView.ShowGroupPanel = False
        Me.SearchableGridViewCustomers.OptionsView.ShowHorizontalLines = DevExpress.Utils.DefaultBoolean.[False]
        Me.SearchableGridViewCustomers.OptionsView.ShowIndicator = False
        Me.SearchableGridViewCustomers.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        '
        'gridContactLog
        '
        resources.ApplyResources(Me.gridContactLog, "gridContactLog")
        Me.gridContactLog.MainView = Me.gvContactLog
        Me.gridContactLog.MenuManager = Me.AddressBarManager
        Me.gridContactLog.Name = "gridContactLog"
        Me.gridContactLog.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvContactLog})
        '
        'gvContactLog
        '
        Me.gvContactLog.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colContactLogDate, Me.colContactLogType, Me.colContactLogValue, Me.colContactLogSubject, Me.colContactLogText})
        Me.gvContactLog.GridControl = Me.gridContactLog
        Me.gvContactLog.Name = "gvContactLog"
        Me.gvContactLog.OptionsBehavior.Editable = False
        Me.gvContactLog.OptionsBehavior.ReadOnly = True
        Me.gvContactLog.OptionsView.ShowGroupPanel = False
        '
        'colContactLogDate
        '
        resources.ApplyResources(Me.colContactLogDate, "colContactLogDate")
        Me.colContactLogDate.Name = "colContactLogDate"
        '
        'colContactLogType
        '
        resources.ApplyResources(Me.colContactLogType, "colContactLogType")
        Me.colContactLogType.Name = "colContactLogType"
        '
        'colContactLogValue
        '
        resources.ApplyResources(Me.colContactLogValue, "colContactLogValue")
        Me.colContactLogValue.Name = "colContactLogValue"
        '
        'colContactLogSubject
        '
        resources.ApplyResources(Me.colContactLogSubject, "colContactLogSubject")
        Me.colContactLogSubject.Name = "colContactLogSubject"
        '
        'colContactLogText
        '
        resources.ApplyResources(Me.colContactLogText, "colContactLogText")
        Me.colContactLogText.Name = "colContactLogText"
        '
        'txtInactive
        '
        resources.ApplyResources(Me.txtInactive, "txtInactive")
        Me.txtInactive.MenuManager = Me.AddressBarManager
        Me.txtInactive.Name = "txtInactive"
        Me.txtInactive.Properties.Caption = resources.GetString("txtInactive.Properties.Caption")
        Me.txtInactive.Properties.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked
        Me.txtInactive.Properties.ValueChecked = 1
        Me.txtInactive.Properties.ValueUnchecked = 0
        Me.txtInactive.StyleController = Me.mainLayoutControl
        '
        'TextEditSearch
        '
        resources.ApplyResources(Me.TextEditSearch, "TextEditSearch")
        Me.TextEditSearch.Name = "TextEditSearch"
        Me.TextEditSearch.Properties.ContextImage = CType(resources.GetObject("TextEditSearch.Properties.ContextImage"), System.Drawing.Image)
        Me.TextEditSearch.Properties.NullText = resources.GetString("TextEditSearch.Properties.NullText")
        Me.TextEditSearch.Properties.NullValuePromptShowForEmptyValue = CType(resources.GetObject("TextEditSearch.Properties.NullValuePromptShowForEmptyValue"), Boolean)
        Me.TextEditSearch.StyleController = Me.mainLayoutControl
        '
        'gridAddress
        '
        resources.ApplyResources(Me.gridAddress, "gridAddress")
        Me.gridAddress.MainView = Me.gvAddress
        Me.gridAddress.MenuManager = Me.AddressBarManager
        Me.gridAddress.Name = "gridAddress"
        Me.gridAddress.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvAddress})
        '
        'gvAddress
        '
        Me.gvAddress.GridControl = Me.gridAddress
        Me.gvAddress.Name = "gvAddress"
        Me.gvAddress.OptionsBehavior.Editable = False
        Me.gvAddress.OptionsBehavior.ReadOnly = True
        Me.gvAddress.OptionsDetail.EnableMasterViewMode = False
        Me.gvAddress.OptionsDetail.ShowEmbeddedDetailIndent = DevExpress.Utils.DefaultBoolean.[False]
        Me.gvAddress.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvAddress.OptionsView.ShowGroupPanel = False
        Me.gvAddress.OptionsView.ShowIndicator = False
        '
        'gridContactTypes
        '
        resources.ApplyResources(Me.gridContactTypes, "gridContactTypes")
        Me.gridContactTypes.MainView = Me.gvContactTypes
        Me.gridContactTypes.Name = "gridContactTypes"
        Me.gridContactTypes.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.riIsUsingSMS, Me.riContactTyp, Me.riIsDefaultContactValue})
        Me.gridContactTypes.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvContactTypes})
        '
        'gvContactTypes
        '
        Me.gvContactTypes.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.col_ID, Me.col_ContactTypeID, Me.col_AddressID, Me.col_UserID, Me.col_Comment, Me.col_ContactValue, Me.col_IsDefaultContactValue, Me.col_IsUsingSms})
        Me.gvContactTypes.GridControl = Me.gridContactTypes
        Me.gvContactTypes.Name = "gvContactTypes"
        Me.gvContactTypes.OptionsNavigation.EnterMoveNextColumn = True
        Me.gvContactTypes.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.gvContactTypes.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.gvContactTypes.OptionsView.ShowGroupPanel = False
        '
        'col_ID
        '
        resources.ApplyResources(Me.col_ID, "col_ID")
        Me.col_ID.FieldName = "col_ID"
        Me.col_ID.Name = "col_ID"
        Me.col_ID.OptionsColumn.ReadOnly = True
        '
        'col_ContactTypeID
        '
        Me.col_ContactTypeID.AppearanceCell.Options.UseTextOptions = True
        Me.col_ContactTypeID.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.col_ContactTypeID.AppearanceHeader.Options.UseTextOptions = True
        Me.col_ContactTypeID.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        resources.ApplyResources(Me.col_ContactTypeID, "col_ContactTypeID")
        Me.col_ContactTypeID.ColumnEdit = Me.riContactTyp
        Me.col_ContactTypeID.FieldName = "col_ContactTypeID"
        Me.col_ContactTypeID.Name = "col_ContactTypeID"
        '
        'riContactTyp
        '
        resources.ApplyResources(Me.riContactTyp, "riContactTyp")
        Me.riContactTyp.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("riContactTyp.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.riContactTyp.Name = "riContactTyp"
        '
        'col_AddressID
        '
        resources.ApplyResources(Me.col_AddressID, "col_AddressID")
        Me.col_AddressID.FieldName = "col_AddressID"
        Me.col_AddressID.Name = "col_AddressID"
        '
        'col_UserID
        '
        resources.ApplyResources(Me.col_UserID, "col_UserID")
        Me.col_UserID.FieldName = "col_UserID"
        Me.col_UserID.Name = "col_UserID"
        '
        'col_Comment
        '
        Me.col_Comment.AppearanceCell.Options.UseTextOptions = True
        Me.col_Comment.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.col_Comment.AppearanceHeader.Options.UseTextOptions = True
        Me.col_Comment.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        resources.ApplyResources(Me.col_Comment, "col_Comment")
        Me.col_Comment.FieldName = "col_Comment"
        Me.col_Comment.Name = "col_Comment"
        '
        'col_ContactValue
        '
        Me.col_ContactValue.AppearanceCell.Options.UseTextOptions = True
        Me.col_ContactValue.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.col_ContactValue.AppearanceHeader.Options.UseTextOptions = True
        Me.col_ContactValue.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        resources.ApplyResources(Me.col_ContactValue, "col_ContactValue")
        Me.col_ContactValue.FieldName = "col_ContactValue"
        Me.col_ContactValue.Name = "col_ContactValue"
        '
        'col_IsDefaultContactValue
        '
        Me.col_IsDefaultContactValue.AppearanceCell.Options.UseTextOptions = True
        Me.col_IsDefaultContactValue.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.col_IsDefaultContactValue.AppearanceHeader.Options.UseTextOptions = True
        Me.col_IsDefaultContactValue.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        resources.ApplyResources(Me.col_IsDefaultContactValue, "col_IsDefaultContactValue")
        Me.col_IsDefaultContactValue.ColumnEdit = Me.riIsDefaultContactValue
        Me.col_IsDefaultContactValue.Name = "col_IsDefaultContactValue"
        '
        'riIsDefaultContactValue
        '
        resources.ApplyResources(Me.riIsDefaultContactValue, "riIsDefaultContactValue")
        Me.riIsDefaultContactValue.Name = "riIsDefaultContactValue"
        Me.riIsDefaultContactValue.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked
        '
        'col_IsUsingSms
        '
        Me.col_IsUsingSms.AppearanceCell.Options.UseTextOptions = True
        Me.col_IsUsingSms.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.col_IsUsingSms.AppearanceHeader.Options.UseTextOptions = True
        Me.col_IsUsingSms.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        resources.ApplyResources(Me.col_IsUsingSms, "col_IsUsingSms")
        Me.col_IsUsingSms.ColumnEdit = Me.riIsUsingSMS
        Me.col_IsUsingSms.Name = "col_IsUsingSms"
        '
        'riIsUsingSMS
        '
        resources.ApplyResources(Me.riIsUsingSMS, "riIsUsingSMS")
        Me.riIsUsingSMS.Name = "riIsUsingSMS"
        Me.riIsUsingSMS.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked
        '
        'txtComment
        '
        resources.ApplyResources(Me.txtComment, "txtComment")
        Me.txtComment.Name = "txtComment"
        Me.txtComment.StyleController = Me.mainLayoutControl
        '
        'txtName
        '
        resources.ApplyResources(Me.txtName, "txtName")
        Me.txtName.Name = "txtName"
        Me.txtName.StyleController = Me.mainLayoutControl
        '
        'txtAddress
        '
        resources.ApplyResources(Me.txtAddress, "txtAddress")
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.StyleController = Me.mainLayoutControl
        '
        'lcgMain
        '
        resources.ApplyResources(Me.lcgMain, "lcgMain")
        Me.lcgMain.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lcgAddress, Me.lcgSearch, Me.lcAddressGrid})
        Me.lcgMain.Location = New System.Drawing.Point(0, 0)
        Me.lcgMain.Name = "lcgMain"
        Me.lcgMain.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.lcgMain.ShowInCustomizationForm = False
        Me.lcgMain.Size = New System.Drawing.Size(911, 566)
        Me.lcgMain.TextVisible = False
        '
        'lcgAddress
        '
        Me.lcgAddress.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lcName, Me.lcAddress, Me.lcContactTypes, Me.lcComment, Me.LayoutControlItem1, Me.lcContactLog, Me.lcPostalCode})
        Me.lcgAddress.Location = New System.Drawing.Point(395, 0)
        Me.lcgAddress.Name = "lcgAddress"
        Me.lcgAddress.Size = New System.Drawing.Size(504, 554)
        resources.ApplyResources(Me.lcgAddress, "lcgAddress")
        '
        'lcName
        '
        Me.lcName.Control = Me.txtName
        resources.ApplyResources(Me.lcName, "lcName")
        Me.lcName.Location = New System.Drawing.Point(0, 0)
        Me.lcName.Name = "lcName"
        Me.lcName.Size = New System.Drawing.Size(480, 24)
        Me.lcName.TextSize = New System.Drawing.Size(68, 13)
        '
        'lcAddress
        '
        Me.lcAddress.Control = Me.txtAddress
        resources.ApplyResources(Me.lcAddress, "lcAddress")
        Me.lcAddress.Location = New System.Drawing.Point(0, 24)
        Me.lcAddress.Name = "lcAddress"
        Me.lcAddress.Size = New System.Drawing.Size(480, 24)
        Me.lcAddress.TextSize = New System.Drawing.Size(68, 13)
        '
        'lcContactTypes
        '
        Me.lcContactTypes.AppearanceItemCaption.Options.UseTextOptions = True
        Me.lcContactTypes.AppearanceItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lcContactTypes.Control = Me.gridContactTypes
        resources.ApplyResources(Me.lcContactTypes, "lcContactTypes")
        Me.lcContactTypes.Location = New System.Drawing.Point(0, 95)
        Me.lcContactTypes.Name = "lcContactTypes"
        Me.lcContactTypes.Size = New System.Drawing.Size(480, 148)
        Me.lcContactTypes.TextLocation = DevExpress.Utils.Locations.Top
        Me.lcContactTypes.TextSize = New System.Drawing.Size(68, 13)
        '
        'lcComment
        '
        Me.lcComment.AppearanceItemCaption.Options.UseTextOptions = True
        Me.lcComment.AppearanceItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lcComment.Control = Me.txtComment
        resources.ApplyResources(Me.lcComment, "lcComment")
        Me.lcComment.Location = New System.Drawing.Point(0, 243)
        Me.lcComment.Name = "lcComment"
        Me.lcComment.Size = New System.Drawing.Size(480, 88)
        Me.lcComment.TextLocation = DevExpress.Utils.Locations.Top
        Me.lcComment.TextSize = New System.Drawing.Size(68, 13)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.txtInactive
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 72)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(480, 23)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'lcContactLog
        '
        Me.lcContactLog.Control = Me.gridContactLog
        Me.lcContactLog.Location = New System.Drawing.Point(0, 331)
        Me.lcContactLog.Name = "lcContactLog"
        Me.lcContactLog.Size = New System.Drawing.Size(480, 181)
        resources.ApplyResources(Me.lcContactLog, "lcContactLog")
        Me.lcContactLog.TextLocation = DevExpress.Utils.Locations.Top
        Me.lcContactLog.TextSize = New System.Drawing.Size(68, 13)
        '
        'lcPostalCode
        '
        Me.lcPostalCode.Control = Me.SearchableGridLookUpEditPostalCode
        Me.lcPostalCode.Location = New System.Drawing.Point(0, 48)
        Me.lcPostalCode.Name = "lcPostalCode"
        Me.lcPostalCode.Size = New System.Drawing.Size(480, 24)
        resources.ApplyResources(Me.lcPostalCode, "lcPostalCode")
        Me.lcPostalCode.TextSize = New System.Drawing.Size(68, 13)
        '
        'lcgSearch
        '
        Me.lcgSearch.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem3})
        Me.lcgSearch.Location = New System.Drawing.Point(0, 0)
        Me.lcgSearch.Name = "lcgSearch"
        Me.lcgSearch.Size = New System.Drawing.Size(395, 66)
        resources.ApplyResources(Me.lcgSearch, "lcgSearch")
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.TextEditSearch
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(371, 24)
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextVisible = False
        '
        'lcAddressGrid
        '
        Me.lcAddressGrid.Control = Me.gridAddress
        Me.lcAddressGrid.Location = New System.Drawing.Point(0, 66)
        Me.lcAddressGrid.Name = "lcAddressGrid"
        Me.lcAddressGrid.Size = New System.Drawing.Size(395, 488)
        Me.lcAddressGrid.TextSize = New System.Drawing.Size(0, 0)
        Me.lcAddressGrid.TextVisible = False
        '
        'AddressForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.mainLayoutControl)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "AddressForm"
        Me.ShowIcon = False
        CType(Me.AddressBarManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mainLayoutControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mainLayoutControl.ResumeLayout(False)
        CType(Me.SearchableGridLookUpEditPostalCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsPostalCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchableGridViewCustomers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridContactLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvContactLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInactive.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditSearch.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridContactTypes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvContactTypes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riContactTyp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riIsDefaultContactValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riIsUsingSMS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtComment.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAddress.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcContactTypes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcComment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcContactLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcPostalCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgSearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcAddressGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AddressBarManager As DevExpress.XtraBars.BarManager
    Friend WithEvents barMenu As DevExpress.XtraBars.Bar
    Friend WithEvents barStatus As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents mainLayoutControl As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents gridContactTypes As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvContactTypes As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents col_ID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents col_ContactTypeID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents riContactTyp As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents col_AddressID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents col_UserID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents col_Comment As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents col_ContactValue As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents col_IsDefaultContactValue As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents riIsDefaultContactValue As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents col_IsUsingSms As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents riIsUsingSMS As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents txtComment As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents txtName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtAddress As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lcgMain As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lcgAddress As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lcName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcAddress As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcContactTypes As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcComment As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcgSearch As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents gridAddress As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvAddress As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lcAddressGrid As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TextEditSearch As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents barNew As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents txtResults As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents txtInactive As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents gridContactLog As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvContactLog As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lcContactLog As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents colContactLogDate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colContactLogType As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colContactLogValue As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colContactLogSubject As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colContactLogText As DevExpress.XtraGrid.Columns.GridColumn
    Friend SearchableGridLookUpEditPostalCode As Controls.MultiColumnGridLookupEditBase.SearchableGridLookUpEdit
    Friend WithEvents bsPostalCode As System.Windows.Forms.BindingSource
    Friend WithEvents SearchableGridViewCustomers As Controls.SearchableGridView
    Friend WithEvents lcPostalCode As DevExpress.XtraLayout.LayoutControlItem

End Class
