Partial Class CustomerSearch
    Inherits Torritix.Journal.BaseForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomerSearch))
        Me.GridControlSearchResults = New DevExpress.XtraGrid.GridControl()
        Me.CustomerSearchResultBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.SearchResultView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colCustomerNumber = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustomerRegistered = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustomerUpdated = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustomerFirstName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustomerLastName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustomerFullName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustomerVisitAddres = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustomerAddress = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustomerPostalCode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustomerDateOfBirth = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustomerPersonalNumber = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustomerOrgNumber = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustomerProducerNumber = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAnimalName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAnimalSpecies = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAnimalBirthDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAnimalChipNo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAnimalInsuranceCompany = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAnimalBreed = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAnimalColor = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAnimalGender = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAnimalInsuranceNo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAnimalRegNo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustomerType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colScore = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAnimalInactivatedDueTo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAnimalPassport = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.TextEditSearch = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem25 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem23 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlMain = New DevExpress.XtraLayout.LayoutControl()
        Me.txtAnimalInactivated = New DevExpress.XtraEditors.CheckEdit()
        Me.BarManager = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.btnRefresh = New DevExpress.XtraBars.BarButtonItem()
        Me.btnPrint = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.txtSearchTime = New DevExpress.XtraBars.BarStaticItem()
        Me.txtSearchResult = New DevExpress.XtraBars.BarStaticItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.btnClose = New DevExpress.XtraBars.BarButtonItem()
        Me.txtCustomerInactivated = New DevExpress.XtraEditors.CheckEdit()
        Me.txtAnimalInactivatedDueTo = New DevExpress.XtraEditors.TextEdit()
        Me.GridContacts = New DevExpress.XtraGrid.GridControl()
        Me.ContactView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colContactType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colContactValue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.txtCustomerRegistered = New DevExpress.XtraEditors.TextEdit()
        Me.txtAnimalID = New DevExpress.XtraEditors.TextEdit()
        Me.txtAnimalPassportNo = New DevExpress.XtraEditors.TextEdit()
        Me.txtAnimalInsuranceNo = New DevExpress.XtraEditors.TextEdit()
        Me.txtCustomerLongAddress = New DevExpress.XtraEditors.MemoEdit()
        Me.txtAnimalBirth_Day = New DevExpress.XtraEditors.TextEdit()
        Me.txtCustomerOrgNumber = New DevExpress.XtraEditors.TextEdit()
        Me.txtCustomerLastUpdated = New DevExpress.XtraEditors.DateEdit()
        Me.txtAnimalOtherRegNo = New DevExpress.XtraEditors.TextEdit()
        Me.txtCustomerPersonalIdNo = New DevExpress.XtraEditors.TextEdit()
        Me.txtCustomerMainSpecies = New DevExpress.XtraEditors.LookUpEdit()
        Me.txtAnimalConfirmDb = New DevExpress.XtraEditors.CheckEdit()
        Me.txtCustomerProducerNumber = New DevExpress.XtraEditors.TextEdit()
        Me.txtAnimalSentDB = New DevExpress.XtraEditors.TextEdit()
        Me.txtAnimalChipNo = New DevExpress.XtraEditors.TextEdit()
        Me.txtCustomerBirthDate = New DevExpress.XtraEditors.DateEdit()
        Me.txtCustomerStandardVet = New DevExpress.XtraEditors.LookUpEdit()
        Me.txtAnimalInsuranceCompany = New DevExpress.XtraEditors.TextEdit()
        Me.txtCustomerFullName = New DevExpress.XtraEditors.TextEdit()
        Me.txtCustomerVisitAddress = New DevExpress.XtraEditors.TextEdit()
        Me.txtAnimalName = New DevExpress.XtraEditors.TextEdit()
        Me.txtCustomerAddress = New DevExpress.XtraEditors.TextEdit()
        Me.txtCustomerNo = New DevExpress.XtraEditors.TextEdit()
        Me.txtCustomerPostalCode = New DevExpress.XtraEditors.TextEdit()
        Me.txtAnimalComment = New DevExpress.XtraEditors.MemoEdit()
        Me.txtCustomerComment = New DevExpress.XtraEditors.MemoEdit()
        Me.txtCustomerType = New DevExpress.XtraEditors.TextEdit()
        Me.txtAnimalSpecies = New DevExpress.XtraEditors.TextEdit()
        Me.txtAnimalBreed = New DevExpress.XtraEditors.TextEdit()
        Me.txtAnimalGeneder = New DevExpress.XtraEditors.TextEdit()
        Me.txtAnimalColor = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlItemMainSpecies = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemStandardVet = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemAddress = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroupMain = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lcAnimalGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lcAnimalName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcAnimalSpecies = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcAnimalGender = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcAnimalBirthDate = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcAnimalChipNo = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcAnimalSent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcAnimalConfirm = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcAnimalOtherRegNo = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcAnimalID = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcAnimalBreed = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcAnimalColor = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcAnimalPassport = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcAnimalInsurance = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcAnimalComment = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcAnimalInsuranceNo = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcAnimalInactivatedDueTo = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcAnimalInactivated = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcCustomerGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lcCustomerNo = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcCustomerRegistered = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcCustomerLastUpdated = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcCommentItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcCustomerName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcCustomerDob = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcCustomerAddress = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcCustomerVisitAddress = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcCustomerPostalCode = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcCustomerType = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcPersonalNumber = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcCustomerOrgNumber = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcCustomerProducerNo = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcCustomerInactivated = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcCustomerContact = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.PanelPreview = New System.Windows.Forms.Panel()
        Me.ToolTipController = New DevExpress.Utils.ToolTipController(Me.components)
        CType(Me.GridControlSearchResults, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CustomerSearchResultBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchResultView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditSearch.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl2.SuspendLayout()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControlMain.SuspendLayout()
        CType(Me.txtAnimalInactivated.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCustomerInactivated.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnimalInactivatedDueTo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridContacts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ContactView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCustomerRegistered.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnimalID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnimalPassportNo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnimalInsuranceNo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCustomerLongAddress.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnimalBirth_Day.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCustomerOrgNumber.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCustomerLastUpdated.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCustomerLastUpdated.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnimalOtherRegNo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCustomerPersonalIdNo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCustomerMainSpecies.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnimalConfirmDb.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCustomerProducerNumber.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnimalSentDB.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnimalChipNo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCustomerBirthDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCustomerBirthDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCustomerStandardVet.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnimalInsuranceCompany.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCustomerFullName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCustomerVisitAddress.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnimalName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCustomerAddress.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCustomerNo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCustomerPostalCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnimalComment.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCustomerComment.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCustomerType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnimalSpecies.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnimalBreed.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnimalGeneder.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnimalColor.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemMainSpecies, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemStandardVet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroupMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcAnimalGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcAnimalName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcAnimalSpecies, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcAnimalGender, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcAnimalBirthDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcAnimalChipNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcAnimalSent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcAnimalConfirm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcAnimalOtherRegNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcAnimalID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcAnimalBreed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcAnimalColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcAnimalPassport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcAnimalInsurance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcAnimalComment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcAnimalInsuranceNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcAnimalInactivatedDueTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcAnimalInactivated, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcCustomerGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcCustomerNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcCustomerRegistered, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcCustomerLastUpdated, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcCommentItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcCustomerName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcCustomerDob, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcCustomerAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcCustomerVisitAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcCustomerPostalCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcCustomerType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcPersonalNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcCustomerOrgNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcCustomerProducerNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcCustomerInactivated, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcCustomerContact, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPreview.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridControlSearchResults
        '
        Me.GridControlSearchResults.DataSource = Me.CustomerSearchResultBindingSource
        GridLevelNode1.RelationName = "ContactValues"
        Me.GridControlSearchResults.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
        resources.ApplyResources(Me.GridControlSearchResults, "GridControlSearchResults")
        Me.GridControlSearchResults.MainView = Me.SearchResultView
        Me.GridControlSearchResults.Name = "GridControlSearchResults"
        Me.GridControlSearchResults.ShowOnlyPredefinedDetails = True
        Me.GridControlSearchResults.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.SearchResultView})
        '
        'CustomerSearchResultBindingSource
        '
        Me.CustomerSearchResultBindingSource.DataSource = GetType(Torritix.Customers.CustomerSearchResult)
        '
        'SearchResultView
        '
        Me.SearchResultView.Appearance.FocusedCell.BackColor = CType(resources.GetObject("SearchResultView.Appearance.FocusedCell.BackColor"), System.Drawing.Color)
        Me.SearchResultView.Appearance.FocusedCell.Options.UseBackColor = True
        Me.SearchResultView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colCustomerNumber, Me.colCustomerRegistered, Me.colCustomerUpdated, Me.colCustomerFirstName, Me.colCustomerLastName, Me.colCustomerFullName, Me.colCustomerVisitAddres, Me.colCustomerAddress, Me.colCustomerPostalCode, Me.colCustomerDateOfBirth, Me.colCustomerPersonalNumber, Me.colCustomerOrgNumber, Me.colCustomerProducerNumber, Me.colAnimalName, Me.colAnimalSpecies, Me.colAnimalBirthDate, Me.colAnimalChipNo, Me.colAnimalInsuranceCompany, Me.colAnimalBreed, Me.colAnimalColor, Me.colAnimalGender, Me.colAnimalInsuranceNo, Me.colAnimalRegNo, Me.colCustomerType, Me.colScore, Me.colAnimalInactivatedDueTo, Me.colAnimalPassport})
        Me.SearchResultView.GridControl = Me.GridControlSearchResults
        Me.SearchResultView.Name = "SearchResultView"
        Me.SearchResultView.OptionsBehavior.Editable = False
        Me.SearchResultView.OptionsDetail.EnableMasterViewMode = False
        Me.SearchResultView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.SearchResultView.OptionsView.ShowAutoFilterRow = True
        Me.SearchResultView.OptionsView.ShowDetailButtons = False
        Me.SearchResultView.OptionsView.ShowIndicator = False
        '
        'colCustomerNumber
        '
        Me.colCustomerNumber.AppearanceCell.Options.UseTextOptions = True
        Me.colCustomerNumber.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.colCustomerNumber.AppearanceHeader.Options.UseTextOptions = True
        Me.colCustomerNumber.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        resources.ApplyResources(Me.colCustomerNumber, "colCustomerNumber")
        Me.colCustomerNumber.FieldName = "CustomerNumber"
        Me.colCustomerNumber.Name = "colCustomerNumber"
        '
        'colCustomerRegistered
        '
        Me.colCustomerRegistered.AppearanceCell.Options.UseTextOptions = True
        Me.colCustomerRegistered.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.colCustomerRegistered.AppearanceHeader.Options.UseTextOptions = True
        Me.colCustomerRegistered.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        resources.ApplyResources(Me.colCustomerRegistered, "colCustomerRegistered")
        Me.colCustomerRegistered.FieldName = "CustomerRegistered"
        Me.colCustomerRegistered.Name = "colCustomerRegistered"
        '
        'colCustomerUpdated
        '
        Me.colCustomerUpdated.AppearanceCell.Options.UseTextOptions = True
        Me.colCustomerUpdated.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.colCustomerUpdated.AppearanceHeader.Options.UseTextOptions = True
        Me.colCustomerUpdated.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        resources.ApplyResources(Me.colCustomerUpdated, "colCustomerUpdated")
        Me.colCustomerUpdated.FieldName = "CustomerUpdated"
        Me.colCustomerUpdated.Name = "colCustomerUpdated"
        '
        'colCustomerFirstName
        '
        Me.colCustomerFirstName.AppearanceCell.Options.UseTextOptions = True
        Me.colCustomerFirstName.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.colCustomerFirstName.AppearanceHeader.Options.UseTextOptions = True
        Me.colCustomerFirstName.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        resources.ApplyResources(Me.colCustomerFirstName, "colCustomerFirstName")
        Me.colCustomerFirstName.FieldName = "CustomerFirstName"
        Me.colCustomerFirstName.Name = "colCustomerFirstName"
        '
        'colCustomerLastName
        '
        Me.colCustomerLastName.AppearanceCell.Options.UseTextOptions = True
        Me.colCustomerLastName.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.colCustomerLastName.AppearanceHeader.Options.UseTextOptions = True
        Me.colCustomerLastName.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        resources.ApplyResources(Me.colCustomerLastName, "colCustomerLastName")
        Me.colCustomerLastName.FieldName = "CustomerLastName"
        Me.colCustomerLastName.Name = "colCustomerLastName"
        '
        'colCustomerFullName
        '
        Me.colCustomerFullName.AppearanceCell.Options.UseTextOptions = True
        Me.colCustomerFullName.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.colCustomerFullName.AppearanceHeader.Options.UseTextOptions = True
        Me.colCustomerFullName.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        resources.ApplyResources(Me.colCustomerFullName, "colCustomerFullName")
        Me.colCustomerFullName.FieldName = "CustomerFullName"
        Me.colCustomerFullName.Name = "colCustomerFullName"
        '
        'colCustomerVisitAddres
        '
        Me.colCustomerVisitAddres.AppearanceCell.Options.UseTextOptions = True
        Me.colCustomerVisitAddres.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.colCustomerVisitAddres.AppearanceHeader.Options.UseTextOptions = True
        Me.colCustomerVisitAddres.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        resources.ApplyResources(Me.colCustomerVisitAddres, "colCustomerVisitAddres")
        Me.colCustomerVisitAddres.FieldName = "CustomerVisitAddres"
        Me.colCustomerVisitAddres.Name = "colCustomerVisitAddres"
        '
        'colCustomerAddress
        '
        Me.colCustomerAddress.AppearanceCell.Options.UseTextOptions = True
        Me.colCustomerAddress.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.colCustomerAddress.AppearanceHeader.Options.UseTextOptions = True
        Me.colCustomerAddress.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        resources.ApplyResources(Me.colCustomerAddress, "colCustomerAddress")
        Me.colCustomerAddress.FieldName = "CustomerAddress"
        Me.colCustomerAddress.Name = "colCustomerAddress"
        '
        'colCustomerPostalCode
        '
        Me.colCustomerPostalCode.AppearanceCell.Options.UseTextOptions = True
        Me.colCustomerPostalCode.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.colCustomerPostalCode.AppearanceHeader.Options.UseTextOptions = True
        Me.colCustomerPostalCode.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        resources.ApplyResources(Me.colCustomerPostalCode, "colCustomerPostalCode")
        Me.colCustomerPostalCode.FieldName = "CustomerPostalCode"
        Me.colCustomerPostalCode.Name = "colCustomerPostalCode"
        '
        'colCustomerDateOfBirth
        '
        Me.colCustomerDateOfBirth.AppearanceCell.Options.UseTextOptions = True
        Me.colCustomerDateOfBirth.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.colCustomerDateOfBirth.AppearanceHeader.Options.UseTextOptions = True
        Me.colCustomerDateOfBirth.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        resources.ApplyResources(Me.colCustomerDateOfBirth, "colCustomerDateOfBirth")
        Me.colCustomerDateOfBirth.FieldName = "CustomerDateOfBirth"
        Me.colCustomerDateOfBirth.Name = "colCustomerDateOfBirth"
        '
        'colCustomerPersonalNumber
        '
        Me.colCustomerPersonalNumber.AppearanceCell.Options.UseTextOptions = True
        Me.colCustomerPersonalNumber.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.colCustomerPersonalNumber.AppearanceHeader.Options.UseTextOptions = True
        Me.colCustomerPersonalNumber.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        resources.ApplyResources(Me.colCustomerPersonalNumber, "colCustomerPersonalNumber")
        Me.colCustomerPersonalNumber.FieldName = "CustomerPersonalNumber"
        Me.colCustomerPersonalNumber.Name = "colCustomerPersonalNumber"
        '
        'colCustomerOrgNumber
        '
        Me.colCustomerOrgNumber.AppearanceCell.Options.UseTextOptions = True
        Me.colCustomerOrgNumber.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.colCustomerOrgNumber.AppearanceHeader.Options.UseTextOptions = True
        Me.colCustomerOrgNumber.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        resources.ApplyResources(Me.colCustomerOrgNumber, "colCustomerOrgNumber")
        Me.colCustomerOrgNumber.FieldName = "CustomerOrgNumber"
        Me.colCustomerOrgNumber.Name = "colCustomerOrgNumber"
        '
        'colCustomerProducerNumber
        '
        Me.colCustomerProducerNumber.AppearanceCell.Options.UseTextOptions = True
        Me.colCustomerProducerNumber.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.colCustomerProducerNumber.AppearanceHeader.Options.UseTextOptions = True
        Me.colCustomerProducerNumber.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        resources.ApplyResources(Me.colCustomerProducerNumber, "colCustomerProducerNumber")
        Me.colCustomerProducerNumber.FieldName = "CustomerProducerNumber"
        Me.colCustomerProducerNumber.Name = "colCustomerProducerNumber"
        '
        'colAnimalName
        '
        Me.colAnimalName.AppearanceCell.Options.UseTextOptions = True
        Me.colAnimalName.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.colAnimalName.AppearanceHeader.Options.UseTextOptions = True
        Me.colAnimalName.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        resources.ApplyResources(Me.colAnimalName, "colAnimalName")
        Me.colAnimalName.FieldName = "AnimalName"
        Me.colAnimalName.Name = "colAnimalName"
        '
        'colAnimalSpecies
        '
        Me.colAnimalSpecies.AppearanceCell.Options.UseTextOptions = True
        Me.colAnimalSpecies.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.colAnimalSpecies.AppearanceHeader.Options.UseTextOptions = True
        Me.colAnimalSpecies.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        resources.ApplyResources(Me.colAnimalSpecies, "colAnimalSpecies")
        Me.colAnimalSpecies.FieldName = "AnimalSpecies"
        Me.colAnimalSpecies.Name = "colAnimalSpecies"
        '
        'colAnimalBirthDate
        '
        Me.colAnimalBirthDate.AppearanceCell.Options.UseTextOptions = True
        Me.colAnimalBirthDate.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.colAnimalBirthDate.AppearanceHeader.Options.UseTextOptions = True
        Me.colAnimalBirthDate.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        resources.ApplyResources(Me.colAnimalBirthDate, "colAnimalBirthDate")
        Me.colAnimalBirthDate.FieldName = "AnimalBirthDate"
        Me.colAnimalBirthDate.Name = "colAnimalBirthDate"
        '
        'colAnimalChipNo
        '
        Me.colAnimalChipNo.AppearanceCell.Options.UseTextOptions = True
        Me.colAnimalChipNo.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.colAnimalChipNo.AppearanceHeader.Options.UseTextOptions = True
        Me.colAnimalChipNo.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        resources.ApplyResources(Me.colAnimalChipNo, "colAnimalChipNo")
        Me.colAnimalChipNo.FieldName = "AnimalChipNo"
        Me.colAnimalChipNo.Name = "colAnimalChipNo"
        '
        'colAnimalInsuranceCompany
        '
        Me.colAnimalInsuranceCompany.AppearanceCell.Options.UseTextOptions = True
        Me.colAnimalInsuranceCompany.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.colAnimalInsuranceCompany.AppearanceHeader.Options.UseTextOptions = True
        Me.colAnimalInsuranceCompany.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        resources.ApplyResources(Me.colAnimalInsuranceCompany, "colAnimalInsuranceCompany")
        Me.colAnimalInsuranceCompany.FieldName = "AnimalInsuranceCompany"
        Me.colAnimalInsuranceCompany.Name = "colAnimalInsuranceCompany"
        '
        'colAnimalBreed
        '
        Me.colAnimalBreed.AppearanceCell.Options.UseTextOptions = True
        Me.colAnimalBreed.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.colAnimalBreed.AppearanceHeader.Options.UseTextOptions = True
        Me.colAnimalBreed.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        resources.ApplyResources(Me.colAnimalBreed, "colAnimalBreed")
        Me.colAnimalBreed.FieldName = "AnimalBreed"
        Me.colAnimalBreed.Name = "colAnimalBreed"
        '
        'colAnimalColor
        '
        Me.colAnimalColor.AppearanceCell.Options.UseTextOptions = True
        Me.colAnimalColor.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.colAnimalColor.AppearanceHeader.Options.UseTextOptions = True
        Me.colAnimalColor.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        resources.ApplyResources(Me.colAnimalColor, "colAnimalColor")
        Me.colAnimalColor.FieldName = "AnimalColor"
        Me.colAnimalColor.Name = "colAnimalColor"
        '
        'colAnimalGender
        '
        Me.colAnimalGender.AppearanceCell.Options.UseTextOptions = True
        Me.colAnimalGender.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.colAnimalGender.AppearanceHeader.Options.UseTextOptions = True
        Me.colAnimalGender.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        resources.ApplyResources(Me.colAnimalGender, "colAnimalGender")
        Me.colAnimalGender.FieldName = "AnimalGender"
        Me.colAnimalGender.Name = "colAnimalGender"
        '
        'colAnimalInsuranceNo
        '
        Me.colAnimalInsuranceNo.AppearanceCell.Options.UseTextOptions = True
        Me.colAnimalInsuranceNo.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.colAnimalInsuranceNo.AppearanceHeader.Options.UseTextOptions = True
        Me.colAnimalInsuranceNo.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        resources.ApplyResources(Me.colAnimalInsuranceNo, "colAnimalInsuranceNo")
        Me.colAnimalInsuranceNo.FieldName = "AnimalInsuranceNo"
        Me.colAnimalInsuranceNo.Name = "colAnimalInsuranceNo"
        '
        'colAnimalRegNo
        '
        Me.colAnimalRegNo.AppearanceCell.Options.UseTextOptions = True
        Me.colAnimalRegNo.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.colAnimalRegNo.AppearanceHeader.Options.UseTextOptions = True
        Me.colAnimalRegNo.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        resources.ApplyResources(Me.colAnimalRegNo, "colAnimalRegNo")
        Me.colAnimalRegNo.FieldName = "AnimalRegNo"
        Me.colAnimalRegNo.Name = "colAnimalRegNo"
        '
        'colCustomerType
        '
        resources.ApplyResources(Me.colCustomerType, "colCustomerType")
        Me.colCustomerType.FieldName = "CustomerType"
        Me.colCustomerType.Name = "colCustomerType"
        '
        'colScore
        '
        resources.ApplyResources(Me.colScore, "colScore")
        Me.colScore.FieldName = "Score"
        Me.colScore.Name = "colScore"
        '
        'colAnimalInactivatedDueTo
        '
        Me.colAnimalInactivatedDueTo.FieldName = "AnimalInactivatedDueTo"
        Me.colAnimalInactivatedDueTo.Name = "colAnimalInactivatedDueTo"
        '
        'colAnimalPassport
        '
        Me.colAnimalPassport.FieldName = "AnimalPassport"
        Me.colAnimalPassport.Name = "colAnimalPassport"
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
        'LayoutControl2
        '
        Me.LayoutControl2.Controls.Add(Me.GridControlSearchResults)
        Me.LayoutControl2.Controls.Add(Me.TextEditSearch)
        resources.ApplyResources(Me.LayoutControl2, "LayoutControl2")
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControl2.Root = Me.LayoutControlGroup2
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem25, Me.LayoutControlGroup4})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "Root"
        Me.LayoutControlGroup2.Padding = New DevExpress.XtraLayout.Utils.Padding(8, 8, 8, 8)
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(763, 591)
        Me.LayoutControlGroup2.TextVisible = False
        '
        'LayoutControlItem25
        '
        Me.LayoutControlItem25.Control = Me.GridControlSearchResults
        Me.LayoutControlItem25.Location = New System.Drawing.Point(0, 66)
        Me.LayoutControlItem25.Name = "LayoutControlItem25"
        Me.LayoutControlItem25.Size = New System.Drawing.Size(747, 509)
        Me.LayoutControlItem25.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem25.TextVisible = False
        '
        'LayoutControlGroup4
        '
        Me.LayoutControlGroup4.CaptionImagePadding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem23})
        Me.LayoutControlGroup4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup4.Name = "LayoutControlGroup4"
        Me.LayoutControlGroup4.Size = New System.Drawing.Size(747, 66)
        resources.ApplyResources(Me.LayoutControlGroup4, "LayoutControlGroup4")
        '
        'LayoutControlItem23
        '
        Me.LayoutControlItem23.Control = Me.TextEditSearch
        Me.LayoutControlItem23.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem23.Name = "LayoutControlItem23"
        Me.LayoutControlItem23.Size = New System.Drawing.Size(723, 24)
        Me.LayoutControlItem23.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem23.TextVisible = False
        '
        'LayoutControlMain
        '
        Me.LayoutControlMain.Controls.Add(Me.txtAnimalInactivated)
        Me.LayoutControlMain.Controls.Add(Me.txtCustomerInactivated)
        Me.LayoutControlMain.Controls.Add(Me.txtAnimalInactivatedDueTo)
        Me.LayoutControlMain.Controls.Add(Me.GridContacts)
        Me.LayoutControlMain.Controls.Add(Me.txtCustomerRegistered)
        Me.LayoutControlMain.Controls.Add(Me.txtAnimalID)
        Me.LayoutControlMain.Controls.Add(Me.txtAnimalPassportNo)
        Me.LayoutControlMain.Controls.Add(Me.txtAnimalInsuranceNo)
        Me.LayoutControlMain.Controls.Add(Me.txtCustomerLongAddress)
        Me.LayoutControlMain.Controls.Add(Me.txtAnimalBirth_Day)
        Me.LayoutControlMain.Controls.Add(Me.txtCustomerOrgNumber)
        Me.LayoutControlMain.Controls.Add(Me.txtCustomerLastUpdated)
        Me.LayoutControlMain.Controls.Add(Me.txtAnimalOtherRegNo)
        Me.LayoutControlMain.Controls.Add(Me.txtCustomerPersonalIdNo)
        Me.LayoutControlMain.Controls.Add(Me.txtCustomerMainSpecies)
        Me.LayoutControlMain.Controls.Add(Me.txtAnimalConfirmDb)
        Me.LayoutControlMain.Controls.Add(Me.txtCustomerProducerNumber)
        Me.LayoutControlMain.Controls.Add(Me.txtAnimalSentDB)
        Me.LayoutControlMain.Controls.Add(Me.txtAnimalChipNo)
        Me.LayoutControlMain.Controls.Add(Me.txtCustomerBirthDate)
        Me.LayoutControlMain.Controls.Add(Me.txtCustomerStandardVet)
        Me.LayoutControlMain.Controls.Add(Me.txtAnimalInsuranceCompany)
        Me.LayoutControlMain.Controls.Add(Me.txtCustomerFullName)
        Me.LayoutControlMain.Controls.Add(Me.txtCustomerVisitAddress)
        Me.LayoutControlMain.Controls.Add(Me.txtAnimalName)
        Me.LayoutControlMain.Controls.Add(Me.txtCustomerAddress)
        Me.LayoutControlMain.Controls.Add(Me.txtCustomerNo)
        Me.LayoutControlMain.Controls.Add(Me.txtCustomerPostalCode)
        Me.LayoutControlMain.Controls.Add(Me.txtAnimalComment)
        Me.LayoutControlMain.Controls.Add(Me.txtCustomerComment)
        Me.LayoutControlMain.Controls.Add(Me.txtCustomerType)
        Me.LayoutControlMain.Controls.Add(Me.txtAnimalSpecies)
        Me.LayoutControlMain.Controls.Add(Me.txtAnimalBreed)
        Me.LayoutControlMain.Controls.Add(Me.txtAnimalGeneder)
        Me.LayoutControlMain.Controls.Add(Me.txtAnimalColor)
        resources.ApplyResources(Me.LayoutControlMain, "LayoutControlMain")
        Me.LayoutControlMain.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItemMainSpecies, Me.LayoutControlItemStandardVet, Me.LayoutControlItemAddress})
        Me.LayoutControlMain.LayoutVersion = "1.0.55.0"
        Me.LayoutControlMain.Name = "LayoutControlMain"
        Me.LayoutControlMain.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(1017, 238, 538, 709))
        Me.LayoutControlMain.OptionsFocus.EnableAutoTabOrder = False
        Me.LayoutControlMain.OptionsFocus.MoveFocusDirection = DevExpress.XtraLayout.MoveFocusDirection.DownThenAcross
        Me.LayoutControlMain.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControlMain.Root = Me.LayoutControlGroupMain
        Me.LayoutControlMain.TabStop = False
        Me.LayoutControlMain.Tag = "usa"
        '
        'txtAnimalInactivated
        '
        resources.ApplyResources(Me.txtAnimalInactivated, "txtAnimalInactivated")
        Me.txtAnimalInactivated.MenuManager = Me.BarManager
        Me.txtAnimalInactivated.Name = "txtAnimalInactivated"
        Me.txtAnimalInactivated.Properties.Caption = resources.GetString("txtAnimalInactivated.Properties.Caption")
        Me.txtAnimalInactivated.StyleController = Me.LayoutControlMain
        '
        'BarManager
        '
        Me.BarManager.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2, Me.Bar3})
        Me.BarManager.DockControls.Add(Me.barDockControlTop)
        Me.BarManager.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager.DockControls.Add(Me.barDockControlRight)
        Me.BarManager.Form = Me
        Me.BarManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnClose, Me.txtSearchTime, Me.btnRefresh, Me.btnPrint, Me.txtSearchResult})
        Me.BarManager.MainMenu = Me.Bar2
        Me.BarManager.MaxItemId = 6
        Me.BarManager.StatusBar = Me.Bar3
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Top
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.btnRefresh), New DevExpress.XtraBars.LinkPersistInfo(Me.btnPrint)})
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
        'btnPrint
        '
        resources.ApplyResources(Me.btnPrint, "btnPrint")
        Me.btnPrint.Id = 3
        Me.btnPrint.Name = "btnPrint"
        '
        'Bar3
        '
        Me.Bar3.BarName = "Status bar"
        Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.txtSearchTime), New DevExpress.XtraBars.LinkPersistInfo(Me.txtSearchResult)})
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar3, "Bar3")
        '
        'txtSearchTime
        '
        resources.ApplyResources(Me.txtSearchTime, "txtSearchTime")
        Me.txtSearchTime.Id = 1
        Me.txtSearchTime.Name = "txtSearchTime"
        Me.txtSearchTime.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'txtSearchResult
        '
        resources.ApplyResources(Me.txtSearchResult, "txtSearchResult")
        Me.txtSearchResult.Id = 4
        Me.txtSearchResult.Name = "txtSearchResult"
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
        'txtCustomerInactivated
        '
        resources.ApplyResources(Me.txtCustomerInactivated, "txtCustomerInactivated")
        Me.txtCustomerInactivated.MenuManager = Me.BarManager
        Me.txtCustomerInactivated.Name = "txtCustomerInactivated"
        Me.txtCustomerInactivated.Properties.Caption = resources.GetString("txtCustomerInactivated.Properties.Caption")
        Me.txtCustomerInactivated.StyleController = Me.LayoutControlMain
        '
        'txtAnimalInactivatedDueTo
        '
        resources.ApplyResources(Me.txtAnimalInactivatedDueTo, "txtAnimalInactivatedDueTo")
        Me.txtAnimalInactivatedDueTo.MenuManager = Me.BarManager
        Me.txtAnimalInactivatedDueTo.Name = "txtAnimalInactivatedDueTo"
        Me.txtAnimalInactivatedDueTo.StyleController = Me.LayoutControlMain
        '
        'GridContacts
        '
        resources.ApplyResources(Me.GridContacts, "GridContacts")
        Me.GridContacts.MainView = Me.ContactView
        Me.GridContacts.MenuManager = Me.BarManager
        Me.GridContacts.Name = "GridContacts"
        Me.GridContacts.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.ContactView})
        '
        'ContactView
        '
        Me.ContactView.Appearance.FocusedCell.BackColor = CType(resources.GetObject("ContactView.Appearance.FocusedCell.BackColor"), System.Drawing.Color)
        Me.ContactView.Appearance.FocusedCell.Options.UseBackColor = True
        Me.ContactView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colContactType, Me.colContactValue})
        Me.ContactView.GridControl = Me.GridContacts
        Me.ContactView.Name = "ContactView"
        Me.ContactView.OptionsBehavior.ReadOnly = True
        Me.ContactView.OptionsView.ShowGroupPanel = False
        '
        'colContactType
        '
        resources.ApplyResources(Me.colContactType, "colContactType")
        Me.colContactType.FieldName = "Type"
        Me.colContactType.Name = "colContactType"
        Me.colContactType.OptionsColumn.ReadOnly = True
        '
        'colContactValue
        '
        resources.ApplyResources(Me.colContactValue, "colContactValue")
        Me.colContactValue.FieldName = "Value"
        Me.colContactValue.Name = "colContactValue"
        Me.colContactValue.OptionsColumn.ReadOnly = True
        '
        'txtCustomerRegistered
        '
        Me.txtCustomerRegistered.CausesValidation = False
        resources.ApplyResources(Me.txtCustomerRegistered, "txtCustomerRegistered")
        Me.txtCustomerRegistered.Name = "txtCustomerRegistered"
        Me.txtCustomerRegistered.Properties.Appearance.Options.UseTextOptions = True
        Me.txtCustomerRegistered.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtCustomerRegistered.Properties.AutoHeight = CType(resources.GetObject("txtCustomerRegistered.Properties.AutoHeight"), Boolean)
        Me.txtCustomerRegistered.Properties.DisplayFormat.FormatString = "d"
        Me.txtCustomerRegistered.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.txtCustomerRegistered.Properties.EditFormat.FormatString = "d"
        Me.txtCustomerRegistered.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.txtCustomerRegistered.Properties.Mask.EditMask = resources.GetString("txtCustomerRegistered.Properties.Mask.EditMask")
        Me.txtCustomerRegistered.Properties.Mask.IgnoreMaskBlank = CType(resources.GetObject("txtCustomerRegistered.Properties.Mask.IgnoreMaskBlank"), Boolean)
        Me.txtCustomerRegistered.Properties.Mask.SaveLiteral = CType(resources.GetObject("txtCustomerRegistered.Properties.Mask.SaveLiteral"), Boolean)
        Me.txtCustomerRegistered.Properties.Mask.ShowPlaceHolders = CType(resources.GetObject("txtCustomerRegistered.Properties.Mask.ShowPlaceHolders"), Boolean)
        Me.txtCustomerRegistered.Properties.NullValuePrompt = resources.GetString("txtCustomerRegistered.Properties.NullValuePrompt")
        Me.txtCustomerRegistered.Properties.ReadOnly = True
        Me.txtCustomerRegistered.StyleController = Me.LayoutControlMain
        Me.txtCustomerRegistered.TabStop = False
        '
        'txtAnimalID
        '
        resources.ApplyResources(Me.txtAnimalID, "txtAnimalID")
        Me.txtAnimalID.Name = "txtAnimalID"
        Me.txtAnimalID.Properties.Appearance.Options.UseTextOptions = True
        Me.txtAnimalID.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtAnimalID.Properties.ReadOnly = True
        Me.txtAnimalID.StyleController = Me.LayoutControlMain
        Me.txtAnimalID.TabStop = False
        '
        'txtAnimalPassportNo
        '
        resources.ApplyResources(Me.txtAnimalPassportNo, "txtAnimalPassportNo")
        Me.txtAnimalPassportNo.Name = "txtAnimalPassportNo"
        Me.txtAnimalPassportNo.StyleController = Me.LayoutControlMain
        '
        'txtAnimalInsuranceNo
        '
        resources.ApplyResources(Me.txtAnimalInsuranceNo, "txtAnimalInsuranceNo")
        Me.txtAnimalInsuranceNo.Name = "txtAnimalInsuranceNo"
        Me.txtAnimalInsuranceNo.StyleController = Me.LayoutControlMain
        '
        'txtCustomerLongAddress
        '
        resources.ApplyResources(Me.txtCustomerLongAddress, "txtCustomerLongAddress")
        Me.txtCustomerLongAddress.Name = "txtCustomerLongAddress"
        Me.txtCustomerLongAddress.Properties.Appearance.Options.UseTextOptions = True
        Me.txtCustomerLongAddress.Properties.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.txtCustomerLongAddress.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.txtCustomerLongAddress.Properties.NullValuePrompt = resources.GetString("txtCustomerLongAddress.Properties.NullValuePrompt")
        Me.txtCustomerLongAddress.Properties.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtCustomerLongAddress.ShowToolTips = False
        Me.txtCustomerLongAddress.StyleController = Me.LayoutControlMain
        '
        'txtAnimalBirth_Day
        '
        resources.ApplyResources(Me.txtAnimalBirth_Day, "txtAnimalBirth_Day")
        Me.txtAnimalBirth_Day.Name = "txtAnimalBirth_Day"
        Me.txtAnimalBirth_Day.StyleController = Me.LayoutControlMain
        '
        'txtCustomerOrgNumber
        '
        Me.txtCustomerOrgNumber.EnterMoveNextControl = True
        resources.ApplyResources(Me.txtCustomerOrgNumber, "txtCustomerOrgNumber")
        Me.txtCustomerOrgNumber.Name = "txtCustomerOrgNumber"
        Me.txtCustomerOrgNumber.Properties.AppearanceFocused.BackColor = CType(resources.GetObject("txtCustomerOrgNumber.Properties.AppearanceFocused.BackColor"), System.Drawing.Color)
        Me.txtCustomerOrgNumber.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.txtCustomerOrgNumber.Properties.AutoHeight = CType(resources.GetObject("txtCustomerOrgNumber.Properties.AutoHeight"), Boolean)
        Me.txtCustomerOrgNumber.Properties.Mask.EditMask = resources.GetString("txtCustomerOrgNumber.Properties.Mask.EditMask")
        Me.txtCustomerOrgNumber.Properties.Mask.IgnoreMaskBlank = CType(resources.GetObject("txtCustomerOrgNumber.Properties.Mask.IgnoreMaskBlank"), Boolean)
        Me.txtCustomerOrgNumber.Properties.Mask.SaveLiteral = CType(resources.GetObject("txtCustomerOrgNumber.Properties.Mask.SaveLiteral"), Boolean)
        Me.txtCustomerOrgNumber.Properties.Mask.ShowPlaceHolders = CType(resources.GetObject("txtCustomerOrgNumber.Properties.Mask.ShowPlaceHolders"), Boolean)
        Me.txtCustomerOrgNumber.Properties.NullValuePrompt = resources.GetString("txtCustomerOrgNumber.Properties.NullValuePrompt")
        Me.txtCustomerOrgNumber.StyleController = Me.LayoutControlMain
        '
        'txtCustomerLastUpdated
        '
        resources.ApplyResources(Me.txtCustomerLastUpdated, "txtCustomerLastUpdated")
        Me.txtCustomerLastUpdated.CausesValidation = False
        Me.txtCustomerLastUpdated.Name = "txtCustomerLastUpdated"
        Me.txtCustomerLastUpdated.Properties.AppearanceReadOnly.Options.UseTextOptions = True
        Me.txtCustomerLastUpdated.Properties.AppearanceReadOnly.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtCustomerLastUpdated.Properties.AutoHeight = CType(resources.GetObject("txtCustomerLastUpdated.Properties.AutoHeight"), Boolean)
        Me.txtCustomerLastUpdated.Properties.CalendarTimeProperties.AutoHeight = CType(resources.GetObject("txtCustomerLastUpdated.Properties.CalendarTimeProperties.AutoHeight"), Boolean)
        Me.txtCustomerLastUpdated.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtCustomerLastUpdated.Properties.CalendarTimeProperties.Mask.EditMask = resources.GetString("txtCustomerLastUpdated.Properties.CalendarTimeProperties.Mask.EditMask")
        Me.txtCustomerLastUpdated.Properties.CalendarTimeProperties.Mask.IgnoreMaskBlank = CType(resources.GetObject("txtCustomerLastUpdated.Properties.CalendarTimeProperties.Mask.IgnoreMaskBlank"), Boolean)
        Me.txtCustomerLastUpdated.Properties.CalendarTimeProperties.Mask.MaskType = CType(resources.GetObject("txtCustomerLastUpdated.Properties.CalendarTimeProperties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.txtCustomerLastUpdated.Properties.CalendarTimeProperties.Mask.SaveLiteral = CType(resources.GetObject("txtCustomerLastUpdated.Properties.CalendarTimeProperties.Mask.SaveLiteral"), Boolean)
        Me.txtCustomerLastUpdated.Properties.CalendarTimeProperties.Mask.ShowPlaceHolders = CType(resources.GetObject("txtCustomerLastUpdated.Properties.CalendarTimeProperties.Mask.ShowPlaceHolders"), Boolean)
        Me.txtCustomerLastUpdated.Properties.CalendarTimeProperties.NullValuePrompt = resources.GetString("txtCustomerLastUpdated.Properties.CalendarTimeProperties.NullValuePrompt")
        Me.txtCustomerLastUpdated.Properties.Mask.EditMask = resources.GetString("txtCustomerLastUpdated.Properties.Mask.EditMask")
        Me.txtCustomerLastUpdated.Properties.Mask.IgnoreMaskBlank = CType(resources.GetObject("txtCustomerLastUpdated.Properties.Mask.IgnoreMaskBlank"), Boolean)
        Me.txtCustomerLastUpdated.Properties.Mask.MaskType = CType(resources.GetObject("txtCustomerLastUpdated.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.txtCustomerLastUpdated.Properties.Mask.SaveLiteral = CType(resources.GetObject("txtCustomerLastUpdated.Properties.Mask.SaveLiteral"), Boolean)
        Me.txtCustomerLastUpdated.Properties.Mask.ShowPlaceHolders = CType(resources.GetObject("txtCustomerLastUpdated.Properties.Mask.ShowPlaceHolders"), Boolean)
        Me.txtCustomerLastUpdated.Properties.NullValuePrompt = resources.GetString("txtCustomerLastUpdated.Properties.NullValuePrompt")
        Me.txtCustomerLastUpdated.Properties.ReadOnly = True
        Me.txtCustomerLastUpdated.StyleController = Me.LayoutControlMain
        Me.txtCustomerLastUpdated.TabStop = False
        '
        'txtAnimalOtherRegNo
        '
        Me.txtAnimalOtherRegNo.EnterMoveNextControl = True
        resources.ApplyResources(Me.txtAnimalOtherRegNo, "txtAnimalOtherRegNo")
        Me.txtAnimalOtherRegNo.Name = "txtAnimalOtherRegNo"
        Me.txtAnimalOtherRegNo.StyleController = Me.LayoutControlMain
        '
        'txtCustomerPersonalIdNo
        '
        Me.txtCustomerPersonalIdNo.EnterMoveNextControl = True
        resources.ApplyResources(Me.txtCustomerPersonalIdNo, "txtCustomerPersonalIdNo")
        Me.txtCustomerPersonalIdNo.Name = "txtCustomerPersonalIdNo"
        Me.txtCustomerPersonalIdNo.Properties.AppearanceFocused.BackColor = CType(resources.GetObject("txtCustomerPersonalIdNo.Properties.AppearanceFocused.BackColor"), System.Drawing.Color)
        Me.txtCustomerPersonalIdNo.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.txtCustomerPersonalIdNo.Properties.AutoHeight = CType(resources.GetObject("txtCustomerPersonalIdNo.Properties.AutoHeight"), Boolean)
        Me.txtCustomerPersonalIdNo.Properties.Mask.EditMask = resources.GetString("txtCustomerPersonalIdNo.Properties.Mask.EditMask")
        Me.txtCustomerPersonalIdNo.Properties.Mask.MaskType = CType(resources.GetObject("txtCustomerPersonalIdNo.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.txtCustomerPersonalIdNo.Properties.NullValuePrompt = resources.GetString("txtCustomerPersonalIdNo.Properties.NullValuePrompt")
        Me.txtCustomerPersonalIdNo.StyleController = Me.LayoutControlMain
        '
        'txtCustomerMainSpecies
        '
        Me.txtCustomerMainSpecies.EnterMoveNextControl = True
        resources.ApplyResources(Me.txtCustomerMainSpecies, "txtCustomerMainSpecies")
        Me.txtCustomerMainSpecies.Name = "txtCustomerMainSpecies"
        Me.txtCustomerMainSpecies.Properties.AppearanceFocused.BackColor = CType(resources.GetObject("txtCustomerMainSpecies.Properties.AppearanceFocused.BackColor"), System.Drawing.Color)
        Me.txtCustomerMainSpecies.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.txtCustomerMainSpecies.Properties.AutoHeight = CType(resources.GetObject("txtCustomerMainSpecies.Properties.AutoHeight"), Boolean)
        Me.txtCustomerMainSpecies.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("txtCustomerMainSpecies.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.txtCustomerMainSpecies.Properties.NullText = resources.GetString("txtCustomerMainSpecies.Properties.NullText")
        Me.txtCustomerMainSpecies.Properties.NullValuePrompt = resources.GetString("txtCustomerMainSpecies.Properties.NullValuePrompt")
        Me.txtCustomerMainSpecies.StyleController = Me.LayoutControlMain
        '
        'txtAnimalConfirmDb
        '
        resources.ApplyResources(Me.txtAnimalConfirmDb, "txtAnimalConfirmDb")
        Me.txtAnimalConfirmDb.Name = "txtAnimalConfirmDb"
        Me.txtAnimalConfirmDb.Properties.Appearance.BackColor = CType(resources.GetObject("txtAnimalConfirmDb.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.txtAnimalConfirmDb.Properties.Appearance.Options.UseBackColor = True
        Me.txtAnimalConfirmDb.Properties.Caption = resources.GetString("txtAnimalConfirmDb.Properties.Caption")
        Me.txtAnimalConfirmDb.StyleController = Me.LayoutControlMain
        Me.txtAnimalConfirmDb.TabStop = False
        '
        'txtCustomerProducerNumber
        '
        Me.txtCustomerProducerNumber.EnterMoveNextControl = True
        resources.ApplyResources(Me.txtCustomerProducerNumber, "txtCustomerProducerNumber")
        Me.txtCustomerProducerNumber.Name = "txtCustomerProducerNumber"
        Me.txtCustomerProducerNumber.Properties.AppearanceFocused.BackColor = CType(resources.GetObject("txtCustomerProducerNumber.Properties.AppearanceFocused.BackColor"), System.Drawing.Color)
        Me.txtCustomerProducerNumber.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.txtCustomerProducerNumber.Properties.AutoHeight = CType(resources.GetObject("txtCustomerProducerNumber.Properties.AutoHeight"), Boolean)
        Me.txtCustomerProducerNumber.Properties.Mask.EditMask = resources.GetString("txtCustomerProducerNumber.Properties.Mask.EditMask")
        Me.txtCustomerProducerNumber.Properties.Mask.IgnoreMaskBlank = CType(resources.GetObject("txtCustomerProducerNumber.Properties.Mask.IgnoreMaskBlank"), Boolean)
        Me.txtCustomerProducerNumber.Properties.Mask.SaveLiteral = CType(resources.GetObject("txtCustomerProducerNumber.Properties.Mask.SaveLiteral"), Boolean)
        Me.txtCustomerProducerNumber.Properties.Mask.ShowPlaceHolders = CType(resources.GetObject("txtCustomerProducerNumber.Properties.Mask.ShowPlaceHolders"), Boolean)
        Me.txtCustomerProducerNumber.Properties.MaxLength = 10
        Me.txtCustomerProducerNumber.Properties.NullValuePrompt = resources.GetString("txtCustomerProducerNumber.Properties.NullValuePrompt")
        Me.txtCustomerProducerNumber.StyleController = Me.LayoutControlMain
        '
        'txtAnimalSentDB
        '
        resources.ApplyResources(Me.txtAnimalSentDB, "txtAnimalSentDB")
        Me.txtAnimalSentDB.Name = "txtAnimalSentDB"
        Me.txtAnimalSentDB.Properties.ReadOnly = True
        Me.txtAnimalSentDB.StyleController = Me.LayoutControlMain
        Me.txtAnimalSentDB.TabStop = False
        '
        'txtAnimalChipNo
        '
        resources.ApplyResources(Me.txtAnimalChipNo, "txtAnimalChipNo")
        Me.txtAnimalChipNo.Name = "txtAnimalChipNo"
        Me.txtAnimalChipNo.Properties.ReadOnly = True
        Me.txtAnimalChipNo.StyleController = Me.LayoutControlMain
        '
        'txtCustomerBirthDate
        '
        resources.ApplyResources(Me.txtCustomerBirthDate, "txtCustomerBirthDate")
        Me.txtCustomerBirthDate.EnterMoveNextControl = True
        Me.txtCustomerBirthDate.Name = "txtCustomerBirthDate"
        Me.txtCustomerBirthDate.Properties.AutoHeight = CType(resources.GetObject("txtCustomerBirthDate.Properties.AutoHeight"), Boolean)
        Me.txtCustomerBirthDate.Properties.CalendarTimeProperties.AutoHeight = CType(resources.GetObject("txtCustomerBirthDate.Properties.CalendarTimeProperties.AutoHeight"), Boolean)
        Me.txtCustomerBirthDate.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtCustomerBirthDate.Properties.CalendarTimeProperties.Mask.EditMask = resources.GetString("txtCustomerBirthDate.Properties.CalendarTimeProperties.Mask.EditMask")
        Me.txtCustomerBirthDate.Properties.CalendarTimeProperties.Mask.IgnoreMaskBlank = CType(resources.GetObject("txtCustomerBirthDate.Properties.CalendarTimeProperties.Mask.IgnoreMaskBlank"), Boolean)
        Me.txtCustomerBirthDate.Properties.CalendarTimeProperties.Mask.MaskType = CType(resources.GetObject("txtCustomerBirthDate.Properties.CalendarTimeProperties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.txtCustomerBirthDate.Properties.CalendarTimeProperties.Mask.SaveLiteral = CType(resources.GetObject("txtCustomerBirthDate.Properties.CalendarTimeProperties.Mask.SaveLiteral"), Boolean)
        Me.txtCustomerBirthDate.Properties.CalendarTimeProperties.Mask.ShowPlaceHolders = CType(resources.GetObject("txtCustomerBirthDate.Properties.CalendarTimeProperties.Mask.ShowPlaceHolders"), Boolean)
        Me.txtCustomerBirthDate.Properties.CalendarTimeProperties.NullValuePrompt = resources.GetString("txtCustomerBirthDate.Properties.CalendarTimeProperties.NullValuePrompt")
        Me.txtCustomerBirthDate.Properties.Mask.IgnoreMaskBlank = CType(resources.GetObject("txtCustomerBirthDate.Properties.Mask.IgnoreMaskBlank"), Boolean)
        Me.txtCustomerBirthDate.Properties.Mask.MaskType = CType(resources.GetObject("txtCustomerBirthDate.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.txtCustomerBirthDate.Properties.Mask.SaveLiteral = CType(resources.GetObject("txtCustomerBirthDate.Properties.Mask.SaveLiteral"), Boolean)
        Me.txtCustomerBirthDate.Properties.Mask.ShowPlaceHolders = CType(resources.GetObject("txtCustomerBirthDate.Properties.Mask.ShowPlaceHolders"), Boolean)
        Me.txtCustomerBirthDate.Properties.Mask.UseMaskAsDisplayFormat = CType(resources.GetObject("txtCustomerBirthDate.Properties.Mask.UseMaskAsDisplayFormat"), Boolean)
        Me.txtCustomerBirthDate.Properties.NullValuePrompt = resources.GetString("txtCustomerBirthDate.Properties.NullValuePrompt")
        Me.txtCustomerBirthDate.StyleController = Me.LayoutControlMain
        '
        'txtCustomerStandardVet
        '
        Me.txtCustomerStandardVet.CausesValidation = False
        Me.txtCustomerStandardVet.EnterMoveNextControl = True
        resources.ApplyResources(Me.txtCustomerStandardVet, "txtCustomerStandardVet")
        Me.txtCustomerStandardVet.Name = "txtCustomerStandardVet"
        Me.txtCustomerStandardVet.Properties.AppearanceFocused.BackColor = CType(resources.GetObject("txtCustomerStandardVet.Properties.AppearanceFocused.BackColor"), System.Drawing.Color)
        Me.txtCustomerStandardVet.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.txtCustomerStandardVet.Properties.AutoHeight = CType(resources.GetObject("txtCustomerStandardVet.Properties.AutoHeight"), Boolean)
        Me.txtCustomerStandardVet.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("txtCustomerStandardVet.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.txtCustomerStandardVet.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("txtCustomerStandardVet.Properties.Columns"), resources.GetString("txtCustomerStandardVet.Properties.Columns1"))})
        Me.txtCustomerStandardVet.Properties.NullText = resources.GetString("txtCustomerStandardVet.Properties.NullText")
        Me.txtCustomerStandardVet.Properties.NullValuePrompt = resources.GetString("txtCustomerStandardVet.Properties.NullValuePrompt")
        Me.txtCustomerStandardVet.StyleController = Me.LayoutControlMain
        '
        'txtAnimalInsuranceCompany
        '
        resources.ApplyResources(Me.txtAnimalInsuranceCompany, "txtAnimalInsuranceCompany")
        Me.txtAnimalInsuranceCompany.Name = "txtAnimalInsuranceCompany"
        Me.txtAnimalInsuranceCompany.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtAnimalInsuranceCompany.Properties.NullText = resources.GetString("txtAnimalInsuranceCompany.Properties.NullText")
        Me.txtAnimalInsuranceCompany.StyleController = Me.LayoutControlMain
        '
        'txtCustomerFullName
        '
        Me.txtCustomerFullName.EnterMoveNextControl = True
        resources.ApplyResources(Me.txtCustomerFullName, "txtCustomerFullName")
        Me.txtCustomerFullName.Name = "txtCustomerFullName"
        Me.txtCustomerFullName.Properties.AppearanceFocused.BackColor = CType(resources.GetObject("txtCustomerFullName.Properties.AppearanceFocused.BackColor"), System.Drawing.Color)
        Me.txtCustomerFullName.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.txtCustomerFullName.Properties.AutoHeight = CType(resources.GetObject("txtCustomerFullName.Properties.AutoHeight"), Boolean)
        Me.txtCustomerFullName.Properties.Mask.EditMask = resources.GetString("txtCustomerFullName.Properties.Mask.EditMask")
        Me.txtCustomerFullName.Properties.Mask.IgnoreMaskBlank = CType(resources.GetObject("txtCustomerFullName.Properties.Mask.IgnoreMaskBlank"), Boolean)
        Me.txtCustomerFullName.Properties.Mask.SaveLiteral = CType(resources.GetObject("txtCustomerFullName.Properties.Mask.SaveLiteral"), Boolean)
        Me.txtCustomerFullName.Properties.Mask.ShowPlaceHolders = CType(resources.GetObject("txtCustomerFullName.Properties.Mask.ShowPlaceHolders"), Boolean)
        Me.txtCustomerFullName.Properties.NullValuePrompt = resources.GetString("txtCustomerFullName.Properties.NullValuePrompt")
        Me.txtCustomerFullName.StyleController = Me.LayoutControlMain
        '
        'txtCustomerVisitAddress
        '
        Me.txtCustomerVisitAddress.EnterMoveNextControl = True
        resources.ApplyResources(Me.txtCustomerVisitAddress, "txtCustomerVisitAddress")
        Me.txtCustomerVisitAddress.Name = "txtCustomerVisitAddress"
        Me.txtCustomerVisitAddress.Properties.AppearanceFocused.BackColor = CType(resources.GetObject("txtCustomerVisitAddress.Properties.AppearanceFocused.BackColor"), System.Drawing.Color)
        Me.txtCustomerVisitAddress.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.txtCustomerVisitAddress.Properties.AutoHeight = CType(resources.GetObject("txtCustomerVisitAddress.Properties.AutoHeight"), Boolean)
        Me.txtCustomerVisitAddress.Properties.Mask.EditMask = resources.GetString("txtCustomerVisitAddress.Properties.Mask.EditMask")
        Me.txtCustomerVisitAddress.Properties.Mask.IgnoreMaskBlank = CType(resources.GetObject("txtCustomerVisitAddress.Properties.Mask.IgnoreMaskBlank"), Boolean)
        Me.txtCustomerVisitAddress.Properties.Mask.SaveLiteral = CType(resources.GetObject("txtCustomerVisitAddress.Properties.Mask.SaveLiteral"), Boolean)
        Me.txtCustomerVisitAddress.Properties.Mask.ShowPlaceHolders = CType(resources.GetObject("txtCustomerVisitAddress.Properties.Mask.ShowPlaceHolders"), Boolean)
        Me.txtCustomerVisitAddress.Properties.NullValuePrompt = resources.GetString("txtCustomerVisitAddress.Properties.NullValuePrompt")
        Me.txtCustomerVisitAddress.StyleController = Me.LayoutControlMain
        '
        'txtAnimalName
        '
        resources.ApplyResources(Me.txtAnimalName, "txtAnimalName")
        Me.txtAnimalName.Name = "txtAnimalName"
        Me.txtAnimalName.StyleController = Me.LayoutControlMain
        '
        'txtCustomerAddress
        '
        Me.txtCustomerAddress.EnterMoveNextControl = True
        resources.ApplyResources(Me.txtCustomerAddress, "txtCustomerAddress")
        Me.txtCustomerAddress.Name = "txtCustomerAddress"
        Me.txtCustomerAddress.Properties.AppearanceFocused.BackColor = CType(resources.GetObject("txtCustomerAddress.Properties.AppearanceFocused.BackColor"), System.Drawing.Color)
        Me.txtCustomerAddress.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.txtCustomerAddress.Properties.AutoHeight = CType(resources.GetObject("txtCustomerAddress.Properties.AutoHeight"), Boolean)
        Me.txtCustomerAddress.Properties.Mask.EditMask = resources.GetString("txtCustomerAddress.Properties.Mask.EditMask")
        Me.txtCustomerAddress.Properties.Mask.IgnoreMaskBlank = CType(resources.GetObject("txtCustomerAddress.Properties.Mask.IgnoreMaskBlank"), Boolean)
        Me.txtCustomerAddress.Properties.Mask.SaveLiteral = CType(resources.GetObject("txtCustomerAddress.Properties.Mask.SaveLiteral"), Boolean)
        Me.txtCustomerAddress.Properties.Mask.ShowPlaceHolders = CType(resources.GetObject("txtCustomerAddress.Properties.Mask.ShowPlaceHolders"), Boolean)
        Me.txtCustomerAddress.Properties.NullValuePrompt = resources.GetString("txtCustomerAddress.Properties.NullValuePrompt")
        Me.txtCustomerAddress.StyleController = Me.LayoutControlMain
        '
        'txtCustomerNo
        '
        Me.txtCustomerNo.CausesValidation = False
        resources.ApplyResources(Me.txtCustomerNo, "txtCustomerNo")
        Me.txtCustomerNo.Name = "txtCustomerNo"
        Me.txtCustomerNo.Properties.Appearance.Options.UseTextOptions = True
        Me.txtCustomerNo.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtCustomerNo.Properties.AutoHeight = CType(resources.GetObject("txtCustomerNo.Properties.AutoHeight"), Boolean)
        Me.txtCustomerNo.Properties.Mask.EditMask = resources.GetString("txtCustomerNo.Properties.Mask.EditMask")
        Me.txtCustomerNo.Properties.Mask.IgnoreMaskBlank = CType(resources.GetObject("txtCustomerNo.Properties.Mask.IgnoreMaskBlank"), Boolean)
        Me.txtCustomerNo.Properties.Mask.SaveLiteral = CType(resources.GetObject("txtCustomerNo.Properties.Mask.SaveLiteral"), Boolean)
        Me.txtCustomerNo.Properties.Mask.ShowPlaceHolders = CType(resources.GetObject("txtCustomerNo.Properties.Mask.ShowPlaceHolders"), Boolean)
        Me.txtCustomerNo.Properties.NullValuePrompt = resources.GetString("txtCustomerNo.Properties.NullValuePrompt")
        Me.txtCustomerNo.Properties.ReadOnly = True
        Me.txtCustomerNo.StyleController = Me.LayoutControlMain
        Me.txtCustomerNo.TabStop = False
        '
        'txtCustomerPostalCode
        '
        resources.ApplyResources(Me.txtCustomerPostalCode, "txtCustomerPostalCode")
        Me.txtCustomerPostalCode.Name = "txtCustomerPostalCode"
        Me.txtCustomerPostalCode.Properties.NullText = resources.GetString("txtCustomerPostalCode.Properties.NullText")
        Me.txtCustomerPostalCode.StyleController = Me.LayoutControlMain
        '
        'txtAnimalComment
        '
        resources.ApplyResources(Me.txtAnimalComment, "txtAnimalComment")
        Me.txtAnimalComment.Name = "txtAnimalComment"
        Me.txtAnimalComment.Properties.NullValuePrompt = resources.GetString("txtAnimalComment.Properties.NullValuePrompt")
        Me.txtAnimalComment.StyleController = Me.LayoutControlMain
        '
        'txtCustomerComment
        '
        resources.ApplyResources(Me.txtCustomerComment, "txtCustomerComment")
        Me.txtCustomerComment.Name = "txtCustomerComment"
        Me.txtCustomerComment.Properties.NullValuePrompt = resources.GetString("txtCustomerComment.Properties.NullValuePrompt")
        Me.txtCustomerComment.StyleController = Me.LayoutControlMain
        '
        'txtCustomerType
        '
        Me.txtCustomerType.CausesValidation = False
        resources.ApplyResources(Me.txtCustomerType, "txtCustomerType")
        Me.txtCustomerType.Name = "txtCustomerType"
        Me.txtCustomerType.Properties.AppearanceFocused.BackColor = CType(resources.GetObject("txtCustomerType.Properties.AppearanceFocused.BackColor"), System.Drawing.Color)
        Me.txtCustomerType.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.txtCustomerType.Properties.AutoHeight = CType(resources.GetObject("txtCustomerType.Properties.AutoHeight"), Boolean)
        Me.txtCustomerType.Properties.NullValuePrompt = resources.GetString("txtCustomerType.Properties.NullValuePrompt")
        Me.txtCustomerType.StyleController = Me.LayoutControlMain
        '
        'txtAnimalSpecies
        '
        resources.ApplyResources(Me.txtAnimalSpecies, "txtAnimalSpecies")
        Me.txtAnimalSpecies.Name = "txtAnimalSpecies"
        Me.txtAnimalSpecies.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtAnimalSpecies.Properties.NullText = resources.GetString("txtAnimalSpecies.Properties.NullText")
        Me.txtAnimalSpecies.StyleController = Me.LayoutControlMain
        '
        'txtAnimalBreed
        '
        resources.ApplyResources(Me.txtAnimalBreed, "txtAnimalBreed")
        Me.txtAnimalBreed.Name = "txtAnimalBreed"
        Me.txtAnimalBreed.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtAnimalBreed.Properties.NullText = resources.GetString("txtAnimalBreed.Properties.NullText")
        Me.txtAnimalBreed.StyleController = Me.LayoutControlMain
        '
        'txtAnimalGeneder
        '
        resources.ApplyResources(Me.txtAnimalGeneder, "txtAnimalGeneder")
        Me.txtAnimalGeneder.Name = "txtAnimalGeneder"
        Me.txtAnimalGeneder.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtAnimalGeneder.Properties.NullText = resources.GetString("txtAnimalGeneder.Properties.NullText")
        Me.txtAnimalGeneder.StyleController = Me.LayoutControlMain
        '
        'txtAnimalColor
        '
        resources.ApplyResources(Me.txtAnimalColor, "txtAnimalColor")
        Me.txtAnimalColor.Name = "txtAnimalColor"
        Me.txtAnimalColor.Properties.NullText = resources.GetString("txtAnimalColor.Properties.NullText")
        Me.txtAnimalColor.StyleController = Me.LayoutControlMain
        '
        'LayoutControlItemMainSpecies
        '
        Me.LayoutControlItemMainSpecies.Control = Me.txtCustomerMainSpecies
        resources.ApplyResources(Me.LayoutControlItemMainSpecies, "LayoutControlItemMainSpecies")
        Me.LayoutControlItemMainSpecies.Location = New System.Drawing.Point(0, 409)
        Me.LayoutControlItemMainSpecies.MaxSize = New System.Drawing.Size(0, 24)
        Me.LayoutControlItemMainSpecies.MinSize = New System.Drawing.Size(139, 24)
        Me.LayoutControlItemMainSpecies.Name = "LayoutControlItemMainSpecies"
        Me.LayoutControlItemMainSpecies.Size = New System.Drawing.Size(242, 24)
        Me.LayoutControlItemMainSpecies.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItemMainSpecies.TextSize = New System.Drawing.Size(82, 13)
        '
        'LayoutControlItemStandardVet
        '
        Me.LayoutControlItemStandardVet.Control = Me.txtCustomerStandardVet
        resources.ApplyResources(Me.LayoutControlItemStandardVet, "LayoutControlItemStandardVet")
        Me.LayoutControlItemStandardVet.Location = New System.Drawing.Point(0, 288)
        Me.LayoutControlItemStandardVet.MaxSize = New System.Drawing.Size(0, 25)
        Me.LayoutControlItemStandardVet.MinSize = New System.Drawing.Size(147, 25)
        Me.LayoutControlItemStandardVet.Name = "LayoutControlItemStandardVet"
        Me.LayoutControlItemStandardVet.Size = New System.Drawing.Size(242, 25)
        Me.LayoutControlItemStandardVet.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItemStandardVet.TextSize = New System.Drawing.Size(82, 13)
        '
        'LayoutControlItemAddress
        '
        Me.LayoutControlItemAddress.Control = Me.txtCustomerAddress
        resources.ApplyResources(Me.LayoutControlItemAddress, "LayoutControlItemAddress")
        Me.LayoutControlItemAddress.Location = New System.Drawing.Point(0, 168)
        Me.LayoutControlItemAddress.MaxSize = New System.Drawing.Size(0, 24)
        Me.LayoutControlItemAddress.MinSize = New System.Drawing.Size(147, 24)
        Me.LayoutControlItemAddress.Name = "LayoutControlItemAddress"
        Me.LayoutControlItemAddress.Size = New System.Drawing.Size(242, 24)
        Me.LayoutControlItemAddress.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItemAddress.TextSize = New System.Drawing.Size(82, 13)
        '
        'LayoutControlGroupMain
        '
        resources.ApplyResources(Me.LayoutControlGroupMain, "LayoutControlGroupMain")
        Me.LayoutControlGroupMain.GroupBordersVisible = False
        Me.LayoutControlGroupMain.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lcAnimalGroup, Me.lcCustomerGroup, Me.lcCustomerContact})
        Me.LayoutControlGroupMain.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroupMain.Name = "Root"
        Me.LayoutControlGroupMain.Padding = New DevExpress.XtraLayout.Utils.Padding(8, 8, 8, 8)
        Me.LayoutControlGroupMain.Size = New System.Drawing.Size(457, 583)
        '
        'lcAnimalGroup
        '
        Me.lcAnimalGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lcAnimalName, Me.lcAnimalSpecies, Me.lcAnimalGender, Me.lcAnimalBirthDate, Me.lcAnimalChipNo, Me.lcAnimalSent, Me.lcAnimalConfirm, Me.lcAnimalOtherRegNo, Me.lcAnimalID, Me.lcAnimalBreed, Me.lcAnimalColor, Me.lcAnimalPassport, Me.lcAnimalInsurance, Me.lcAnimalComment, Me.lcAnimalInsuranceNo, Me.lcAnimalInactivatedDueTo, Me.lcAnimalInactivated})
        Me.lcAnimalGroup.Location = New System.Drawing.Point(205, 0)
        Me.lcAnimalGroup.Name = "lcAnimalGroup"
        Me.lcAnimalGroup.Padding = New DevExpress.XtraLayout.Utils.Padding(4, 4, 4, 4)
        Me.lcAnimalGroup.Size = New System.Drawing.Size(252, 427)
        resources.ApplyResources(Me.lcAnimalGroup, "lcAnimalGroup")
        '
        'lcAnimalName
        '
        Me.lcAnimalName.Control = Me.txtAnimalName
        Me.lcAnimalName.Location = New System.Drawing.Point(0, 0)
        Me.lcAnimalName.Name = "lcAnimalName"
        Me.lcAnimalName.Size = New System.Drawing.Size(238, 24)
        resources.ApplyResources(Me.lcAnimalName, "lcAnimalName")
        Me.lcAnimalName.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcAnimalSpecies
        '
        Me.lcAnimalSpecies.Control = Me.txtAnimalSpecies
        Me.lcAnimalSpecies.Location = New System.Drawing.Point(0, 48)
        Me.lcAnimalSpecies.Name = "lcAnimalSpecies"
        Me.lcAnimalSpecies.Size = New System.Drawing.Size(238, 24)
        resources.ApplyResources(Me.lcAnimalSpecies, "lcAnimalSpecies")
        Me.lcAnimalSpecies.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcAnimalGender
        '
        Me.lcAnimalGender.Control = Me.txtAnimalGeneder
        Me.lcAnimalGender.Location = New System.Drawing.Point(0, 96)
        Me.lcAnimalGender.Name = "lcAnimalGender"
        Me.lcAnimalGender.Size = New System.Drawing.Size(238, 24)
        resources.ApplyResources(Me.lcAnimalGender, "lcAnimalGender")
        Me.lcAnimalGender.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcAnimalBirthDate
        '
        Me.lcAnimalBirthDate.Control = Me.txtAnimalBirth_Day
        Me.lcAnimalBirthDate.Location = New System.Drawing.Point(0, 144)
        Me.lcAnimalBirthDate.Name = "lcAnimalBirthDate"
        Me.lcAnimalBirthDate.Size = New System.Drawing.Size(238, 24)
        resources.ApplyResources(Me.lcAnimalBirthDate, "lcAnimalBirthDate")
        Me.lcAnimalBirthDate.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcAnimalChipNo
        '
        Me.lcAnimalChipNo.Control = Me.txtAnimalChipNo
        Me.lcAnimalChipNo.Location = New System.Drawing.Point(0, 168)
        Me.lcAnimalChipNo.Name = "lcAnimalChipNo"
        Me.lcAnimalChipNo.Size = New System.Drawing.Size(238, 24)
        resources.ApplyResources(Me.lcAnimalChipNo, "lcAnimalChipNo")
        Me.lcAnimalChipNo.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcAnimalSent
        '
        Me.lcAnimalSent.Control = Me.txtAnimalSentDB
        Me.lcAnimalSent.Location = New System.Drawing.Point(0, 192)
        Me.lcAnimalSent.Name = "lcAnimalSent"
        Me.lcAnimalSent.Size = New System.Drawing.Size(205, 24)
        resources.ApplyResources(Me.lcAnimalSent, "lcAnimalSent")
        Me.lcAnimalSent.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcAnimalConfirm
        '
        Me.lcAnimalConfirm.Control = Me.txtAnimalConfirmDb
        Me.lcAnimalConfirm.Location = New System.Drawing.Point(205, 192)
        Me.lcAnimalConfirm.Name = "lcAnimalConfirm"
        Me.lcAnimalConfirm.Size = New System.Drawing.Size(33, 24)
        Me.lcAnimalConfirm.TextSize = New System.Drawing.Size(0, 0)
        Me.lcAnimalConfirm.TextVisible = False
        '
        'lcAnimalOtherRegNo
        '
        Me.lcAnimalOtherRegNo.Control = Me.txtAnimalOtherRegNo
        Me.lcAnimalOtherRegNo.Location = New System.Drawing.Point(0, 216)
        Me.lcAnimalOtherRegNo.Name = "lcAnimalOtherRegNo"
        Me.lcAnimalOtherRegNo.Size = New System.Drawing.Size(238, 24)
        resources.ApplyResources(Me.lcAnimalOtherRegNo, "lcAnimalOtherRegNo")
        Me.lcAnimalOtherRegNo.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcAnimalID
        '
        Me.lcAnimalID.Control = Me.txtAnimalID
        Me.lcAnimalID.Location = New System.Drawing.Point(0, 24)
        Me.lcAnimalID.Name = "lcAnimalID"
        Me.lcAnimalID.Size = New System.Drawing.Size(238, 24)
        resources.ApplyResources(Me.lcAnimalID, "lcAnimalID")
        Me.lcAnimalID.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcAnimalBreed
        '
        Me.lcAnimalBreed.Control = Me.txtAnimalBreed
        Me.lcAnimalBreed.Location = New System.Drawing.Point(0, 72)
        Me.lcAnimalBreed.Name = "lcAnimalBreed"
        Me.lcAnimalBreed.Size = New System.Drawing.Size(238, 24)
        resources.ApplyResources(Me.lcAnimalBreed, "lcAnimalBreed")
        Me.lcAnimalBreed.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcAnimalColor
        '
        Me.lcAnimalColor.Control = Me.txtAnimalColor
        Me.lcAnimalColor.Location = New System.Drawing.Point(0, 120)
        Me.lcAnimalColor.Name = "lcAnimalColor"
        Me.lcAnimalColor.Size = New System.Drawing.Size(238, 24)
        resources.ApplyResources(Me.lcAnimalColor, "lcAnimalColor")
        Me.lcAnimalColor.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcAnimalPassport
        '
        Me.lcAnimalPassport.Control = Me.txtAnimalPassportNo
        Me.lcAnimalPassport.Location = New System.Drawing.Point(0, 240)
        Me.lcAnimalPassport.Name = "lcAnimalPassport"
        Me.lcAnimalPassport.Size = New System.Drawing.Size(238, 24)
        resources.ApplyResources(Me.lcAnimalPassport, "lcAnimalPassport")
        Me.lcAnimalPassport.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcAnimalInsurance
        '
        Me.lcAnimalInsurance.Control = Me.txtAnimalInsuranceCompany
        Me.lcAnimalInsurance.Location = New System.Drawing.Point(0, 264)
        Me.lcAnimalInsurance.Name = "lcAnimalInsurance"
        Me.lcAnimalInsurance.Size = New System.Drawing.Size(238, 24)
        resources.ApplyResources(Me.lcAnimalInsurance, "lcAnimalInsurance")
        Me.lcAnimalInsurance.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcAnimalComment
        '
        Me.lcAnimalComment.Control = Me.txtAnimalComment
        Me.lcAnimalComment.Location = New System.Drawing.Point(0, 359)
        Me.lcAnimalComment.MinSize = New System.Drawing.Size(93, 36)
        Me.lcAnimalComment.Name = "lcAnimalComment"
        Me.lcAnimalComment.Size = New System.Drawing.Size(238, 36)
        Me.lcAnimalComment.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        resources.ApplyResources(Me.lcAnimalComment, "lcAnimalComment")
        Me.lcAnimalComment.TextLocation = DevExpress.Utils.Locations.Top
        Me.lcAnimalComment.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcAnimalInsuranceNo
        '
        Me.lcAnimalInsuranceNo.Control = Me.txtAnimalInsuranceNo
        Me.lcAnimalInsuranceNo.Location = New System.Drawing.Point(0, 288)
        Me.lcAnimalInsuranceNo.Name = "lcAnimalInsuranceNo"
        Me.lcAnimalInsuranceNo.Size = New System.Drawing.Size(238, 24)
        resources.ApplyResources(Me.lcAnimalInsuranceNo, "lcAnimalInsuranceNo")
        Me.lcAnimalInsuranceNo.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcAnimalInactivatedDueTo
        '
        Me.lcAnimalInactivatedDueTo.Control = Me.txtAnimalInactivatedDueTo
        Me.lcAnimalInactivatedDueTo.Location = New System.Drawing.Point(0, 312)
        Me.lcAnimalInactivatedDueTo.Name = "lcAnimalInactivatedDueTo"
        Me.lcAnimalInactivatedDueTo.Size = New System.Drawing.Size(238, 24)
        resources.ApplyResources(Me.lcAnimalInactivatedDueTo, "lcAnimalInactivatedDueTo")
        Me.lcAnimalInactivatedDueTo.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcAnimalInactivated
        '
        Me.lcAnimalInactivated.Control = Me.txtAnimalInactivated
        Me.lcAnimalInactivated.Location = New System.Drawing.Point(0, 336)
        Me.lcAnimalInactivated.Name = "lcAnimalInactivated"
        Me.lcAnimalInactivated.Size = New System.Drawing.Size(238, 23)
        resources.ApplyResources(Me.lcAnimalInactivated, "lcAnimalInactivated")
        Me.lcAnimalInactivated.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcCustomerGroup
        '
        Me.lcCustomerGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lcCustomerNo, Me.lcCustomerRegistered, Me.lcCustomerLastUpdated, Me.lcCommentItem, Me.lcCustomerName, Me.lcCustomerDob, Me.lcCustomerAddress, Me.lcCustomerVisitAddress, Me.lcCustomerPostalCode, Me.lcCustomerType, Me.lcPersonalNumber, Me.lcCustomerOrgNumber, Me.lcCustomerProducerNo, Me.lcCustomerInactivated})
        Me.lcCustomerGroup.Location = New System.Drawing.Point(0, 0)
        Me.lcCustomerGroup.Name = "lcCustomerGroup"
        Me.lcCustomerGroup.Padding = New DevExpress.XtraLayout.Utils.Padding(4, 4, 4, 4)
        Me.lcCustomerGroup.Size = New System.Drawing.Size(205, 427)
        resources.ApplyResources(Me.lcCustomerGroup, "lcCustomerGroup")
        '
        'lcCustomerNo
        '
        Me.lcCustomerNo.Control = Me.txtCustomerNo
        resources.ApplyResources(Me.lcCustomerNo, "lcCustomerNo")
        Me.lcCustomerNo.Location = New System.Drawing.Point(0, 24)
        Me.lcCustomerNo.MaxSize = New System.Drawing.Size(0, 24)
        Me.lcCustomerNo.MinSize = New System.Drawing.Size(150, 24)
        Me.lcCustomerNo.Name = "lcCustomerNo"
        Me.lcCustomerNo.ShowInCustomizationForm = False
        Me.lcCustomerNo.Size = New System.Drawing.Size(191, 24)
        Me.lcCustomerNo.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lcCustomerNo.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcCustomerRegistered
        '
        Me.lcCustomerRegistered.Control = Me.txtCustomerRegistered
        resources.ApplyResources(Me.lcCustomerRegistered, "lcCustomerRegistered")
        Me.lcCustomerRegistered.Location = New System.Drawing.Point(0, 48)
        Me.lcCustomerRegistered.MaxSize = New System.Drawing.Size(0, 24)
        Me.lcCustomerRegistered.MinSize = New System.Drawing.Size(150, 24)
        Me.lcCustomerRegistered.Name = "lcCustomerRegistered"
        Me.lcCustomerRegistered.Size = New System.Drawing.Size(191, 24)
        Me.lcCustomerRegistered.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lcCustomerRegistered.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcCustomerLastUpdated
        '
        Me.lcCustomerLastUpdated.Control = Me.txtCustomerLastUpdated
        resources.ApplyResources(Me.lcCustomerLastUpdated, "lcCustomerLastUpdated")
        Me.lcCustomerLastUpdated.Location = New System.Drawing.Point(0, 72)
        Me.lcCustomerLastUpdated.MaxSize = New System.Drawing.Size(0, 24)
        Me.lcCustomerLastUpdated.MinSize = New System.Drawing.Size(142, 24)
        Me.lcCustomerLastUpdated.Name = "lcCustomerLastUpdated"
        Me.lcCustomerLastUpdated.Size = New System.Drawing.Size(191, 24)
        Me.lcCustomerLastUpdated.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lcCustomerLastUpdated.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcCommentItem
        '
        Me.lcCommentItem.Control = Me.txtCustomerComment
        resources.ApplyResources(Me.lcCommentItem, "lcCommentItem")
        Me.lcCommentItem.Location = New System.Drawing.Point(0, 331)
        Me.lcCommentItem.MinSize = New System.Drawing.Size(93, 36)
        Me.lcCommentItem.Name = "lcCommentItem"
        Me.lcCommentItem.Size = New System.Drawing.Size(191, 64)
        Me.lcCommentItem.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lcCommentItem.TextLocation = DevExpress.Utils.Locations.Top
        Me.lcCommentItem.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcCustomerName
        '
        Me.lcCustomerName.Control = Me.txtCustomerFullName
        resources.ApplyResources(Me.lcCustomerName, "lcCustomerName")
        Me.lcCustomerName.Location = New System.Drawing.Point(0, 0)
        Me.lcCustomerName.MaxSize = New System.Drawing.Size(0, 24)
        Me.lcCustomerName.MinSize = New System.Drawing.Size(147, 24)
        Me.lcCustomerName.Name = "lcCustomerName"
        Me.lcCustomerName.Size = New System.Drawing.Size(191, 24)
        Me.lcCustomerName.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lcCustomerName.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcCustomerDob
        '
        Me.lcCustomerDob.Control = Me.txtCustomerBirthDate
        resources.ApplyResources(Me.lcCustomerDob, "lcCustomerDob")
        Me.lcCustomerDob.Location = New System.Drawing.Point(0, 96)
        Me.lcCustomerDob.MaxSize = New System.Drawing.Size(0, 24)
        Me.lcCustomerDob.MinSize = New System.Drawing.Size(147, 24)
        Me.lcCustomerDob.Name = "lcCustomerDob"
        Me.lcCustomerDob.Size = New System.Drawing.Size(191, 24)
        Me.lcCustomerDob.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lcCustomerDob.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcCustomerAddress
        '
        Me.lcCustomerAddress.AppearanceItemCaption.Options.UseTextOptions = True
        Me.lcCustomerAddress.AppearanceItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lcCustomerAddress.Control = Me.txtCustomerLongAddress
        resources.ApplyResources(Me.lcCustomerAddress, "lcCustomerAddress")
        Me.lcCustomerAddress.Location = New System.Drawing.Point(0, 120)
        Me.lcCustomerAddress.MinSize = New System.Drawing.Size(147, 24)
        Me.lcCustomerAddress.Name = "lcCustomerAddress"
        Me.lcCustomerAddress.Size = New System.Drawing.Size(191, 43)
        Me.lcCustomerAddress.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lcCustomerAddress.TextSize = New System.Drawing.Size(89, 13)
        Me.lcCustomerAddress.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'lcCustomerVisitAddress
        '
        Me.lcCustomerVisitAddress.Control = Me.txtCustomerVisitAddress
        resources.ApplyResources(Me.lcCustomerVisitAddress, "lcCustomerVisitAddress")
        Me.lcCustomerVisitAddress.Location = New System.Drawing.Point(0, 163)
        Me.lcCustomerVisitAddress.MaxSize = New System.Drawing.Size(0, 50)
        Me.lcCustomerVisitAddress.MinSize = New System.Drawing.Size(146, 24)
        Me.lcCustomerVisitAddress.Name = "lcCustomerVisitAddress"
        Me.lcCustomerVisitAddress.Size = New System.Drawing.Size(191, 24)
        Me.lcCustomerVisitAddress.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lcCustomerVisitAddress.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcCustomerPostalCode
        '
        Me.lcCustomerPostalCode.Control = Me.txtCustomerPostalCode
        resources.ApplyResources(Me.lcCustomerPostalCode, "lcCustomerPostalCode")
        Me.lcCustomerPostalCode.Location = New System.Drawing.Point(0, 187)
        Me.lcCustomerPostalCode.Name = "lcCustomerPostalCode"
        Me.lcCustomerPostalCode.Size = New System.Drawing.Size(191, 24)
        Me.lcCustomerPostalCode.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcCustomerType
        '
        Me.lcCustomerType.Control = Me.txtCustomerType
        resources.ApplyResources(Me.lcCustomerType, "lcCustomerType")
        Me.lcCustomerType.Location = New System.Drawing.Point(0, 211)
        Me.lcCustomerType.MaxSize = New System.Drawing.Size(0, 25)
        Me.lcCustomerType.MinSize = New System.Drawing.Size(50, 25)
        Me.lcCustomerType.Name = "lcCustomerType"
        Me.lcCustomerType.Size = New System.Drawing.Size(191, 25)
        Me.lcCustomerType.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lcCustomerType.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcPersonalNumber
        '
        Me.lcPersonalNumber.Control = Me.txtCustomerPersonalIdNo
        resources.ApplyResources(Me.lcPersonalNumber, "lcPersonalNumber")
        Me.lcPersonalNumber.Location = New System.Drawing.Point(0, 236)
        Me.lcPersonalNumber.MaxSize = New System.Drawing.Size(0, 24)
        Me.lcPersonalNumber.MinSize = New System.Drawing.Size(147, 24)
        Me.lcPersonalNumber.Name = "lcPersonalNumber"
        Me.lcPersonalNumber.Size = New System.Drawing.Size(191, 24)
        Me.lcPersonalNumber.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lcPersonalNumber.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcCustomerOrgNumber
        '
        Me.lcCustomerOrgNumber.Control = Me.txtCustomerOrgNumber
        resources.ApplyResources(Me.lcCustomerOrgNumber, "lcCustomerOrgNumber")
        Me.lcCustomerOrgNumber.Location = New System.Drawing.Point(0, 260)
        Me.lcCustomerOrgNumber.MaxSize = New System.Drawing.Size(0, 24)
        Me.lcCustomerOrgNumber.MinSize = New System.Drawing.Size(147, 24)
        Me.lcCustomerOrgNumber.Name = "lcCustomerOrgNumber"
        Me.lcCustomerOrgNumber.Size = New System.Drawing.Size(191, 24)
        Me.lcCustomerOrgNumber.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lcCustomerOrgNumber.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcCustomerProducerNo
        '
        Me.lcCustomerProducerNo.Control = Me.txtCustomerProducerNumber
        resources.ApplyResources(Me.lcCustomerProducerNo, "lcCustomerProducerNo")
        Me.lcCustomerProducerNo.Location = New System.Drawing.Point(0, 284)
        Me.lcCustomerProducerNo.MaxSize = New System.Drawing.Size(0, 24)
        Me.lcCustomerProducerNo.MinSize = New System.Drawing.Size(147, 24)
        Me.lcCustomerProducerNo.Name = "lcCustomerProducerNo"
        Me.lcCustomerProducerNo.Size = New System.Drawing.Size(191, 24)
        Me.lcCustomerProducerNo.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lcCustomerProducerNo.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcCustomerInactivated
        '
        Me.lcCustomerInactivated.Control = Me.txtCustomerInactivated
        Me.lcCustomerInactivated.Location = New System.Drawing.Point(0, 308)
        Me.lcCustomerInactivated.Name = "lcCustomerInactivated"
        Me.lcCustomerInactivated.Size = New System.Drawing.Size(191, 23)
        resources.ApplyResources(Me.lcCustomerInactivated, "lcCustomerInactivated")
        Me.lcCustomerInactivated.TextSize = New System.Drawing.Size(89, 13)
        '
        'lcCustomerContact
        '
        Me.lcCustomerContact.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1})
        Me.lcCustomerContact.Location = New System.Drawing.Point(0, 427)
        Me.lcCustomerContact.Name = "lcCustomerContact"
        Me.lcCustomerContact.Size = New System.Drawing.Size(457, 156)
        resources.ApplyResources(Me.lcCustomerContact, "lcCustomerContact")
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.GridContacts
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(433, 114)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'PanelPreview
        '
        Me.PanelPreview.Controls.Add(Me.LayoutControlMain)
        resources.ApplyResources(Me.PanelPreview, "PanelPreview")
        Me.PanelPreview.Name = "PanelPreview"
        '
        'CustomerSearch
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl2)
        Me.Controls.Add(Me.PanelPreview)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "CustomerSearch"
        CType(Me.GridControlSearchResults, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CustomerSearchResultBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchResultView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditSearch.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl2.ResumeLayout(False)
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControlMain.ResumeLayout(False)
        CType(Me.txtAnimalInactivated.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCustomerInactivated.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnimalInactivatedDueTo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridContacts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ContactView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCustomerRegistered.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnimalID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnimalPassportNo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnimalInsuranceNo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCustomerLongAddress.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnimalBirth_Day.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCustomerOrgNumber.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCustomerLastUpdated.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCustomerLastUpdated.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnimalOtherRegNo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCustomerPersonalIdNo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCustomerMainSpecies.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnimalConfirmDb.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCustomerProducerNumber.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnimalSentDB.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnimalChipNo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCustomerBirthDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCustomerBirthDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCustomerStandardVet.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnimalInsuranceCompany.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCustomerFullName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCustomerVisitAddress.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnimalName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCustomerAddress.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCustomerNo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCustomerPostalCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnimalComment.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCustomerComment.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCustomerType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnimalSpecies.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnimalBreed.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnimalGeneder.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnimalColor.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemMainSpecies, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemStandardVet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroupMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcAnimalGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcAnimalName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcAnimalSpecies, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcAnimalGender, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcAnimalBirthDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcAnimalChipNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcAnimalSent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcAnimalConfirm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcAnimalOtherRegNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcAnimalID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcAnimalBreed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcAnimalColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcAnimalPassport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcAnimalInsurance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcAnimalComment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcAnimalInsuranceNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcAnimalInactivatedDueTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcAnimalInactivated, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcCustomerGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcCustomerNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcCustomerRegistered, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcCustomerLastUpdated, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcCommentItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcCustomerName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcCustomerDob, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcCustomerAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcCustomerVisitAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcCustomerPostalCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcCustomerType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcPersonalNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcCustomerOrgNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcCustomerProducerNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcCustomerInactivated, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcCustomerContact, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPreview.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
