<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomerSidePanelUC
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomerSidePanelUC))
        Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Me.GridViewAnimalAppointments = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.ChildGridColumnAppointmentDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.riHyperLinkEditfutureAppointment = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        Me.ChildGridColumnAppointmentSubject = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridControlAnimalsWithAppointments = New DevExpress.XtraGrid.GridControl()
        Me.GridViewAnimals = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumnAnimallName1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.riHyperLinkEditAnimalName = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        Me.GridColumnLatestAppointment1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.riHyperLinkEditLastAppointment = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        Me.GridColumnHistory1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.riCheckEditHistory = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.GridColumnBookAppointment1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.riCheckEditBookAppointment = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.GridColumnSubject = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.LayoutControlMain = New DevExpress.XtraLayout.LayoutControl()
        Me.LinkLabelLoss = New DevExpress.XtraEditors.LabelControl()
        Me.LinkLabelLastVisit = New System.Windows.Forms.LinkLabel()
        Me.SimpleButtonMap = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelPreferredVet = New System.Windows.Forms.Label()
        Me.LinkLabelLastBill = New System.Windows.Forms.LinkLabel()
        Me.SearchableGridLookUpEditCustomerSearch = New Torritix.Controls.MultiColumnGridLookupEditBase.SearchableGridLookUpEdit()
        Me.bsCustomer = New System.Windows.Forms.BindingSource(Me.components)
        Me.SearchableGridViewCustomers = New Torritix.Controls.SearchableGridView()
        Me.GridColumnFullName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnCustomerID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnCustomerName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnAddress = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.LabelNotes = New System.Windows.Forms.Label()
        Me.LinkLabelPhone2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelPhone1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelEmail = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelCustomerName = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelOverdue = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelCustomerDue = New System.Windows.Forms.LinkLabel()
        Me.LabelCustomerAddress = New System.Windows.Forms.Label()
        Me.SimpleButtonBill = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lcgCustomer = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciCustomerNameLink = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciEmail = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciPhone1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciPhone2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciPreferredVeterinarian = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.lcgAnimals = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciLastVisitLink = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcgNotes = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciCustomerNotes = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcgAccountsReceivables = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciLastBill = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciDue = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemNewBill = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciLoss = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SplitterItem1 = New DevExpress.XtraLayout.SplitterItem()
        Me.lcgSearches = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciCustomerSearch = New DevExpress.XtraLayout.LayoutControlItem()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BarButtonItemRefresh = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemClear = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemYellowPagesSearch = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarButtonItemSendSMS = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemCall = New DevExpress.XtraBars.BarButtonItem()
        Me.barButtonItemCall2 = New DevExpress.XtraBars.BarButtonItem()
        Me.SqlChangeNotificationService1 = New Torritix.SQLChangeNotificationServiceLib.SQLChangeNotificationService(Me.components)
        Me.PopupMenu1 = New DevExpress.XtraBars.PopupMenu(Me.components)
        CType(Me.GridViewAnimalAppointments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riHyperLinkEditfutureAppointment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlAnimalsWithAppointments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewAnimals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riHyperLinkEditAnimalName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riHyperLinkEditLastAppointment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riCheckEditHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riCheckEditBookAppointment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControlMain.SuspendLayout()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchableGridLookUpEditCustomerSearch.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchableGridViewCustomers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciCustomerNameLink, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciPhone1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciPhone2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciPreferredVeterinarian, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgAnimals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciLastVisitLink, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciCustomerNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgAccountsReceivables, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciLastBill, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciDue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemNewBill, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciLoss, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgSearches, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciCustomerSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridViewAnimalAppointments
        '
        Me.GridViewAnimalAppointments.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.GridViewAnimalAppointments.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.ChildGridColumnAppointmentDate, Me.ChildGridColumnAppointmentSubject})
        Me.GridViewAnimalAppointments.GridControl = Me.GridControlAnimalsWithAppointments
        Me.GridViewAnimalAppointments.Name = "GridViewAnimalAppointments"
        Me.GridViewAnimalAppointments.OptionsDetail.ShowDetailTabs = False
        Me.GridViewAnimalAppointments.OptionsView.ShowGroupPanel = False
        Me.GridViewAnimalAppointments.OptionsView.ShowHorizontalLines = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridViewAnimalAppointments.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        '
        'ChildGridColumnAppointmentDate
        '
        resources.ApplyResources(Me.ChildGridColumnAppointmentDate, "ChildGridColumnAppointmentDate")
        Me.ChildGridColumnAppointmentDate.ColumnEdit = Me.riHyperLinkEditfutureAppointment
        Me.ChildGridColumnAppointmentDate.FieldName = "col_appointmentDate"
        Me.ChildGridColumnAppointmentDate.Name = "ChildGridColumnAppointmentDate"
        Me.ChildGridColumnAppointmentDate.OptionsColumn.ReadOnly = True
        '
        'riHyperLinkEditfutureAppointment
        '
        resources.ApplyResources(Me.riHyperLinkEditfutureAppointment, "riHyperLinkEditfutureAppointment")
        Me.riHyperLinkEditfutureAppointment.Mask.EditMask = resources.GetString("riHyperLinkEditfutureAppointment.Mask.EditMask")
        Me.riHyperLinkEditfutureAppointment.Mask.MaskType = CType(resources.GetObject("riHyperLinkEditfutureAppointment.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.riHyperLinkEditfutureAppointment.Name = "riHyperLinkEditfutureAppointment"
        '
        'ChildGridColumnAppointmentSubject
        '
        resources.ApplyResources(Me.ChildGridColumnAppointmentSubject, "ChildGridColumnAppointmentSubject")
        Me.ChildGridColumnAppointmentSubject.FieldName = "col_Subject"
        Me.ChildGridColumnAppointmentSubject.Name = "ChildGridColumnAppointmentSubject"
        Me.ChildGridColumnAppointmentSubject.OptionsColumn.ReadOnly = True
        '
        'GridControlAnimalsWithAppointments
        '
        GridLevelNode1.LevelTemplate = Me.GridViewAnimalAppointments
        GridLevelNode1.RelationName = "Level1"
        Me.GridControlAnimalsWithAppointments.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
        resources.ApplyResources(Me.GridControlAnimalsWithAppointments, "GridControlAnimalsWithAppointments")
        Me.GridControlAnimalsWithAppointments.MainView = Me.GridViewAnimals
        Me.GridControlAnimalsWithAppointments.Name = "GridControlAnimalsWithAppointments"
        Me.GridControlAnimalsWithAppointments.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.riHyperLinkEditAnimalName, Me.riHyperLinkEditLastAppointment, Me.riCheckEditHistory, Me.riCheckEditBookAppointment, Me.riHyperLinkEditfutureAppointment})
        Me.GridControlAnimalsWithAppointments.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewAnimals, Me.GridViewAnimalAppointments})
        '
        'GridViewAnimals
        '
        Me.GridViewAnimals.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumnAnimallName1, Me.GridColumnLatestAppointment1, Me.GridColumnHistory1, Me.GridColumnBookAppointment1, Me.GridColumnSubject})
        Me.GridViewAnimals.GridControl = Me.GridControlAnimalsWithAppointments
        Me.GridViewAnimals.Name = "GridViewAnimals"
        Me.GridViewAnimals.OptionsDetail.ShowDetailTabs = False
        Me.GridViewAnimals.OptionsFind.AlwaysVisible = True
        Me.GridViewAnimals.OptionsView.ShowGroupPanel = False
        Me.GridViewAnimals.OptionsView.ShowHorizontalLines = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridViewAnimals.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        '
        'GridColumnAnimallName1
        '
        resources.ApplyResources(Me.GridColumnAnimallName1, "GridColumnAnimallName1")
        Me.GridColumnAnimallName1.ColumnEdit = Me.riHyperLinkEditAnimalName
        Me.GridColumnAnimallName1.FieldName = "col_NameAndBreed"
        Me.GridColumnAnimallName1.Name = "GridColumnAnimallName1"
        Me.GridColumnAnimallName1.OptionsColumn.ReadOnly = True
        '
        'riHyperLinkEditAnimalName
        '
        resources.ApplyResources(Me.riHyperLinkEditAnimalName, "riHyperLinkEditAnimalName")
        Me.riHyperLinkEditAnimalName.Name = "riHyperLinkEditAnimalName"
        '
        'GridColumnLatestAppointment1
        '
        Me.GridColumnLatestAppointment1.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumnLatestAppointment1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.GridColumnLatestAppointment1, "GridColumnLatestAppointment1")
        Me.GridColumnLatestAppointment1.ColumnEdit = Me.riHyperLinkEditLastAppointment
        Me.GridColumnLatestAppointment1.FieldName = "col_LatestAppointment"
        Me.GridColumnLatestAppointment1.Name = "GridColumnLatestAppointment1"
        Me.GridColumnLatestAppointment1.OptionsColumn.ReadOnly = True
        '
        'riHyperLinkEditLastAppointment
        '
        resources.ApplyResources(Me.riHyperLinkEditLastAppointment, "riHyperLinkEditLastAppointment")
        Me.riHyperLinkEditLastAppointment.Mask.EditMask = resources.GetString("riHyperLinkEditLastAppointment.Mask.EditMask")
        Me.riHyperLinkEditLastAppointment.Mask.MaskType = CType(resources.GetObject("riHyperLinkEditLastAppointment.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.riHyperLinkEditLastAppointment.Name = "riHyperLinkEditLastAppointment"
        '
        'GridColumnHistory1
        '
        Me.GridColumnHistory1.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumnHistory1.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumnHistory1.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumnHistory1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.GridColumnHistory1, "GridColumnHistory1")
        Me.GridColumnHistory1.ColumnEdit = Me.riCheckEditHistory
        Me.GridColumnHistory1.DisplayFormat.FormatString = "g"
        Me.GridColumnHistory1.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.GridColumnHistory1.FieldName = "col_HasHistory"
        Me.GridColumnHistory1.Name = "GridColumnHistory1"
        Me.GridColumnHistory1.OptionsColumn.ReadOnly = True
        '
        'riCheckEditHistory
        '
        resources.ApplyResources(Me.riCheckEditHistory, "riCheckEditHistory")
        Me.riCheckEditHistory.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.UserDefined
        Me.riCheckEditHistory.Name = "riCheckEditHistory"
        Me.riCheckEditHistory.PictureChecked = My.Resources.Resources.History
        '
        'GridColumnBookAppointment1
        '
        Me.GridColumnBookAppointment1.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumnBookAppointment1.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.GridColumnBookAppointment1, "GridColumnBookAppointment1")
        Me.GridColumnBookAppointment1.ColumnEdit = Me.riCheckEditBookAppointment
        Me.GridColumnBookAppointment1.Name = "GridColumnBookAppointment1"
        Me.GridColumnBookAppointment1.OptionsColumn.ReadOnly = True
        '
        'riCheckEditBookAppointment
        '
        resources.ApplyResources(Me.riCheckEditBookAppointment, "riCheckEditBookAppointment")
        Me.riCheckEditBookAppointment.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.UserDefined
        Me.riCheckEditBookAppointment.Name = "riCheckEditBookAppointment"
        Me.riCheckEditBookAppointment.PictureChecked = My.Resources.Resources.supervista_accounting_calendar_month_16
        Me.riCheckEditBookAppointment.PictureGrayed = My.Resources.Resources.supervista_accounting_calendar_month_16
        '
        'GridColumnSubject
        '
        resources.ApplyResources(Me.GridColumnSubject, "GridColumnSubject")
        Me.GridColumnSubject.FieldName = "col_subject"
        Me.GridColumnSubject.Name = "GridColumnSubject"
        Me.GridColumnSubject.OptionsColumn.ReadOnly = True
        '
        'LayoutControlMain
        '
        Me.LayoutControlMain.Controls.Add(Me.GridControlAnimalsWithAppointments)
        Me.LayoutControlMain.Controls.Add(Me.LinkLabelLoss)
        Me.LayoutControlMain.Controls.Add(Me.LinkLabelLastVisit)
        Me.LayoutControlMain.Controls.Add(Me.SimpleButtonMap)
        Me.LayoutControlMain.Controls.Add(Me.LabelPreferredVet)
        Me.LayoutControlMain.Controls.Add(Me.LinkLabelLastBill)
        Me.LayoutControlMain.Controls.Add(Me.SearchableGridLookUpEditCustomerSearch)
        Me.LayoutControlMain.Controls.Add(Me.LabelNotes)
        Me.LayoutControlMain.Controls.Add(Me.LinkLabelPhone2)
        Me.LayoutControlMain.Controls.Add(Me.LinkLabelPhone1)
        Me.LayoutControlMain.Controls.Add(Me.LinkLabelEmail)
        Me.LayoutControlMain.Controls.Add(Me.LinkLabelCustomerName)
        Me.LayoutControlMain.Controls.Add(Me.LinkLabelOverdue)
        Me.LayoutControlMain.Controls.Add(Me.LinkLabelCustomerDue)
        Me.LayoutControlMain.Controls.Add(Me.LabelCustomerAddress)
        Me.LayoutControlMain.Controls.Add(Me.SimpleButtonBill)
        resources.ApplyResources(Me.LayoutControlMain, "LayoutControlMain")
        Me.LayoutControlMain.Name = "LayoutControlMain"
        Me.LayoutControlMain.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(2540, 149, 599, 549)
        Me.LayoutControlMain.OptionsFocus.AllowFocusControlOnActivatedTabPage = True
        Me.LayoutControlMain.OptionsFocus.AllowFocusTabbedGroups = False
        Me.LayoutControlMain.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControlMain.Root = Me.LayoutControlGroup1
        '
        'LinkLabelLoss
        '
        Me.LinkLabelLoss.Appearance.Font = CType(resources.GetObject("LinkLabelLoss.Appearance.Font"), System.Drawing.Font)
        Me.LinkLabelLoss.Appearance.Options.UseFont = True
        Me.LinkLabelLoss.Appearance.Options.UseTextOptions = True
        Me.LinkLabelLoss.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.LinkLabelLoss, "LinkLabelLoss")
        Me.LinkLabelLoss.Name = "LinkLabelLoss"
        Me.LinkLabelLoss.StyleController = Me.LayoutControlMain
        '
        'SearchableGridLookUpEditCustomerSearch
        '
        Me.SearchableGridLookUpEditCustomerSearch.CausesValidation = False
        Me.SearchableGridLookUpEditCustomerSearch.EnterMoveNextControl = True
        resources.ApplyResources(Me.SearchableGridLookUpEditCustomerSearch, "SearchableGridLookUpEditCustomerSearch")
        Me.SearchableGridLookUpEditCustomerSearch.Name = "SearchableGridLookUpEditCustomerSearch"
        Me.SearchableGridLookUpEditCustomerSearch.Properties.AppearanceFocused.BackColor = CType(resources.GetObject("SearchableGridLookUpEditCustomerSearch.Properties.AppearanceFocused.BackColor"), System.Drawing.Color)
        Me.SearchableGridLookUpEditCustomerSearch.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.SearchableGridLookUpEditCustomerSearch.Properties.AutoComplete = False
        Me.SearchableGridLookUpEditCustomerSearch.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("SearchableGridLookUpEditCustomerSearch.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.SearchableGridLookUpEditCustomerSearch.Properties.DataSource = Me.bsCustomer
        Me.SearchableGridLookUpEditCustomerSearch.Properties.DisplayMember = "col_Name"
        Me.SearchableGridLookUpEditCustomerSearch.Properties.NullText = resources.GetString("SearchableGridLookUpEditCustomerSearch.Properties.NullText")
        Me.SearchableGridLookUpEditCustomerSearch.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith
        Me.SearchableGridLookUpEditCustomerSearch.Properties.PopupResizeMode = DevExpress.XtraEditors.Controls.ResizeMode.LiveResize
        Me.SearchableGridLookUpEditCustomerSearch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.SearchableGridLookUpEditCustomerSearch.Properties.View = Me.SearchableGridViewCustomers
        Me.SearchableGridLookUpEditCustomerSearch.StyleController = Me.LayoutControlMain
        '
        'bsCustomer
        '
        Me.bsCustomer.AllowNew = False
        '
        'SearchableGridViewCustomers
        '
        Me.SearchableGridViewCustomers.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumnFullName, Me.GridColumnCustomerID, Me.GridColumnCustomerName, Me.GridColumnAddress})
        Me.SearchableGridViewCustomers.DataSourceRowHandle = 0
        Me.SearchableGridViewCustomers.FilteredRowsCount = 0
        Me.SearchableGridViewCustomers.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.CellFocus
        Me.SearchableGridViewCustomers.Name = "SearchableGridViewCustomers"
        Me.SearchableGridViewCustomers.OptionsMenu.EnableColumnMenu = False
        Me.SearchableGridViewCustomers.OptionsMenu.EnableFooterMenu = False
        Me.SearchableGridViewCustomers.OptionsMenu.EnableGroupPanelMenu = False
        Me.SearchableGridViewCustomers.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.SearchableGridViewCustomers.OptionsView.ShowColumnHeaders = False
        Me.SearchableGridViewCustomers.OptionsView.ShowGroupPanel = False
        Me.SearchableGridViewCustomers.OptionsView.ShowIndicator = False
        Me.SearchableGridViewCustomers.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumnFullName, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'GridColumnFullName
        '
        resources.ApplyResources(Me.GridColumnFullName, "GridColumnFullName")
        Me.GridColumnFullName.FieldName = "col_NameAndAddress"
        Me.GridColumnFullName.Name = "GridColumnFullName"
        Me.GridColumnFullName.SortMode = DevExpress.XtraGrid.ColumnSortMode.DisplayText
        '
        'GridColumnCustomerID
        '
        resources.ApplyResources(Me.GridColumnCustomerID, "GridColumnCustomerID")
        Me.GridColumnCustomerID.FieldName = "col_ID"
        Me.GridColumnCustomerID.Name = "GridColumnCustomerID"
        '
        'GridColumnCustomerName
        '
        resources.ApplyResources(Me.GridColumnCustomerName, "GridColumnCustomerName")
        Me.GridColumnCustomerName.FieldName = "col_Name"
        Me.GridColumnCustomerName.Name = "GridColumnCustomerName"
        '
        'GridColumnAddress
        '
        resources.ApplyResources(Me.GridColumnAddress, "GridColumnAddress")
        Me.GridColumnAddress.FieldName = "col_Address"
        Me.GridColumnAddress.Name = "GridColumnAddress"
        '
        'LabelNotes
        '
        resources.ApplyResources(Me.LabelNotes, "LabelNotes")
        Me.LabelNotes.Name = "LabelNotes"
        '
        'LinkLabelPhone2
        '
        resources.ApplyResources(Me.LinkLabelPhone2, "LinkLabelPhone2")
        Me.LinkLabelPhone2.Name = "LinkLabelPhone2"
        '
        'LinkLabelPhone1
        '
        resources.ApplyResources(Me.LinkLabelPhone1, "LinkLabelPhone1")
        Me.LinkLabelPhone1.Name = "LinkLabelPhone1"
        '
        'LinkLabelEmail
        '
        resources.ApplyResources(Me.LinkLabelEmail, "LinkLabelEmail")
        Me.LinkLabelEmail.Name = "LinkLabelEmail"
        '
        'LinkLabelCustomerName
        '
        resources.ApplyResources(Me.LinkLabelCustomerName, "LinkLabelCustomerName")
        Me.LinkLabelCustomerName.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelCustomerName.Name = "LinkLabelCustomerName"
        '
        'LinkLabelOverdue
        '
        resources.ApplyResources(Me.LinkLabelOverdue, "LinkLabelOverdue")
        Me.LinkLabelOverdue.LinkColor = System.Drawing.Color.Red
        Me.LinkLabelOverdue.Name = "LinkLabelOverdue"
        '
        'LinkLabelCustomerDue
        '
        resources.ApplyResources(Me.LinkLabelCustomerDue, "LinkLabelCustomerDue")
        Me.LinkLabelCustomerDue.LinkColor = System.Drawing.Color.Red
        Me.LinkLabelCustomerDue.Name = "LinkLabelCustomerDue"
        '
        'LabelCustomerAddress
        '
        resources.ApplyResources(Me.LabelCustomerAddress, "LabelCustomerAddress")
        Me.LabelCustomerAddress.Name = "LabelCustomerAddress"
        '
        'SimpleButtonBill
        '
        Me.SimpleButtonBill.ImageOptions.Image = CType(resources.GetObject("SimpleButtonBill.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.SimpleButtonBill, "SimpleButtonBill")
        Me.SimpleButtonBill.Name = "SimpleButtonBill"
        Me.SimpleButtonBill.StyleController = Me.LayoutControlMain
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lcgCustomer, Me.lcgAnimals, Me.lcgNotes, Me.lcgAccountsReceivables, Me.SplitterItem1, Me.lcgSearches})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(284, 660)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'lcgCustomer
        '
        resources.ApplyResources(Me.lcgCustomer, "lcgCustomer")
        Me.lcgCustomer.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.lciCustomerNameLink, Me.lciEmail, Me.lciPhone1, Me.lciPhone2, Me.lciPreferredVeterinarian, Me.LayoutControlItem3, Me.EmptySpaceItem2})
        Me.lcgCustomer.Location = New System.Drawing.Point(0, 48)
        Me.lcgCustomer.Name = "lcgCustomer"
        Me.lcgCustomer.Size = New System.Drawing.Size(284, 186)
        Me.lcgCustomer.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.LabelCustomerAddress
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem1.MaxSize = New System.Drawing.Size(0, 40)
        Me.LayoutControlItem1.MinSize = New System.Drawing.Size(24, 40)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(130, 40)
        Me.LayoutControlItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem1.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
        '
        'lciCustomerNameLink
        '
        Me.lciCustomerNameLink.Control = Me.LinkLabelCustomerName
        resources.ApplyResources(Me.lciCustomerNameLink, "lciCustomerNameLink")
        Me.lciCustomerNameLink.Location = New System.Drawing.Point(0, 0)
        Me.lciCustomerNameLink.MaxSize = New System.Drawing.Size(0, 24)
        Me.lciCustomerNameLink.MinSize = New System.Drawing.Size(24, 24)
        Me.lciCustomerNameLink.Name = "lciCustomerNameLink"
        Me.lciCustomerNameLink.Size = New System.Drawing.Size(260, 24)
        Me.lciCustomerNameLink.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lciCustomerNameLink.TextSize = New System.Drawing.Size(0, 0)
        Me.lciCustomerNameLink.TextVisible = False
        '
        'lciEmail
        '
        Me.lciEmail.Control = Me.LinkLabelEmail
        resources.ApplyResources(Me.lciEmail, "lciEmail")
        Me.lciEmail.Location = New System.Drawing.Point(0, 96)
        Me.lciEmail.MaxSize = New System.Drawing.Size(0, 24)
        Me.lciEmail.MinSize = New System.Drawing.Size(73, 24)
        Me.lciEmail.Name = "lciEmail"
        Me.lciEmail.Size = New System.Drawing.Size(260, 24)
        Me.lciEmail.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lciEmail.TextSize = New System.Drawing.Size(46, 13)
        '
        'lciPhone1
        '
        Me.lciPhone1.Control = Me.LinkLabelPhone1
        resources.ApplyResources(Me.lciPhone1, "lciPhone1")
        Me.lciPhone1.Location = New System.Drawing.Point(0, 120)
        Me.lciPhone1.MaxSize = New System.Drawing.Size(0, 24)
        Me.lciPhone1.MinSize = New System.Drawing.Size(50, 24)
        Me.lciPhone1.Name = "lciPhone1"
        Me.lciPhone1.Size = New System.Drawing.Size(130, 24)
        Me.lciPhone1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lciPhone1.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.lciPhone1.TextSize = New System.Drawing.Size(21, 13)
        Me.lciPhone1.TextToControlDistance = 5
        '
        'lciPhone2
        '
        Me.lciPhone2.Control = Me.LinkLabelPhone2
        resources.ApplyResources(Me.lciPhone2, "lciPhone2")
        Me.lciPhone2.Location = New System.Drawing.Point(130, 120)
        Me.lciPhone2.Name = "lciPhone2"
        Me.lciPhone2.Size = New System.Drawing.Size(130, 24)
        Me.lciPhone2.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.lciPhone2.TextSize = New System.Drawing.Size(34, 13)
        Me.lciPhone2.TextToControlDistance = 5
        '
        'lciPreferredVeterinarian
        '
        Me.lciPreferredVeterinarian.Control = Me.LabelPreferredVet
        resources.ApplyResources(Me.lciPreferredVeterinarian, "lciPreferredVeterinarian")
        Me.lciPreferredVeterinarian.Location = New System.Drawing.Point(0, 64)
        Me.lciPreferredVeterinarian.MaxSize = New System.Drawing.Size(0, 32)
        Me.lciPreferredVeterinarian.MinSize = New System.Drawing.Size(98, 32)
        Me.lciPreferredVeterinarian.Name = "lciPreferredVeterinarian"
        Me.lciPreferredVeterinarian.Size = New System.Drawing.Size(260, 32)
        Me.lciPreferredVeterinarian.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lciPreferredVeterinarian.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.lciPreferredVeterinarian.TextSize = New System.Drawing.Size(69, 13)
        Me.lciPreferredVeterinarian.TextToControlDistance = 5
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.SimpleButtonMap
        resources.ApplyResources(Me.LayoutControlItem3, "LayoutControlItem3")
        Me.LayoutControlItem3.Location = New System.Drawing.Point(130, 24)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(130, 26)
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextVisible = False
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem2, "EmptySpaceItem2")
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(130, 50)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(130, 14)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'lcgAnimals
        '
        resources.ApplyResources(Me.lcgAnimals, "lcgAnimals")
        Me.lcgAnimals.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciLastVisitLink, Me.LayoutControlItem4})
        Me.lcgAnimals.Location = New System.Drawing.Point(0, 374)
        Me.lcgAnimals.Name = "lcgAnimals"
        Me.lcgAnimals.Size = New System.Drawing.Size(284, 171)
        Me.lcgAnimals.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'lciLastVisitLink
        '
        Me.lciLastVisitLink.Control = Me.LinkLabelLastVisit
        Me.lciLastVisitLink.Location = New System.Drawing.Point(0, 0)
        Me.lciLastVisitLink.Name = "lciLastVisitLink"
        Me.lciLastVisitLink.Size = New System.Drawing.Size(260, 24)
        resources.ApplyResources(Me.lciLastVisitLink, "lciLastVisitLink")
        Me.lciLastVisitLink.TextSize = New System.Drawing.Size(46, 13)
        Me.lciLastVisitLink.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.GridControlAnimalsWithAppointments
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(260, 105)
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'lcgNotes
        '
        Me.lcgNotes.CaptionImage = My.Resources.Resources.realvista_communications_warnings_16
        resources.ApplyResources(Me.lcgNotes, "lcgNotes")
        Me.lcgNotes.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciCustomerNotes})
        Me.lcgNotes.Location = New System.Drawing.Point(0, 550)
        Me.lcgNotes.Name = "lcgNotes"
        Me.lcgNotes.Size = New System.Drawing.Size(284, 110)
        Me.lcgNotes.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'lciCustomerNotes
        '
        Me.lciCustomerNotes.Control = Me.LabelNotes
        resources.ApplyResources(Me.lciCustomerNotes, "lciCustomerNotes")
        Me.lciCustomerNotes.Location = New System.Drawing.Point(0, 0)
        Me.lciCustomerNotes.Name = "lciCustomerNotes"
        Me.lciCustomerNotes.Size = New System.Drawing.Size(260, 62)
        Me.lciCustomerNotes.TextSize = New System.Drawing.Size(0, 0)
        Me.lciCustomerNotes.TextVisible = False
        '
        'lcgAccountsReceivables
        '
        resources.ApplyResources(Me.lcgAccountsReceivables, "lcgAccountsReceivables")
        Me.lcgAccountsReceivables.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciLastBill, Me.lciDue, Me.LayoutControlItemNewBill, Me.LayoutControlItem2, Me.lciLoss})
        Me.lcgAccountsReceivables.Location = New System.Drawing.Point(0, 234)
        Me.lcgAccountsReceivables.Name = "lcgAccountsReceivables"
        Me.lcgAccountsReceivables.Size = New System.Drawing.Size(284, 140)
        Me.lcgAccountsReceivables.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'lciLastBill
        '
        Me.lciLastBill.Control = Me.LinkLabelLastBill
        resources.ApplyResources(Me.lciLastBill, "lciLastBill")
        Me.lciLastBill.Location = New System.Drawing.Point(0, 0)
        Me.lciLastBill.MaxSize = New System.Drawing.Size(0, 24)
        Me.lciLastBill.MinSize = New System.Drawing.Size(68, 24)
        Me.lciLastBill.Name = "lciLastBill"
        Me.lciLastBill.Size = New System.Drawing.Size(130, 26)
        Me.lciLastBill.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lciLastBill.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.lciLastBill.TextSize = New System.Drawing.Size(39, 13)
        Me.lciLastBill.TextToControlDistance = 5
        '
        'lciDue
        '
        Me.lciDue.Control = Me.LinkLabelCustomerDue
        resources.ApplyResources(Me.lciDue, "lciDue")
        Me.lciDue.Location = New System.Drawing.Point(0, 26)
        Me.lciDue.MaxSize = New System.Drawing.Size(0, 24)
        Me.lciDue.MinSize = New System.Drawing.Size(73, 24)
        Me.lciDue.Name = "lciDue"
        Me.lciDue.Size = New System.Drawing.Size(260, 24)
        Me.lciDue.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lciDue.TextSize = New System.Drawing.Size(46, 13)
        '
        'LayoutControlItemNewBill
        '
        Me.LayoutControlItemNewBill.Control = Me.SimpleButtonBill
        Me.LayoutControlItemNewBill.Location = New System.Drawing.Point(130, 0)
        Me.LayoutControlItemNewBill.Name = "LayoutControlItemNewBill"
        Me.LayoutControlItemNewBill.Size = New System.Drawing.Size(130, 26)
        Me.LayoutControlItemNewBill.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItemNewBill.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.LinkLabelOverdue
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 50)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(260, 24)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(46, 13)
        '
        'lciLoss
        '
        Me.lciLoss.Control = Me.LinkLabelLoss
        Me.lciLoss.Location = New System.Drawing.Point(0, 74)
        Me.lciLoss.MaxSize = New System.Drawing.Size(0, 24)
        Me.lciLoss.MinSize = New System.Drawing.Size(80, 24)
        Me.lciLoss.Name = "lciLoss"
        Me.lciLoss.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 5, 2, 2)
        Me.lciLoss.Size = New System.Drawing.Size(260, 24)
        Me.lciLoss.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        resources.ApplyResources(Me.lciLoss, "lciLoss")
        Me.lciLoss.TextSize = New System.Drawing.Size(46, 13)
        '
        'SplitterItem1
        '
        Me.SplitterItem1.AllowHotTrack = True
        resources.ApplyResources(Me.SplitterItem1, "SplitterItem1")
        Me.SplitterItem1.Location = New System.Drawing.Point(0, 545)
        Me.SplitterItem1.Name = "SplitterItem1"
        Me.SplitterItem1.Size = New System.Drawing.Size(284, 5)
        Me.SplitterItem1.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'lcgSearches
        '
        resources.ApplyResources(Me.lcgSearches, "lcgSearches")
        Me.lcgSearches.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciCustomerSearch})
        Me.lcgSearches.Location = New System.Drawing.Point(0, 0)
        Me.lcgSearches.Name = "lcgSearches"
        Me.lcgSearches.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.lcgSearches.Size = New System.Drawing.Size(284, 48)
        '
        'lciCustomerSearch
        '
        Me.lciCustomerSearch.Control = Me.SearchableGridLookUpEditCustomerSearch
        resources.ApplyResources(Me.lciCustomerSearch, "lciCustomerSearch")
        Me.lciCustomerSearch.Location = New System.Drawing.Point(0, 0)
        Me.lciCustomerSearch.MaxSize = New System.Drawing.Size(0, 24)
        Me.lciCustomerSearch.MinSize = New System.Drawing.Size(54, 24)
        Me.lciCustomerSearch.Name = "lciCustomerSearch"
        Me.lciCustomerSearch.Size = New System.Drawing.Size(278, 24)
        Me.lciCustomerSearch.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lciCustomerSearch.TextSize = New System.Drawing.Size(0, 0)
        Me.lciCustomerSearch.TextVisible = False
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItemRefresh, Me.BarButtonItemSendSMS, Me.BarButtonItemCall, Me.BarButtonItemClear, Me.barButtonItemCall2, Me.BarButtonItemYellowPagesSearch})
        Me.BarManager1.MaxItemId = 6
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemRefresh), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemClear, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemYellowPagesSearch, True)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DisableCustomization = True
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar1, "Bar1")
        '
        'BarButtonItemRefresh
        '
        Me.BarButtonItemRefresh.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        resources.ApplyResources(Me.BarButtonItemRefresh, "BarButtonItemRefresh")
        Me.BarButtonItemRefresh.Id = 0
        Me.BarButtonItemRefresh.ImageOptions.Image = CType(resources.GetObject("BarButtonItemRefresh.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItemRefresh.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItemRefresh.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItemRefresh.Name = "BarButtonItemRefresh"
        '
        'BarButtonItemClear
        '
        resources.ApplyResources(Me.BarButtonItemClear, "BarButtonItemClear")
        Me.BarButtonItemClear.Id = 3
        Me.BarButtonItemClear.ImageOptions.Image = CType(resources.GetObject("BarButtonItemClear.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItemClear.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItemClear.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItemClear.Name = "BarButtonItemClear"
        '
        'BarButtonItemYellowPagesSearch
        '
        resources.ApplyResources(Me.BarButtonItemYellowPagesSearch, "BarButtonItemYellowPagesSearch")
        Me.BarButtonItemYellowPagesSearch.Id = 5
        Me.BarButtonItemYellowPagesSearch.ImageOptions.Image = CType(resources.GetObject("BarButtonItemYellowPagesSearch.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItemYellowPagesSearch.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItemYellowPagesSearch.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItemYellowPagesSearch.Name = "BarButtonItemYellowPagesSearch"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        resources.ApplyResources(Me.barDockControlTop, "barDockControlTop")
        Me.barDockControlTop.Manager = Me.BarManager1
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        resources.ApplyResources(Me.barDockControlBottom, "barDockControlBottom")
        Me.barDockControlBottom.Manager = Me.BarManager1
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        resources.ApplyResources(Me.barDockControlLeft, "barDockControlLeft")
        Me.barDockControlLeft.Manager = Me.BarManager1
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        resources.ApplyResources(Me.barDockControlRight, "barDockControlRight")
        Me.barDockControlRight.Manager = Me.BarManager1
        '
        'BarButtonItemSendSMS
        '
        resources.ApplyResources(Me.BarButtonItemSendSMS, "BarButtonItemSendSMS")
        Me.BarButtonItemSendSMS.Id = 1
        Me.BarButtonItemSendSMS.Name = "BarButtonItemSendSMS"
        '
        'BarButtonItemCall
        '
        resources.ApplyResources(Me.BarButtonItemCall, "BarButtonItemCall")
        Me.BarButtonItemCall.Id = 2
        Me.BarButtonItemCall.Name = "BarButtonItemCall"
        '
        'barButtonItemCall2
        '
        resources.ApplyResources(Me.barButtonItemCall2, "barButtonItemCall2")
        Me.barButtonItemCall2.Id = 4
        Me.barButtonItemCall2.Name = "barButtonItemCall2"
        '
        'LinkLabelLastVisit
        '
        resources.ApplyResources(Me.LinkLabelLastVisit, "LinkLabelLastVisit")
        Me.LinkLabelLastVisit.Name = "LinkLabelLastVisit"
        '
        'SimpleButtonMap
        '
        Me.SimpleButtonMap.ImageOptions.Image = My.Resources.Resources.realvista_mobile_nokia_maps_16
        resources.ApplyResources(Me.SimpleButtonMap, "SimpleButtonMap")
        Me.SimpleButtonMap.Name = "SimpleButtonMap"
        Me.SimpleButtonMap.StyleController = Me.LayoutControlMain
        '
        'LabelPreferredVet
        '
        resources.ApplyResources(Me.LabelPreferredVet, "LabelPreferredVet")
        Me.LabelPreferredVet.Name = "LabelPreferredVet"
        '
        'LinkLabelLastBill
        '
        resources.ApplyResources(Me.LinkLabelLastBill, "LinkLabelLastBill")
        Me.LinkLabelLastBill.Name = "LinkLabelLastBill"
        '
        'SqlChangeNotificationService1
        '
        Me.SqlChangeNotificationService1.PollInterval = 30000
        Me.SqlChangeNotificationService1.RowID = -1
        Me.SqlChangeNotificationService1.TableName = "tbl_Customer"
        '
        'PopupMenu1
        '
        Me.PopupMenu1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemSendSMS), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemCall)})
        Me.PopupMenu1.Manager = Me.BarManager1
        Me.PopupMenu1.Name = "PopupMenu1"
        '
        'CustomerSidePanelUC
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControlMain)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "CustomerSidePanelUC"
        CType(Me.GridViewAnimalAppointments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riHyperLinkEditfutureAppointment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlAnimalsWithAppointments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewAnimals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riHyperLinkEditAnimalName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riHyperLinkEditLastAppointment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riCheckEditHistory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riCheckEditBookAppointment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControlMain.ResumeLayout(False)
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchableGridLookUpEditCustomerSearch.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchableGridViewCustomers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciCustomerNameLink, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciPhone1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciPhone2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciPreferredVeterinarian, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgAnimals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciLastVisitLink, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgNotes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciCustomerNotes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgAccountsReceivables, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciLastBill, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciDue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemNewBill, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciLoss, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgSearches, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciCustomerSearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenu1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LayoutControlMain As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LinkLabelPhone2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelPhone1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelEmail As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelCustomerName As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelOverdue As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelCustomerDue As System.Windows.Forms.LinkLabel
    Friend WithEvents LabelCustomerAddress As System.Windows.Forms.Label
    Friend WithEvents lcgCustomer As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciDue As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciCustomerNameLink As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciEmail As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciPhone1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciPhone2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcgAnimals As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LabelNotes As System.Windows.Forms.Label
    Friend WithEvents lcgNotes As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lciCustomerNotes As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SearchableGridLookUpEditCustomerSearch As Torritix.Controls.MultiColumnGridLookupEditBase.SearchableGridLookUpEdit
    Friend WithEvents SearchableGridViewCustomers As Torritix.Controls.SearchableGridView
    Friend WithEvents bsCustomer As BindingSource
    Friend WithEvents GridColumnCustomerID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnCustomerName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnAddress As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LabelPreferredVet As System.Windows.Forms.Label
    Friend WithEvents LinkLabelLastBill As System.Windows.Forms.LinkLabel
    Friend WithEvents lciPreferredVeterinarian As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcgAccountsReceivables As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lciLastBill As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleButtonMap As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents GridColumnFullName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarButtonItemRefresh As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SqlChangeNotificationService1 As Torritix.SQLChangeNotificationServiceLib.SQLChangeNotificationService
    Friend WithEvents SplitterItem1 As DevExpress.XtraLayout.SplitterItem
    Friend WithEvents BarButtonItemSendSMS As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemCall As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PopupMenu1 As DevExpress.XtraBars.PopupMenu
    Friend WithEvents lcgSearches As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents BarButtonItemClear As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barButtonItemCall2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemYellowPagesSearch As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents lciCustomerSearch As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LinkLabelLastVisit As System.Windows.Forms.LinkLabel
    Friend WithEvents lciLastVisitLink As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleButtonBill As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItemNewBill As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LinkLabelLoss As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lciLoss As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents GridControlAnimalsWithAppointments As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewAnimalAppointments As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridViewAnimals As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumnAnimallName1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnHistory1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnLatestAppointment1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnBookAppointment1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents riHyperLinkEditAnimalName As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Friend WithEvents riHyperLinkEditLastAppointment As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Friend WithEvents riCheckEditHistory As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents riCheckEditBookAppointment As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents GridColumnSubject As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ChildGridColumnAppointmentDate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ChildGridColumnAppointmentSubject As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents riHyperLinkEditfutureAppointment As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
End Class
