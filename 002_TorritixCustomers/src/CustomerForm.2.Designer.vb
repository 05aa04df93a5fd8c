Partial Class CustomerForm
    Inherits Torritix.Journal.BaseForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomerForm))
        Me.LayoutControlCustomer = New DevExpress.XtraLayout.LayoutControl()
        Me.SearchableGridLookUpEditCustomerSearch = New Torritix.Controls.MultiColumnGridLookupEditBase.SearchableGridLookUpEdit()
        Me.bsCustomerSearch = New System.Windows.Forms.BindingSource(Me.components)
        Me.SearchableGridView = New Torritix.Controls.SearchableGridView()
        Me.gcSearchCustomer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcSearchAddress = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcSearchZipCode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.OverdueTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.bsCustomer = New System.Windows.Forms.BindingSource(Me.components)
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BarButtonItemNew = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemSearch = New DevExpress.XtraBars.BarButtonItem()
        Me.BarLinkContainerItemCommunication = New DevExpress.XtraBars.BarLinkContainerItem()
        Me.BarLinkContainerItemTasks = New DevExpress.XtraBars.BarLinkContainerItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.DueTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Col_CustomerTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Col_StdUserIDLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.bsUser = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridControlCustomerAnimals = New DevExpress.XtraGrid.GridControl()
        Me.bsAnimals = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridViewAnimals = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gcAnimalRegID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcAnimalRegistrationNo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcAnimalName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.riTextEditAnimalName = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.gcAnimalSpecy = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.riLookUpEditAnimalSpecies = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.bsAnimalSpecies = New System.Windows.Forms.BindingSource(Me.components)
        Me.gcAnimalBreed = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.riLookUpEditAnimalBreed = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.bsAnimalBreed = New System.Windows.Forms.BindingSource(Me.components)
        Me.gcAnimalGender = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.riLookUpEditAnimalGender = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.bsAnimalSex = New System.Windows.Forms.BindingSource(Me.components)
        Me.gcAnimalColor = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.riLookUpEditAnimalColor = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.bsAnimalColor = New System.Windows.Forms.BindingSource(Me.components)
        Me.gcAnimalBornDay = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.riSpinEditAnimalBornDay = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.gcAnimalBornMonth = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcBornYear = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcAnimalInactiveDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcAnimalStatus = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.riLookUpEditAnimalStatus = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.bsAnimalStatus = New System.Windows.Forms.BindingSource(Me.components)
        Me.gcAnimalIDChipNo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.riButtonEditChipNo = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.gcAnimalOtherPayor = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.riLookUpEditAnimalOtherPayor = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.bsOtherPayor = New System.Windows.Forms.BindingSource(Me.components)
        Me.gcAnimalInsuranceCompany = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.riLookUpEditAnimalInsuranceCompany = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.bsAnimalInsuranceCompany = New System.Windows.Forms.BindingSource(Me.components)
        Me.Col_IsGoldCustomerCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.Col_IsAllowedCreditRadioGroup = New DevExpress.XtraEditors.RadioGroup()
        Me.Col_IsUsingSMSAsCommunicationCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.Col_IsUsingLetterAsCommunicationCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.Col_IsUsingEmailAsCommunicationCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.Col_IsImportantMessageCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.Col_IsInActiveCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.GridControlCustomerContactLogs = New DevExpress.XtraGrid.GridControl()
        Me.bsContactLog = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridViewContactLog = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gcLogRDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcLogContactType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.riLookUpEditLogContactType = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.bsContactType = New System.Windows.Forms.BindingSource(Me.components)
        Me.gcLogContactValue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.riTextEditLogValue = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.gcLogSubject = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridControlContactsCustomer = New DevExpress.XtraGrid.GridControl()
        Me.bsContactCustomer = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridViewContactDetails = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gcContactType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.riLookUpEditContactType = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.gcContactValue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.riTextEditContactValue = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.gcContactIsUsingSMS = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.riCheckEditSMS = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.gcContactComment = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.riMemoExEditComment = New DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.Col_CommentMemoEdit = New DevExpress.XtraEditors.MemoEdit()
        Me.Col_SaleCommentMemoEdit = New DevExpress.XtraEditors.MemoEdit()
        Me.Tbl_CustomerTypeLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.bsCustomerType = New System.Windows.Forms.BindingSource(Me.components)
        Me.Col_OrgNumberTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Col_PersonalNumberTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Tbl_ZipCodeLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.bsCustomerPostalCode = New System.Windows.Forms.BindingSource(Me.components)
        Me.Col_AddressTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Col_VisitAddressTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Col_LastNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Col_FirstNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Col_UDateDateEdit = New DevExpress.XtraEditors.DateEdit()
        Me.Col_RDateDateEdit = New DevExpress.XtraEditors.DateEdit()
        Me.Col_IDTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Col_BirthDateDateEdit = New DevExpress.XtraEditors.DateEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroupAnimals = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem18 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroupContactLog = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem17 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SimpleSeparator2 = New DevExpress.XtraLayout.SimpleSeparator()
        Me.SimpleSeparator3 = New DevExpress.XtraLayout.SimpleSeparator()
        Me.LayoutControlGroupRegistration = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroupEconomic = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.EmptySpaceItemGoldCustomer = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItemGoldCustomer = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem27 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem28 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem24 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroupSearch = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1Search = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroupNotes = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroupContactDetails = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroupCharacteristics = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem26 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroupPersonal = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemPID = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem25 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroupStatus = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem19 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem20 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroupCommunication = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem21 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem22 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem23 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.DxErrorProvider1 = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider(Me.components)
        CType(Me.LayoutControlCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControlCustomer.SuspendLayout()
        CType(Me.SearchableGridLookUpEditCustomerSearch.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsCustomerSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchableGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OverdueTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DueTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Col_CustomerTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Col_StdUserIDLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlCustomerAnimals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsAnimals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewAnimals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riTextEditAnimalName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riLookUpEditAnimalSpecies, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsAnimalSpecies, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riLookUpEditAnimalBreed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsAnimalBreed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riLookUpEditAnimalGender, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsAnimalSex, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riLookUpEditAnimalColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsAnimalColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riSpinEditAnimalBornDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riLookUpEditAnimalStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsAnimalStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riButtonEditChipNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riLookUpEditAnimalOtherPayor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsOtherPayor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riLookUpEditAnimalInsuranceCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsAnimalInsuranceCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Col_IsGoldCustomerCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Col_IsAllowedCreditRadioGroup.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Col_IsUsingSMSAsCommunicationCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Col_IsUsingLetterAsCommunicationCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Col_IsUsingEmailAsCommunicationCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Col_IsImportantMessageCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Col_IsInActiveCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlCustomerContactLogs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsContactLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewContactLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riLookUpEditLogContactType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsContactType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riTextEditLogValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlContactsCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsContactCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewContactDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riLookUpEditContactType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riTextEditContactValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riCheckEditSMS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riMemoExEditComment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Col_CommentMemoEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Col_SaleCommentMemoEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tbl_CustomerTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsCustomerType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Col_OrgNumberTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Col_PersonalNumberTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tbl_ZipCodeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsCustomerPostalCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Col_AddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Col_VisitAddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Col_LastNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Col_FirstNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Col_UDateDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Col_UDateDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Col_RDateDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Col_RDateDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Col_IDTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Col_BirthDateDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Col_BirthDateDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroupAnimals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroupContactLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleSeparator2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleSeparator3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroupRegistration, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroupEconomic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItemGoldCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemGoldCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroupSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1Search, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroupNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroupContactDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroupCharacteristics, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroupPersonal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemPID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroupStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroupCommunication, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControlCustomer
        '
        Me.LayoutControlCustomer.Controls.Add(Me.SearchableGridLookUpEditCustomerSearch)
        Me.LayoutControlCustomer.Controls.Add(Me.OverdueTextEdit)
        Me.LayoutControlCustomer.Controls.Add(Me.DueTextEdit)
        Me.LayoutControlCustomer.Controls.Add(Me.Col_CustomerTextEdit)
        Me.LayoutControlCustomer.Controls.Add(Me.Col_StdUserIDLookUpEdit)
        Me.LayoutControlCustomer.Controls.Add(Me.GridControlCustomerAnimals)
        Me.LayoutControlCustomer.Controls.Add(Me.Col_IsGoldCustomerCheckEdit)
        Me.LayoutControlCustomer.Controls.Add(Me.Col_IsAllowedCreditRadioGroup)
        Me.LayoutControlCustomer.Controls.Add(Me.Col_IsUsingSMSAsCommunicationCheckEdit)
        Me.LayoutControlCustomer.Controls.Add(Me.Col_IsUsingLetterAsCommunicationCheckEdit)
        Me.LayoutControlCustomer.Controls.Add(Me.Col_IsUsingEmailAsCommunicationCheckEdit)
        Me.LayoutControlCustomer.Controls.Add(Me.Col_IsImportantMessageCheckEdit)
        Me.LayoutControlCustomer.Controls.Add(Me.Col_IsInActiveCheckEdit)
        Me.LayoutControlCustomer.Controls.Add(Me.GridControlCustomerContactLogs)
        Me.LayoutControlCustomer.Controls.Add(Me.GridControlContactsCustomer)
        Me.LayoutControlCustomer.Controls.Add(Me.Col_CommentMemoEdit)
        Me.LayoutControlCustomer.Controls.Add(Me.Col_SaleCommentMemoEdit)
        Me.LayoutControlCustomer.Controls.Add(Me.Tbl_CustomerTypeLookUpEdit)
        Me.LayoutControlCustomer.Controls.Add(Me.Col_OrgNumberTextEdit)
        Me.LayoutControlCustomer.Controls.Add(Me.Col_PersonalNumberTextEdit)
        Me.LayoutControlCustomer.Controls.Add(Me.Tbl_ZipCodeLookUpEdit)
        Me.LayoutControlCustomer.Controls.Add(Me.Col_AddressTextEdit)
        Me.LayoutControlCustomer.Controls.Add(Me.Col_VisitAddressTextEdit)
        Me.LayoutControlCustomer.Controls.Add(Me.Col_LastNameTextEdit)
        Me.LayoutControlCustomer.Controls.Add(Me.Col_FirstNameTextEdit)
        Me.LayoutControlCustomer.Controls.Add(Me.Col_UDateDateEdit)
        Me.LayoutControlCustomer.Controls.Add(Me.Col_RDateDateEdit)
        Me.LayoutControlCustomer.Controls.Add(Me.Col_IDTextEdit)
        Me.LayoutControlCustomer.Controls.Add(Me.Col_BirthDateDateEdit)
        Me.LayoutControlCustomer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControlCustomer.Location = New System.Drawing.Point(0, 22)
        Me.LayoutControlCustomer.Name = "LayoutControlCustomer"
        Me.LayoutControlCustomer.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(276, 185, 250, 350))
        Me.LayoutControlCustomer.OptionsFocus.AllowFocusReadonlyEditors = False
        Me.LayoutControlCustomer.OptionsFocus.EnableAutoTabOrder = False
        Me.LayoutControlCustomer.OptionsFocus.MoveFocusDirection = DevExpress.XtraLayout.MoveFocusDirection.DownThenAcross
        Me.LayoutControlCustomer.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControlCustomer.Root = Me.LayoutControlGroup1
        Me.LayoutControlCustomer.Size = New System.Drawing.Size(1396, 630)
        Me.LayoutControlCustomer.TabIndex = 0
        Me.LayoutControlCustomer.Text = "LayoutControl1"
        '
        'SearchableGridLookUpEditCustomerSearch
        '
        Me.SearchableGridLookUpEditCustomerSearch.Location = New System.Drawing.Point(61, 36)
        Me.SearchableGridLookUpEditCustomerSearch.Name = "SearchableGridLookUpEditCustomerSearch"
        Me.SearchableGridLookUpEditCustomerSearch.Properties.AutoComplete = False
        Me.SearchableGridLookUpEditCustomerSearch.Properties.AutoHeight = False
        Me.SearchableGridLookUpEditCustomerSearch.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchableGridLookUpEditCustomerSearch.Properties.DataSource = Me.bsCustomerSearch
        Me.SearchableGridLookUpEditCustomerSearch.Properties.DisplayMember = "col_Customer"
        Me.SearchableGridLookUpEditCustomerSearch.Properties.NullText = " "
        Me.SearchableGridLookUpEditCustomerSearch.Properties.NullValuePrompt = Nothing
        Me.SearchableGridLookUpEditCustomerSearch.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith
        Me.SearchableGridLookUpEditCustomerSearch.Properties.PopupFormSize = New System.Drawing.Size(500, 0)
        Me.SearchableGridLookUpEditCustomerSearch.Properties.ShowFooter = False
        Me.SearchableGridLookUpEditCustomerSearch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.SearchableGridLookUpEditCustomerSearch.Properties.View = Me.SearchableGridView
        Me.SearchableGridLookUpEditCustomerSearch.Size = New System.Drawing.Size(245, 20)
        Me.SearchableGridLookUpEditCustomerSearch.StyleController = Me.LayoutControlCustomer
        Me.SearchableGridLookUpEditCustomerSearch.TabIndex = 0
        '
        'bsCustomerSearch
        '
        Me.bsCustomerSearch.AllowNew = False
        Me.bsCustomerSearch.DataSource = GetType(Torritix.Data.tbl_Customer)
        '
        'SearchableGridView
        '
        Me.SearchableGridView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gcSearchCustomer, Me.gcSearchAddress, Me.gcSearchZipCode})
        Me.SearchableGridView.DataSourceRowHandle = 0
        Me.SearchableGridView.FilteredRowsCount = 0
        Me.SearchableGridView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.SearchableGridView.Name = "SearchableGridView"
        Me.SearchableGridView.OptionsBehavior.Editable = False
        Me.SearchableGridView.OptionsBehavior.ReadOnly = True
        Me.SearchableGridView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.SearchableGridView.OptionsView.ShowGroupPanel = False
        Me.SearchableGridView.OptionsView.ShowHorizontalLines = DevExpress.Utils.DefaultBoolean.[False]
        Me.SearchableGridView.OptionsView.ShowIndicator = False
        '
        'gcSearchCustomer
        '
        Me.gcSearchCustomer.Caption = "Customer"
        Me.gcSearchCustomer.FieldName = "col_Customer"
        Me.gcSearchCustomer.Name = "gcSearchCustomer"
        Me.gcSearchCustomer.Visible = True
        Me.gcSearchCustomer.VisibleIndex = 0
        '
        'gcSearchAddress
        '
        Me.gcSearchAddress.Caption = "Address"
        Me.gcSearchAddress.FieldName = "col_Address"
        Me.gcSearchAddress.Name = "gcSearchAddress"
        Me.gcSearchAddress.Visible = True
        Me.gcSearchAddress.VisibleIndex = 1
        '
        'gcSearchZipCode
        '
        Me.gcSearchZipCode.Caption = "Postal Code"
        Me.gcSearchZipCode.FieldName = "tbl_ZipCode.col_ZipCodeCity"
        Me.gcSearchZipCode.Name = "gcSearchZipCode"
        Me.gcSearchZipCode.Visible = True
        Me.gcSearchZipCode.VisibleIndex = 2
        '
        'OverdueTextEdit
        '
        Me.OverdueTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.bsCustomer, "Overdue", True))
        Me.OverdueTextEdit.Location = New System.Drawing.Point(1229, 299)
        Me.OverdueTextEdit.MenuManager = Me.BarManager1
        Me.OverdueTextEdit.Name = "OverdueTextEdit"
        Me.OverdueTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.OverdueTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.OverdueTextEdit.Properties.Mask.EditMask = "c"
        Me.OverdueTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.OverdueTextEdit.Properties.Mask.ShowPlaceHolders = False
        Me.OverdueTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.OverdueTextEdit.Properties.ReadOnly = True
        Me.OverdueTextEdit.Size = New System.Drawing.Size(148, 20)
        Me.OverdueTextEdit.StyleController = Me.LayoutControlCustomer
        Me.OverdueTextEdit.TabIndex = 26
        Me.OverdueTextEdit.TabStop = False
        Me.OverdueTextEdit.Tag = "ReadOnly"
        '
        'bsCustomer
        '
        Me.bsCustomer.DataSource = GetType(Torritix.Data.tbl_Customer)
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItemNew, Me.BarButtonItemSave, Me.BarButtonItemDelete, Me.BarButtonItemSearch, Me.BarLinkContainerItemCommunication, Me.BarLinkContainerItemTasks})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 8
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemNew), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemSave), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemDelete), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemSearch), New DevExpress.XtraBars.LinkPersistInfo(Me.BarLinkContainerItemCommunication), New DevExpress.XtraBars.LinkPersistInfo(Me.BarLinkContainerItemTasks)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Main menu"
        '
        'BarButtonItemNew
        '
        Me.BarButtonItemNew.Caption = "&New"
        Me.BarButtonItemNew.Id = 0
        Me.BarButtonItemNew.Name = "BarButtonItemNew"
        '
        'BarButtonItemSave
        '
        Me.BarButtonItemSave.Caption = "&Save"
        Me.BarButtonItemSave.Id = 1
        Me.BarButtonItemSave.Name = "BarButtonItemSave"
        '
        'BarButtonItemDelete
        '
        Me.BarButtonItemDelete.Caption = "&Delete"
        Me.BarButtonItemDelete.Id = 2
        Me.BarButtonItemDelete.Name = "BarButtonItemDelete"
        '
        'BarButtonItemSearch
        '
        Me.BarButtonItemSearch.Caption = "&Search"
        Me.BarButtonItemSearch.Id = 3
        Me.BarButtonItemSearch.Name = "BarButtonItemSearch"
        '
        'BarLinkContainerItemCommunication
        '
        Me.BarLinkContainerItemCommunication.Caption = "&Communication"
        Me.BarLinkContainerItemCommunication.Id = 6
        Me.BarLinkContainerItemCommunication.Name = "BarLinkContainerItemCommunication"
        '
        'BarLinkContainerItemTasks
        '
        Me.BarLinkContainerItemTasks.Caption = "&Tasks"
        Me.BarLinkContainerItemTasks.Id = 7
        Me.BarLinkContainerItemTasks.Name = "BarLinkContainerItemTasks"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1396, 22)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 652)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1396, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 22)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 630)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1396, 22)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 630)
        '
        'DueTextEdit
        '
        Me.DueTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.bsCustomer, "Due", True))
        Me.DueTextEdit.Location = New System.Drawing.Point(1229, 275)
        Me.DueTextEdit.MenuManager = Me.BarManager1
        Me.DueTextEdit.Name = "DueTextEdit"
        Me.DueTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.DueTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.DueTextEdit.Properties.Mask.EditMask = "c"
        Me.DueTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.DueTextEdit.Properties.Mask.ShowPlaceHolders = False
        Me.DueTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.DueTextEdit.Properties.ReadOnly = True
        Me.DueTextEdit.Size = New System.Drawing.Size(148, 20)
        Me.DueTextEdit.StyleController = Me.LayoutControlCustomer
        Me.DueTextEdit.TabIndex = 25
        Me.DueTextEdit.TabStop = False
        Me.DueTextEdit.Tag = "ReadOnly"
        '
        'Col_CustomerTextEdit
        '
        Me.Col_CustomerTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.bsCustomer, "col_Customer", True))
        Me.Col_CustomerTextEdit.EnterMoveNextControl = True
        Me.Col_CustomerTextEdit.Location = New System.Drawing.Point(99, 142)
        Me.Col_CustomerTextEdit.MenuManager = Me.BarManager1
        Me.Col_CustomerTextEdit.Name = "Col_CustomerTextEdit"
        Me.Col_CustomerTextEdit.Properties.AppearanceFocused.BackColor = System.Drawing.Color.Yellow
        Me.Col_CustomerTextEdit.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.Col_CustomerTextEdit.Size = New System.Drawing.Size(207, 20)
        Me.Col_CustomerTextEdit.StyleController = Me.LayoutControlCustomer
        Me.Col_CustomerTextEdit.TabIndex = 3
        '
        'Col_StdUserIDLookUpEdit
        '
        Me.Col_StdUserIDLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.bsCustomer, "col_StdUserID", True))
        Me.Col_StdUserIDLookUpEdit.EnterMoveNextControl = True
        Me.Col_StdUserIDLookUpEdit.Location = New System.Drawing.Point(99, 372)
        Me.Col_StdUserIDLookUpEdit.MenuManager = Me.BarManager1
        Me.Col_StdUserIDLookUpEdit.Name = "Col_StdUserIDLookUpEdit"
        Me.Col_StdUserIDLookUpEdit.Properties.AppearanceFocused.BackColor = System.Drawing.Color.Yellow
        Me.Col_StdUserIDLookUpEdit.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.Col_StdUserIDLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Col_StdUserIDLookUpEdit.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("col_Name", "Name", 56, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)})
        Me.Col_StdUserIDLookUpEdit.Properties.DataSource = Me.bsUser
        Me.Col_StdUserIDLookUpEdit.Properties.DisplayMember = "col_Name"
        Me.Col_StdUserIDLookUpEdit.Properties.ValueMember = "col_ID"
        Me.Col_StdUserIDLookUpEdit.Properties.NullText = " "
        Me.Col_StdUserIDLookUpEdit.Properties.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoComplete
        Me.Col_StdUserIDLookUpEdit.Size = New System.Drawing.Size(207, 20)
        Me.Col_StdUserIDLookUpEdit.StyleController = Me.LayoutControlCustomer
        Me.Col_StdUserIDLookUpEdit.TabIndex = 11
        '
        'bsUser
        '
        Me.bsUser.AllowNew = False
        Me.bsUser.DataSource = GetType(Torritix.Data.tbl_User)
        '
        'GridControlCustomerAnimals
        '
        Me.GridControlCustomerAnimals.DataSource = Me.bsAnimals
        Me.GridControlCustomerAnimals.Location = New System.Drawing.Point(10, 430)
        Me.GridControlCustomerAnimals.MainView = Me.GridViewAnimals
        Me.GridControlCustomerAnimals.MenuManager = Me.BarManager1
        Me.GridControlCustomerAnimals.Name = "GridControlCustomerAnimals"
        Me.GridControlCustomerAnimals.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.riTextEditAnimalName, Me.riLookUpEditAnimalSpecies, Me.riLookUpEditAnimalBreed, Me.riLookUpEditAnimalGender, Me.riSpinEditAnimalBornDay, Me.riLookUpEditAnimalColor, Me.riButtonEditChipNo, Me.riLookUpEditAnimalStatus, Me.riLookUpEditAnimalOtherPayor, Me.riLookUpEditAnimalInsuranceCompany})
        Me.GridControlCustomerAnimals.ShowOnlyPredefinedDetails = True
        Me.GridControlCustomerAnimals.Size = New System.Drawing.Size(1376, 188)
        Me.GridControlCustomerAnimals.TabIndex = 19
        Me.GridControlCustomerAnimals.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewAnimals})
        '
        'bsAnimals
        '
        Me.bsAnimals.DataMember = "tbl_Animals"
        Me.bsAnimals.DataSource = Me.bsCustomer
        '
        'GridViewAnimals
        '
        Me.GridViewAnimals.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gcAnimalRegID, Me.gcAnimalRegistrationNo, Me.gcAnimalName, Me.gcAnimalSpecy, Me.gcAnimalBreed, Me.gcAnimalGender, Me.gcAnimalColor, Me.gcAnimalBornDay, Me.gcAnimalBornMonth, Me.gcBornYear, Me.gcAnimalInactiveDate, Me.gcAnimalStatus, Me.gcAnimalIDChipNo, Me.gcAnimalOtherPayor, Me.gcAnimalInsuranceCompany})
        Me.GridViewAnimals.GridControl = Me.GridControlCustomerAnimals
        Me.GridViewAnimals.Name = "GridViewAnimals"
        Me.GridViewAnimals.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridViewAnimals.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridViewAnimals.OptionsDetail.AllowZoomDetail = False
        Me.GridViewAnimals.OptionsDetail.EnableMasterViewMode = False
        Me.GridViewAnimals.OptionsDetail.ShowDetailTabs = False
        Me.GridViewAnimals.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridViewAnimals.OptionsView.ShowDetailButtons = False
        Me.GridViewAnimals.OptionsView.ShowGroupPanel = False
        '
        'gcAnimalRegID
        '
        Me.gcAnimalRegID.Caption = "Reg ID"
        Me.gcAnimalRegID.FieldName = "col_ID"
        Me.gcAnimalRegID.Name = "gcAnimalRegID"
        Me.gcAnimalRegID.OptionsColumn.ReadOnly = True
        Me.gcAnimalRegID.Visible = True
        Me.gcAnimalRegID.VisibleIndex = 0
        Me.gcAnimalRegID.Width = 51
        '
        'gcAnimalRegistrationNo
        '
        Me.gcAnimalRegistrationNo.Caption = "Reg No"
        Me.gcAnimalRegistrationNo.FieldName = "AnimalRegistrationNo"
        Me.gcAnimalRegistrationNo.Name = "gcAnimalRegistrationNo"
        Me.gcAnimalRegistrationNo.OptionsColumn.ReadOnly = True
        Me.gcAnimalRegistrationNo.Visible = True
        Me.gcAnimalRegistrationNo.VisibleIndex = 1
        Me.gcAnimalRegistrationNo.Width = 52
        '
        'gcAnimalName
        '
        Me.gcAnimalName.Caption = "Name"
        Me.gcAnimalName.ColumnEdit = Me.riTextEditAnimalName
        Me.gcAnimalName.FieldName = "col_Name"
        Me.gcAnimalName.Name = "gcAnimalName"
        Me.gcAnimalName.Visible = True
        Me.gcAnimalName.VisibleIndex = 2
        Me.gcAnimalName.Width = 157
        '
        'riTextEditAnimalName
        '
        Me.riTextEditAnimalName.AutoHeight = False
        Me.riTextEditAnimalName.Name = "riTextEditAnimalName"
        '
        'gcAnimalSpecy
        '
        Me.gcAnimalSpecy.Caption = "Species"
        Me.gcAnimalSpecy.ColumnEdit = Me.riLookUpEditAnimalSpecies
        Me.gcAnimalSpecy.FieldName = "tbl_AnimalSpecy"
        Me.gcAnimalSpecy.Name = "gcAnimalSpecy"
        Me.gcAnimalSpecy.Visible = True
        Me.gcAnimalSpecy.VisibleIndex = 3
        Me.gcAnimalSpecy.Width = 66
        '
        'riLookUpEditAnimalSpecies
        '
        Me.riLookUpEditAnimalSpecies.AutoHeight = False
        Me.riLookUpEditAnimalSpecies.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.riLookUpEditAnimalSpecies.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("col_LocalizedSpecies", "Species", 124, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)})
        Me.riLookUpEditAnimalSpecies.DataSource = Me.bsAnimalSpecies
        Me.riLookUpEditAnimalSpecies.DisplayMember = "col_LocalizedSpecies"
        Me.riLookUpEditAnimalSpecies.Name = "riLookUpEditAnimalSpecies"
        Me.riLookUpEditAnimalSpecies.NullText = " "
        Me.riLookUpEditAnimalSpecies.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoComplete
        '
        'bsAnimalSpecies
        '
        Me.bsAnimalSpecies.AllowNew = False
        Me.bsAnimalSpecies.DataSource = GetType(Torritix.Data.tbl_AnimalSpecy)
        '
        'gcAnimalBreed
        '
        Me.gcAnimalBreed.Caption = "Breed"
        Me.gcAnimalBreed.ColumnEdit = Me.riLookUpEditAnimalBreed
        Me.gcAnimalBreed.FieldName = "tbl_AnimalBreed"
        Me.gcAnimalBreed.Name = "gcAnimalBreed"
        Me.gcAnimalBreed.Visible = True
        Me.gcAnimalBreed.VisibleIndex = 4
        Me.gcAnimalBreed.Width = 128
        '
        'riLookUpEditAnimalBreed
        '
        Me.riLookUpEditAnimalBreed.AutoHeight = False
        Me.riLookUpEditAnimalBreed.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.riLookUpEditAnimalBreed.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("col_LocalizedBreed", "Breed", 116, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)})
        Me.riLookUpEditAnimalBreed.DataSource = Me.bsAnimalBreed
        Me.riLookUpEditAnimalBreed.DisplayMember = "col_LocalizedBreed"
        Me.riLookUpEditAnimalBreed.Name = "riLookUpEditAnimalBreed"
        Me.riLookUpEditAnimalBreed.NullText = " "
        Me.riLookUpEditAnimalBreed.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoComplete
        '
        'bsAnimalBreed
        '
        Me.bsAnimalBreed.AllowNew = False
        Me.bsAnimalBreed.DataSource = GetType(Torritix.Data.tbl_AnimalBreed)
        '
        'gcAnimalGender
        '
        Me.gcAnimalGender.Caption = "Gender"
        Me.gcAnimalGender.ColumnEdit = Me.riLookUpEditAnimalGender
        Me.gcAnimalGender.FieldName = "tbl_AnimalSex"
        Me.gcAnimalGender.Name = "gcAnimalGender"
        Me.gcAnimalGender.Visible = True
        Me.gcAnimalGender.VisibleIndex = 5
        Me.gcAnimalGender.Width = 46
        '
        'riLookUpEditAnimalGender
        '
        Me.riLookUpEditAnimalGender.AutoHeight = False
        Me.riLookUpEditAnimalGender.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.riLookUpEditAnimalGender.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("col_LocalizedSex", "Gender", 106, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)})
        Me.riLookUpEditAnimalGender.DataSource = Me.bsAnimalSex
        Me.riLookUpEditAnimalGender.DisplayMember = "col_LocalizedSex"
        Me.riLookUpEditAnimalGender.Name = "riLookUpEditAnimalGender"
        Me.riLookUpEditAnimalGender.NullText = " "
        Me.riLookUpEditAnimalGender.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoComplete
        '
        'bsAnimalSex
        '
        Me.bsAnimalSex.AllowNew = False
        Me.bsAnimalSex.DataSource = GetType(Torritix.Data.tbl_AnimalSex)
        '
        'gcAnimalColor
        '
        Me.gcAnimalColor.Caption = "Color"
        Me.gcAnimalColor.ColumnEdit = Me.riLookUpEditAnimalColor
        Me.gcAnimalColor.FieldName = "tbl_AnimalColor"
        Me.gcAnimalColor.Name = "gcAnimalColor"
        Me.gcAnimalColor.Visible = True
        Me.gcAnimalColor.VisibleIndex = 6
        Me.gcAnimalColor.Width = 43
        '
        'riLookUpEditAnimalColor
        '
        Me.riLookUpEditAnimalColor.AutoHeight = False
        Me.riLookUpEditAnimalColor.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.riLookUpEditAnimalColor.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("col_LocalizedColor", "Color", 113, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)})
        Me.riLookUpEditAnimalColor.DataSource = Me.bsAnimalColor
        Me.riLookUpEditAnimalColor.DisplayMember = "col_LocalizedColor"
        Me.riLookUpEditAnimalColor.Name = "riLookUpEditAnimalColor"
        Me.riLookUpEditAnimalColor.NullText = " "
        Me.riLookUpEditAnimalColor.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoComplete
        '
        'bsAnimalColor
        '
        Me.bsAnimalColor.AllowNew = False
        Me.bsAnimalColor.DataSource = GetType(Torritix.Data.tbl_AnimalColor)
        '
        'gcAnimalBornDay
        '
        Me.gcAnimalBornDay.Caption = "Born Day"
        Me.gcAnimalBornDay.ColumnEdit = Me.riSpinEditAnimalBornDay
        Me.gcAnimalBornDay.FieldName = "col_BirthDay"
        Me.gcAnimalBornDay.Name = "gcAnimalBornDay"
        Me.gcAnimalBornDay.Visible = True
        Me.gcAnimalBornDay.VisibleIndex = 7
        Me.gcAnimalBornDay.Width = 52
        '
        'riSpinEditAnimalBornDay
        '
        Me.riSpinEditAnimalBornDay.AutoHeight = False
        Me.riSpinEditAnimalBornDay.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.riSpinEditAnimalBornDay.Name = "riSpinEditAnimalBornDay"
        '
        'gcAnimalBornMonth
        '
        Me.gcAnimalBornMonth.Caption = "Born Month"
        Me.gcAnimalBornMonth.ColumnEdit = Me.riSpinEditAnimalBornDay
        Me.gcAnimalBornMonth.FieldName = "col_BirthMonth"
        Me.gcAnimalBornMonth.Name = "gcAnimalBornMonth"
        Me.gcAnimalBornMonth.Visible = True
        Me.gcAnimalBornMonth.VisibleIndex = 8
        Me.gcAnimalBornMonth.Width = 65
        '
        'gcBornYear
        '
        Me.gcBornYear.Caption = "Born Year"
        Me.gcBornYear.ColumnEdit = Me.riSpinEditAnimalBornDay
        Me.gcBornYear.FieldName = "col_BirthYear"
        Me.gcBornYear.Name = "gcBornYear"
        Me.gcBornYear.Visible = True
        Me.gcBornYear.VisibleIndex = 9
        Me.gcBornYear.Width = 56
        '
        'gcAnimalInactiveDate
        '
        Me.gcAnimalInactiveDate.Caption = "Inactivated"
        Me.gcAnimalInactiveDate.FieldName = "col_InactiveDate"
        Me.gcAnimalInactiveDate.Name = "gcAnimalInactiveDate"
        Me.gcAnimalInactiveDate.Visible = True
        Me.gcAnimalInactiveDate.VisibleIndex = 11
        Me.gcAnimalInactiveDate.Width = 67
        '
        'gcAnimalStatus
        '
        Me.gcAnimalStatus.Caption = "Status"
        Me.gcAnimalStatus.ColumnEdit = Me.riLookUpEditAnimalStatus
        Me.gcAnimalStatus.FieldName = "tbl_AnimalStatus"
        Me.gcAnimalStatus.Name = "gcAnimalStatus"
        Me.gcAnimalStatus.Visible = True
        Me.gcAnimalStatus.VisibleIndex = 12
        Me.gcAnimalStatus.Width = 98
        '
        'riLookUpEditAnimalStatus
        '
        Me.riLookUpEditAnimalStatus.AutoHeight = False
        Me.riLookUpEditAnimalStatus.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.riLookUpEditAnimalStatus.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("col_LocalizedStatus", "Status", 119, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)})
        Me.riLookUpEditAnimalStatus.DataSource = Me.bsAnimalStatus
        Me.riLookUpEditAnimalStatus.DisplayMember = "col_LocalizedStatus"
        Me.riLookUpEditAnimalStatus.Name = "riLookUpEditAnimalStatus"
        Me.riLookUpEditAnimalStatus.NullText = " "
        '
        'bsAnimalStatus
        '
        Me.bsAnimalStatus.AllowNew = False
        Me.bsAnimalStatus.DataSource = GetType(Torritix.Data.tbl_AnimalStatus)
        '
        'gcAnimalIDChipNo
        '
        Me.gcAnimalIDChipNo.Caption = "Chip No"
        Me.gcAnimalIDChipNo.ColumnEdit = Me.riButtonEditChipNo
        Me.gcAnimalIDChipNo.FieldName = "col_IDChipNo"
        Me.gcAnimalIDChipNo.Name = "gcAnimalIDChipNo"
        Me.gcAnimalIDChipNo.Visible = True
        Me.gcAnimalIDChipNo.VisibleIndex = 10
        Me.gcAnimalIDChipNo.Width = 98
        '
        'riButtonEditChipNo
        '
        Me.riButtonEditChipNo.AutoHeight = False
        Me.riButtonEditChipNo.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.riButtonEditChipNo.Name = "riButtonEditChipNo"
        '
        'gcAnimalOtherPayor
        '
        Me.gcAnimalOtherPayor.Caption = "Other Payor"
        Me.gcAnimalOtherPayor.ColumnEdit = Me.riLookUpEditAnimalOtherPayor
        Me.gcAnimalOtherPayor.FieldName = "tbl_Customer1"
        Me.gcAnimalOtherPayor.Name = "gcAnimalOtherPayor"
        Me.gcAnimalOtherPayor.Visible = True
        Me.gcAnimalOtherPayor.VisibleIndex = 13
        Me.gcAnimalOtherPayor.Width = 109
        '
        'riLookUpEditAnimalOtherPayor
        '
        Me.riLookUpEditAnimalOtherPayor.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[False]
        Me.riLookUpEditAnimalOtherPayor.AutoHeight = False
        Me.riLookUpEditAnimalOtherPayor.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.riLookUpEditAnimalOtherPayor.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("col_Customer", "Other Payor", 75, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Near)})
        Me.riLookUpEditAnimalOtherPayor.DataSource = Me.bsOtherPayor
        Me.riLookUpEditAnimalOtherPayor.DisplayMember = "col_Customer"
        Me.riLookUpEditAnimalOtherPayor.Name = "riLookUpEditAnimalOtherPayor"
        Me.riLookUpEditAnimalOtherPayor.NullText = " "
        Me.riLookUpEditAnimalOtherPayor.ReadOnly = True
        '
        'bsOtherPayor
        '
        Me.bsOtherPayor.AllowNew = False
        Me.bsOtherPayor.DataSource = GetType(Torritix.Data.tbl_Customer)
        '
        'gcAnimalInsuranceCompany
        '
        Me.gcAnimalInsuranceCompany.Caption = "Insurer"
        Me.gcAnimalInsuranceCompany.ColumnEdit = Me.riLookUpEditAnimalInsuranceCompany
        Me.gcAnimalInsuranceCompany.FieldName = "tbl_InsuranceCompany"
        Me.gcAnimalInsuranceCompany.Name = "gcAnimalInsuranceCompany"
        Me.gcAnimalInsuranceCompany.Visible = True
        Me.gcAnimalInsuranceCompany.VisibleIndex = 14
        Me.gcAnimalInsuranceCompany.Width = 181
        '
        'riLookUpEditAnimalInsuranceCompany
        '
        Me.riLookUpEditAnimalInsuranceCompany.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[False]
        Me.riLookUpEditAnimalInsuranceCompany.AutoHeight = False
        Me.riLookUpEditAnimalInsuranceCompany.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.riLookUpEditAnimalInsuranceCompany.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("tbl_Customer.col_Customer", "Company", 75, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)})
        Me.riLookUpEditAnimalInsuranceCompany.DataSource = Me.bsAnimalInsuranceCompany
        Me.riLookUpEditAnimalInsuranceCompany.DisplayMember = "tbl_Customer.col_Customer"
        Me.riLookUpEditAnimalInsuranceCompany.Name = "riLookUpEditAnimalInsuranceCompany"
        Me.riLookUpEditAnimalInsuranceCompany.NullText = " "
        Me.riLookUpEditAnimalInsuranceCompany.ReadOnly = True
        '
        'bsAnimalInsuranceCompany
        '
        Me.bsAnimalInsuranceCompany.AllowNew = False
        Me.bsAnimalInsuranceCompany.DataSource = GetType(Torritix.Data.tbl_InsuranceCompany)
        '
        'Col_IsGoldCustomerCheckEdit
        '
        Me.Col_IsGoldCustomerCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.bsCustomer, "col_IsGoldCustomer", True))
        Me.Col_IsGoldCustomerCheckEdit.Location = New System.Drawing.Point(1149, 372)
        Me.Col_IsGoldCustomerCheckEdit.MenuManager = Me.BarManager1
        Me.Col_IsGoldCustomerCheckEdit.Name = "Col_IsGoldCustomerCheckEdit"
        Me.Col_IsGoldCustomerCheckEdit.Properties.Caption = "Gold Customer!"
        Me.Col_IsGoldCustomerCheckEdit.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Style16
        Me.Col_IsGoldCustomerCheckEdit.Properties.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked
        Me.Col_IsGoldCustomerCheckEdit.Properties.PictureChecked = My.Resources.Resources.realvista_business_trophy_16
        Me.Col_IsGoldCustomerCheckEdit.Properties.ReadOnly = True
        Me.Col_IsGoldCustomerCheckEdit.Properties.ValueChecked = 1
        Me.Col_IsGoldCustomerCheckEdit.Properties.ValueUnchecked = 0
        Me.Col_IsGoldCustomerCheckEdit.Size = New System.Drawing.Size(228, 20)
        Me.Col_IsGoldCustomerCheckEdit.StyleController = Me.LayoutControlCustomer
        Me.Col_IsGoldCustomerCheckEdit.TabIndex = 27
        Me.Col_IsGoldCustomerCheckEdit.TabStop = False
        '
        'Col_IsAllowedCreditRadioGroup
        '
        Me.Col_IsAllowedCreditRadioGroup.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.bsCustomer, "col_IsAllowedCredit", True))
        Me.Col_IsAllowedCreditRadioGroup.EnterMoveNextControl = True
        Me.Col_IsAllowedCreditRadioGroup.Location = New System.Drawing.Point(1229, 323)
        Me.Col_IsAllowedCreditRadioGroup.MenuManager = Me.BarManager1
        Me.Col_IsAllowedCreditRadioGroup.Name = "Col_IsAllowedCreditRadioGroup"
        Me.Col_IsAllowedCreditRadioGroup.Properties.AppearanceFocused.BackColor = System.Drawing.Color.Yellow
        Me.Col_IsAllowedCreditRadioGroup.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.Col_IsAllowedCreditRadioGroup.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(1, "Allow"), New DevExpress.XtraEditors.Controls.RadioGroupItem(0, "Deny")})
        Me.Col_IsAllowedCreditRadioGroup.Size = New System.Drawing.Size(148, 25)
        Me.Col_IsAllowedCreditRadioGroup.StyleController = Me.LayoutControlCustomer
        Me.Col_IsAllowedCreditRadioGroup.TabIndex = 18
        '
        'Col_IsUsingSMSAsCommunicationCheckEdit
        '
        Me.Col_IsUsingSMSAsCommunicationCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.bsCustomer, "col_IsUsingSMSAsCommunication", True))
        Me.Col_IsUsingSMSAsCommunicationCheckEdit.EditValue = 0
        Me.Col_IsUsingSMSAsCommunicationCheckEdit.EnterMoveNextControl = True
        Me.Col_IsUsingSMSAsCommunicationCheckEdit.Location = New System.Drawing.Point(1311, 140)
        Me.Col_IsUsingSMSAsCommunicationCheckEdit.MenuManager = Me.BarManager1
        Me.Col_IsUsingSMSAsCommunicationCheckEdit.Name = "Col_IsUsingSMSAsCommunicationCheckEdit"
        Me.Col_IsUsingSMSAsCommunicationCheckEdit.Properties.AppearanceFocused.BackColor = System.Drawing.Color.Yellow
        Me.Col_IsUsingSMSAsCommunicationCheckEdit.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.Col_IsUsingSMSAsCommunicationCheckEdit.Properties.Caption = "SMS"
        Me.Col_IsUsingSMSAsCommunicationCheckEdit.Properties.ValueChecked = 1
        Me.Col_IsUsingSMSAsCommunicationCheckEdit.Properties.ValueUnchecked = 0
        Me.Col_IsUsingSMSAsCommunicationCheckEdit.Size = New System.Drawing.Size(66, 19)
        Me.Col_IsUsingSMSAsCommunicationCheckEdit.StyleController = Me.LayoutControlCustomer
        Me.Col_IsUsingSMSAsCommunicationCheckEdit.TabIndex = 15
        '
        'Col_IsUsingLetterAsCommunicationCheckEdit
        '
        Me.Col_IsUsingLetterAsCommunicationCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.bsCustomer, "col_IsUsingLetterAsCommunication", True))
        Me.Col_IsUsingLetterAsCommunicationCheckEdit.EditValue = 0
        Me.Col_IsUsingLetterAsCommunicationCheckEdit.EnterMoveNextControl = True
        Me.Col_IsUsingLetterAsCommunicationCheckEdit.Location = New System.Drawing.Point(1229, 140)
        Me.Col_IsUsingLetterAsCommunicationCheckEdit.MenuManager = Me.BarManager1
        Me.Col_IsUsingLetterAsCommunicationCheckEdit.Name = "Col_IsUsingLetterAsCommunicationCheckEdit"
        Me.Col_IsUsingLetterAsCommunicationCheckEdit.Properties.AppearanceFocused.BackColor = System.Drawing.Color.Yellow
        Me.Col_IsUsingLetterAsCommunicationCheckEdit.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.Col_IsUsingLetterAsCommunicationCheckEdit.Properties.Caption = "Letter"
        Me.Col_IsUsingLetterAsCommunicationCheckEdit.Properties.ValueChecked = 1
        Me.Col_IsUsingLetterAsCommunicationCheckEdit.Properties.ValueUnchecked = 0
        Me.Col_IsUsingLetterAsCommunicationCheckEdit.Size = New System.Drawing.Size(78, 19)
        Me.Col_IsUsingLetterAsCommunicationCheckEdit.StyleController = Me.LayoutControlCustomer
        Me.Col_IsUsingLetterAsCommunicationCheckEdit.TabIndex = 14
        '
        'Col_IsUsingEmailAsCommunicationCheckEdit
        '
        Me.Col_IsUsingEmailAsCommunicationCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.bsCustomer, "col_IsUsingEmailAsCommunication", True))
        Me.Col_IsUsingEmailAsCommunicationCheckEdit.EditValue = 0
        Me.Col_IsUsingEmailAsCommunicationCheckEdit.EnterMoveNextControl = True
        Me.Col_IsUsingEmailAsCommunicationCheckEdit.Location = New System.Drawing.Point(1149, 140)
        Me.Col_IsUsingEmailAsCommunicationCheckEdit.MenuManager = Me.BarManager1
        Me.Col_IsUsingEmailAsCommunicationCheckEdit.Name = "Col_IsUsingEmailAsCommunicationCheckEdit"
        Me.Col_IsUsingEmailAsCommunicationCheckEdit.Properties.AppearanceFocused.BackColor = System.Drawing.Color.Yellow
        Me.Col_IsUsingEmailAsCommunicationCheckEdit.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.Col_IsUsingEmailAsCommunicationCheckEdit.Properties.Caption = "E-mail"
        Me.Col_IsUsingEmailAsCommunicationCheckEdit.Properties.ValueChecked = 1
        Me.Col_IsUsingEmailAsCommunicationCheckEdit.Properties.ValueUnchecked = 0
        Me.Col_IsUsingEmailAsCommunicationCheckEdit.Size = New System.Drawing.Size(76, 19)
        Me.Col_IsUsingEmailAsCommunicationCheckEdit.StyleController = Me.LayoutControlCustomer
        Me.Col_IsUsingEmailAsCommunicationCheckEdit.TabIndex = 13
        '
        'Col_IsImportantMessageCheckEdit
        '
        Me.Col_IsImportantMessageCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.bsCustomer, "col_IsImportantMessage", True))
        Me.Col_IsImportantMessageCheckEdit.EditValue = 0
        Me.Col_IsImportantMessageCheckEdit.EnterMoveNextControl = True
        Me.Col_IsImportantMessageCheckEdit.Location = New System.Drawing.Point(1149, 218)
        Me.Col_IsImportantMessageCheckEdit.MenuManager = Me.BarManager1
        Me.Col_IsImportantMessageCheckEdit.Name = "Col_IsImportantMessageCheckEdit"
        Me.Col_IsImportantMessageCheckEdit.Properties.AppearanceFocused.BackColor = System.Drawing.Color.Yellow
        Me.Col_IsImportantMessageCheckEdit.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.Col_IsImportantMessageCheckEdit.Properties.Caption = "Important"
        Me.Col_IsImportantMessageCheckEdit.Properties.ValueChecked = 1
        Me.Col_IsImportantMessageCheckEdit.Properties.ValueUnchecked = 0
        Me.Col_IsImportantMessageCheckEdit.Size = New System.Drawing.Size(228, 19)
        Me.Col_IsImportantMessageCheckEdit.StyleController = Me.LayoutControlCustomer
        Me.Col_IsImportantMessageCheckEdit.TabIndex = 17
        '
        'Col_IsInActiveCheckEdit
        '
        Me.Col_IsInActiveCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.bsCustomer, "col_IsInActive", True))
        Me.Col_IsInActiveCheckEdit.EditValue = 0
        Me.Col_IsInActiveCheckEdit.EnterMoveNextControl = True
        Me.Col_IsInActiveCheckEdit.Location = New System.Drawing.Point(1149, 195)
        Me.Col_IsInActiveCheckEdit.MenuManager = Me.BarManager1
        Me.Col_IsInActiveCheckEdit.Name = "Col_IsInActiveCheckEdit"
        Me.Col_IsInActiveCheckEdit.Properties.AppearanceFocused.BackColor = System.Drawing.Color.Yellow
        Me.Col_IsInActiveCheckEdit.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.Col_IsInActiveCheckEdit.Properties.Caption = "Inactive"
        Me.Col_IsInActiveCheckEdit.Properties.ValueChecked = 1
        Me.Col_IsInActiveCheckEdit.Properties.ValueUnchecked = 0
        Me.Col_IsInActiveCheckEdit.Size = New System.Drawing.Size(228, 19)
        Me.Col_IsInActiveCheckEdit.StyleController = Me.LayoutControlCustomer
        Me.Col_IsInActiveCheckEdit.TabIndex = 16
        '
        'GridControlCustomerContactLogs
        '
        Me.GridControlCustomerContactLogs.DataSource = Me.bsContactLog
        Me.GridControlCustomerContactLogs.Location = New System.Drawing.Point(325, 262)
        Me.GridControlCustomerContactLogs.MainView = Me.GridViewContactLog
        Me.GridControlCustomerContactLogs.MenuManager = Me.BarManager1
        Me.GridControlCustomerContactLogs.Name = "GridControlCustomerContactLogs"
        Me.GridControlCustomerContactLogs.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.riLookUpEditLogContactType, Me.riTextEditLogValue})
        Me.GridControlCustomerContactLogs.ShowOnlyPredefinedDetails = True
        Me.GridControlCustomerContactLogs.Size = New System.Drawing.Size(805, 132)
        Me.GridControlCustomerContactLogs.TabIndex = 20
        Me.GridControlCustomerContactLogs.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewContactLog})
        '
        'bsContactLog
        '
        Me.bsContactLog.AllowNew = False
        Me.bsContactLog.DataMember = "tbl_CustomerContactLogs"
        Me.bsContactLog.DataSource = Me.bsCustomer
        '
        'GridViewContactLog
        '
        Me.GridViewContactLog.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gcLogRDate, Me.gcLogContactType, Me.gcLogContactValue, Me.gcLogSubject})
        Me.GridViewContactLog.GridControl = Me.GridControlCustomerContactLogs
        Me.GridViewContactLog.Name = "GridViewContactLog"
        Me.GridViewContactLog.OptionsBehavior.Editable = False
        Me.GridViewContactLog.OptionsBehavior.ReadOnly = True
        Me.GridViewContactLog.OptionsDetail.AllowZoomDetail = False
        Me.GridViewContactLog.OptionsDetail.EnableMasterViewMode = False
        Me.GridViewContactLog.OptionsDetail.ShowDetailTabs = False
        Me.GridViewContactLog.OptionsDetail.SmartDetailExpand = False
        Me.GridViewContactLog.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridViewContactLog.OptionsView.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowOnlyInEditor
        Me.GridViewContactLog.OptionsView.ShowDetailButtons = False
        Me.GridViewContactLog.OptionsView.ShowGroupPanel = False
        Me.GridViewContactLog.OptionsView.ShowHorizontalLines = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridViewContactLog.OptionsView.ShowIndicator = False
        Me.GridViewContactLog.OptionsView.ShowPreview = True
        Me.GridViewContactLog.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridViewContactLog.PreviewFieldName = "col_Text"
        Me.GridViewContactLog.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.gcLogRDate, DevExpress.Data.ColumnSortOrder.Descending)})
        Me.GridViewContactLog.SynchronizeClones = False
        '
        'gcLogRDate
        '
        Me.gcLogRDate.Caption = "Date"
        Me.gcLogRDate.FieldName = "col_RDate"
        Me.gcLogRDate.Name = "gcLogRDate"
        Me.gcLogRDate.OptionsColumn.AllowShowHide = False
        Me.gcLogRDate.OptionsColumn.ShowInCustomizationForm = False
        Me.gcLogRDate.Visible = True
        Me.gcLogRDate.VisibleIndex = 0
        Me.gcLogRDate.Width = 73
        '
        'gcLogContactType
        '
        Me.gcLogContactType.Caption = "Type"
        Me.gcLogContactType.ColumnEdit = Me.riLookUpEditLogContactType
        Me.gcLogContactType.FieldName = "col_ContactTypeID"
        Me.gcLogContactType.Name = "gcLogContactType"
        Me.gcLogContactType.OptionsColumn.AllowShowHide = False
        Me.gcLogContactType.OptionsColumn.ShowInCustomizationForm = False
        Me.gcLogContactType.Visible = True
        Me.gcLogContactType.VisibleIndex = 1
        Me.gcLogContactType.Width = 131
        '
        'riLookUpEditLogContactType
        '
        Me.riLookUpEditLogContactType.AutoHeight = False
        Me.riLookUpEditLogContactType.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.riLookUpEditLogContactType.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("LocalizedContactTypeName", "Type", 164, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)})
        Me.riLookUpEditLogContactType.DataSource = Me.bsContactType
        Me.riLookUpEditLogContactType.DisplayMember = "LocalizedContactTypeName"
        Me.riLookUpEditLogContactType.Name = "riLookUpEditLogContactType"
        Me.riLookUpEditLogContactType.NullText = " "
        Me.riLookUpEditLogContactType.ValueMember = "col_ID"
        '
        'bsContactType
        '
        Me.bsContactType.DataSource = GetType(Torritix.Data.tbl_ContactType)
        '
        'gcLogContactValue
        '
        Me.gcLogContactValue.Caption = "Value"
        Me.gcLogContactValue.ColumnEdit = Me.riTextEditLogValue
        Me.gcLogContactValue.FieldName = "col_ContactValue"
        Me.gcLogContactValue.Name = "gcLogContactValue"
        Me.gcLogContactValue.Visible = True
        Me.gcLogContactValue.VisibleIndex = 2
        Me.gcLogContactValue.Width = 181
        '
        'riTextEditLogValue
        '
        Me.riTextEditLogValue.AutoHeight = False
        Me.riTextEditLogValue.Name = "riTextEditLogValue"
        '
        'gcLogSubject
        '
        Me.gcLogSubject.Caption = "Subject"
        Me.gcLogSubject.FieldName = "col_Subject"
        Me.gcLogSubject.Name = "gcLogSubject"
        Me.gcLogSubject.Visible = True
        Me.gcLogSubject.VisibleIndex = 3
        Me.gcLogSubject.Width = 375
        '
        'GridControlContactsCustomer
        '
        Me.GridControlContactsCustomer.DataSource = Me.bsContactCustomer
        Me.GridControlContactsCustomer.Location = New System.Drawing.Point(325, 93)
        Me.GridControlContactsCustomer.MainView = Me.GridViewContactDetails
        Me.GridControlContactsCustomer.MenuManager = Me.BarManager1
        Me.GridControlContactsCustomer.Name = "GridControlContactsCustomer"
        Me.GridControlContactsCustomer.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.riLookUpEditContactType, Me.riTextEditContactValue, Me.riCheckEditSMS, Me.riMemoExEditComment, Me.RepositoryItemTextEdit1})
        Me.GridControlContactsCustomer.ShowOnlyPredefinedDetails = True
        Me.GridControlContactsCustomer.Size = New System.Drawing.Size(805, 135)
        Me.GridControlContactsCustomer.TabIndex = 12
        Me.GridControlContactsCustomer.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewContactDetails})
        '
        'bsContactCustomer
        '
        Me.bsContactCustomer.AllowNew = True
        Me.bsContactCustomer.DataMember = "tbl_ContactCustomers"
        Me.bsContactCustomer.DataSource = Me.bsCustomer
        '
        'GridViewContactDetails
        '
        Me.GridViewContactDetails.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gcContactType, Me.gcContactValue, Me.gcContactIsUsingSMS, Me.gcContactComment})
        Me.GridViewContactDetails.GridControl = Me.GridControlContactsCustomer
        Me.GridViewContactDetails.Name = "GridViewContactDetails"
        Me.GridViewContactDetails.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridViewContactDetails.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridViewContactDetails.OptionsDetail.AllowZoomDetail = False
        Me.GridViewContactDetails.OptionsDetail.EnableMasterViewMode = False
        Me.GridViewContactDetails.OptionsDetail.ShowDetailTabs = False
        Me.GridViewContactDetails.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridViewContactDetails.OptionsView.ShowDetailButtons = False
        Me.GridViewContactDetails.OptionsView.ShowGroupPanel = False
        Me.GridViewContactDetails.SynchronizeClones = False
        '
        'gcContactType
        '
        Me.gcContactType.Caption = "Contact Type"
        Me.gcContactType.ColumnEdit = Me.riLookUpEditContactType
        Me.gcContactType.FieldName = "tbl_ContactType"
        Me.gcContactType.Name = "gcContactType"
        Me.gcContactType.OptionsColumn.AllowShowHide = False
        Me.gcContactType.OptionsColumn.ShowInCustomizationForm = False
        Me.gcContactType.Visible = True
        Me.gcContactType.VisibleIndex = 0
        Me.gcContactType.Width = 122
        '
        'riLookUpEditContactType
        '
        Me.riLookUpEditContactType.AutoHeight = False
        Me.riLookUpEditContactType.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.riLookUpEditContactType.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("LocalizedContactTypeName", "Type", 164, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)})
        Me.riLookUpEditContactType.DataSource = Me.bsContactType
        Me.riLookUpEditContactType.DisplayMember = "LocalizedContactTypeName"
        Me.riLookUpEditContactType.Name = "riLookUpEditContactType"
        Me.riLookUpEditContactType.NullText = " "
        Me.riLookUpEditContactType.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoComplete
        '
        'gcContactValue
        '
        Me.gcContactValue.Caption = "Value"
        Me.gcContactValue.ColumnEdit = Me.riTextEditContactValue
        Me.gcContactValue.FieldName = "col_ContactValue"
        Me.gcContactValue.Name = "gcContactValue"
        Me.gcContactValue.OptionsColumn.AllowShowHide = False
        Me.gcContactValue.OptionsColumn.ShowInCustomizationForm = False
        Me.gcContactValue.Visible = True
        Me.gcContactValue.VisibleIndex = 1
        Me.gcContactValue.Width = 132
        '
        'riTextEditContactValue
        '
        Me.riTextEditContactValue.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.riTextEditContactValue.AutoHeight = False
        Me.riTextEditContactValue.Name = "riTextEditContactValue"
        Me.riTextEditContactValue.NullValuePrompt = "<Please Fill>"
        Me.riTextEditContactValue.NullValuePromptShowForEmptyValue = True
        '
        'gcContactIsUsingSMS
        '
        Me.gcContactIsUsingSMS.Caption = "SMS"
        Me.gcContactIsUsingSMS.ColumnEdit = Me.riCheckEditSMS
        Me.gcContactIsUsingSMS.FieldName = "col_IsUsingSMS"
        Me.gcContactIsUsingSMS.Name = "gcContactIsUsingSMS"
        Me.gcContactIsUsingSMS.Visible = True
        Me.gcContactIsUsingSMS.VisibleIndex = 2
        Me.gcContactIsUsingSMS.Width = 28
        '
        'riCheckEditSMS
        '
        Me.riCheckEditSMS.AutoHeight = False
        Me.riCheckEditSMS.Name = "riCheckEditSMS"
        Me.riCheckEditSMS.ValueChecked = 1
        Me.riCheckEditSMS.ValueUnchecked = 0
        '
        'gcContactComment
        '
        Me.gcContactComment.Caption = "Comment"
        Me.gcContactComment.FieldName = "col_Comment"
        Me.gcContactComment.Name = "gcContactComment"
        Me.gcContactComment.Visible = True
        Me.gcContactComment.VisibleIndex = 3
        Me.gcContactComment.Width = 462
        '
        'riMemoExEditComment
        '
        Me.riMemoExEditComment.AutoHeight = False
        Me.riMemoExEditComment.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.riMemoExEditComment.Name = "riMemoExEditComment"
        Me.riMemoExEditComment.ShowIcon = False
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'Col_CommentMemoEdit
        '
        Me.Col_CommentMemoEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.bsCustomer, "col_Comment", True))
        Me.Col_CommentMemoEdit.Location = New System.Drawing.Point(810, 34)
        Me.Col_CommentMemoEdit.MenuManager = Me.BarManager1
        Me.Col_CommentMemoEdit.Name = "Col_CommentMemoEdit"
        Me.Col_CommentMemoEdit.Properties.AppearanceFocused.BackColor = System.Drawing.Color.Yellow
        Me.Col_CommentMemoEdit.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.Col_CommentMemoEdit.Size = New System.Drawing.Size(311, 25)
        Me.Col_CommentMemoEdit.StyleController = Me.LayoutControlCustomer
        Me.Col_CommentMemoEdit.TabIndex = 21
        '
        'Col_SaleCommentMemoEdit
        '
        Me.Col_SaleCommentMemoEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.bsCustomer, "col_SaleComment", True))
        Me.Col_SaleCommentMemoEdit.Location = New System.Drawing.Point(414, 34)
        Me.Col_SaleCommentMemoEdit.MenuManager = Me.BarManager1
        Me.Col_SaleCommentMemoEdit.Name = "Col_SaleCommentMemoEdit"
        Me.Col_SaleCommentMemoEdit.Properties.AppearanceFocused.BackColor = System.Drawing.Color.Yellow
        Me.Col_SaleCommentMemoEdit.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.Col_SaleCommentMemoEdit.Size = New System.Drawing.Size(312, 25)
        Me.Col_SaleCommentMemoEdit.StyleController = Me.LayoutControlCustomer
        Me.Col_SaleCommentMemoEdit.TabIndex = 20
        '
        'Tbl_CustomerTypeLookUpEdit
        '
        Me.Tbl_CustomerTypeLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.bsCustomer, "tbl_CustomerType", True))
        Me.Tbl_CustomerTypeLookUpEdit.EnterMoveNextControl = True
        Me.Tbl_CustomerTypeLookUpEdit.Location = New System.Drawing.Point(99, 348)
        Me.Tbl_CustomerTypeLookUpEdit.MenuManager = Me.BarManager1
        Me.Tbl_CustomerTypeLookUpEdit.Name = "Tbl_CustomerTypeLookUpEdit"
        Me.Tbl_CustomerTypeLookUpEdit.Properties.AppearanceFocused.BackColor = System.Drawing.Color.Yellow
        Me.Tbl_CustomerTypeLookUpEdit.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.Tbl_CustomerTypeLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Tbl_CustomerTypeLookUpEdit.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("LocalizedCustomerTypeName", "Type", 172, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)})
        Me.Tbl_CustomerTypeLookUpEdit.Properties.DataSource = Me.bsCustomerType
        Me.Tbl_CustomerTypeLookUpEdit.Properties.DisplayMember = "LocalizedCustomerTypeName"
        Me.Tbl_CustomerTypeLookUpEdit.Properties.NullText = " "
        Me.Tbl_CustomerTypeLookUpEdit.Properties.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoComplete
        Me.Tbl_CustomerTypeLookUpEdit.Size = New System.Drawing.Size(207, 20)
        Me.Tbl_CustomerTypeLookUpEdit.StyleController = Me.LayoutControlCustomer
        Me.Tbl_CustomerTypeLookUpEdit.TabIndex = 10
        '
        'bsCustomerType
        '
        Me.bsCustomerType.AllowNew = False
        Me.bsCustomerType.DataSource = GetType(Torritix.Data.tbl_CustomerType)
        '
        'Col_OrgNumberTextEdit
        '
        Me.Col_OrgNumberTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.bsCustomer, "col_OrgNumber", True))
        Me.Col_OrgNumberTextEdit.EnterMoveNextControl = True
        Me.Col_OrgNumberTextEdit.Location = New System.Drawing.Point(99, 218)
        Me.Col_OrgNumberTextEdit.MenuManager = Me.BarManager1
        Me.Col_OrgNumberTextEdit.Name = "Col_OrgNumberTextEdit"
        Me.Col_OrgNumberTextEdit.Properties.AppearanceFocused.BackColor = System.Drawing.Color.Yellow
        Me.Col_OrgNumberTextEdit.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.Col_OrgNumberTextEdit.Size = New System.Drawing.Size(207, 20)
        Me.Col_OrgNumberTextEdit.StyleController = Me.LayoutControlCustomer
        Me.Col_OrgNumberTextEdit.TabIndex = 6
        '
        'Col_PersonalNumberTextEdit
        '
        Me.Col_PersonalNumberTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.bsCustomer, "col_PersonalNumber", True))
        Me.Col_PersonalNumberTextEdit.EnterMoveNextControl = True
        Me.Col_PersonalNumberTextEdit.Location = New System.Drawing.Point(99, 194)
        Me.Col_PersonalNumberTextEdit.MenuManager = Me.BarManager1
        Me.Col_PersonalNumberTextEdit.Name = "Col_PersonalNumberTextEdit"
        Me.Col_PersonalNumberTextEdit.Properties.AppearanceFocused.BackColor = System.Drawing.Color.Yellow
        Me.Col_PersonalNumberTextEdit.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.Col_PersonalNumberTextEdit.Size = New System.Drawing.Size(207, 20)
        Me.Col_PersonalNumberTextEdit.StyleController = Me.LayoutControlCustomer
        Me.Col_PersonalNumberTextEdit.TabIndex = 5
        '
        'Tbl_ZipCodeLookUpEdit
        '
        Me.Tbl_ZipCodeLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.bsCustomer, "tbl_ZipCode", True))
        Me.Tbl_ZipCodeLookUpEdit.EnterMoveNextControl = True
        Me.Tbl_ZipCodeLookUpEdit.Location = New System.Drawing.Point(99, 290)
        Me.Tbl_ZipCodeLookUpEdit.MenuManager = Me.BarManager1
        Me.Tbl_ZipCodeLookUpEdit.Name = "Tbl_ZipCodeLookUpEdit"
        Me.Tbl_ZipCodeLookUpEdit.Properties.AppearanceFocused.BackColor = System.Drawing.Color.Yellow
        Me.Tbl_ZipCodeLookUpEdit.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.Tbl_ZipCodeLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Tbl_ZipCodeLookUpEdit.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("col_ZipCodeCity", "Postal Code", 106, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)})
        Me.Tbl_ZipCodeLookUpEdit.Properties.DataSource = Me.bsCustomerPostalCode
        Me.Tbl_ZipCodeLookUpEdit.Properties.DisplayMember = "col_ZipCodeCity"
        Me.Tbl_ZipCodeLookUpEdit.Properties.NullText = " "
        Me.Tbl_ZipCodeLookUpEdit.Properties.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoComplete
        Me.Tbl_ZipCodeLookUpEdit.Size = New System.Drawing.Size(207, 20)
        Me.Tbl_ZipCodeLookUpEdit.StyleController = Me.LayoutControlCustomer
        Me.Tbl_ZipCodeLookUpEdit.TabIndex = 9
        '
        'bsCustomerPostalCode
        '
        Me.bsCustomerPostalCode.AllowNew = False
        Me.bsCustomerPostalCode.DataSource = GetType(Torritix.Data.tbl_ZipCode)
        '
        'Col_AddressTextEdit
        '
        Me.Col_AddressTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.bsCustomer, "col_Address", True))
        Me.Col_AddressTextEdit.EnterMoveNextControl = True
        Me.Col_AddressTextEdit.Location = New System.Drawing.Point(99, 266)
        Me.Col_AddressTextEdit.MenuManager = Me.BarManager1
        Me.Col_AddressTextEdit.Name = "Col_AddressTextEdit"
        Me.Col_AddressTextEdit.Properties.AppearanceFocused.BackColor = System.Drawing.Color.Yellow
        Me.Col_AddressTextEdit.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.Col_AddressTextEdit.Size = New System.Drawing.Size(207, 20)
        Me.Col_AddressTextEdit.StyleController = Me.LayoutControlCustomer
        Me.Col_AddressTextEdit.TabIndex = 8
        '
        'Col_VisitAddressTextEdit
        '
        Me.Col_VisitAddressTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.bsCustomer, "col_VisitAddress", True))
        Me.Col_VisitAddressTextEdit.EnterMoveNextControl = True
        Me.Col_VisitAddressTextEdit.Location = New System.Drawing.Point(99, 242)
        Me.Col_VisitAddressTextEdit.MenuManager = Me.BarManager1
        Me.Col_VisitAddressTextEdit.Name = "Col_VisitAddressTextEdit"
        Me.Col_VisitAddressTextEdit.Properties.AppearanceFocused.BackColor = System.Drawing.Color.Yellow
        Me.Col_VisitAddressTextEdit.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.Col_VisitAddressTextEdit.Size = New System.Drawing.Size(207, 20)
        Me.Col_VisitAddressTextEdit.StyleController = Me.LayoutControlCustomer
        Me.Col_VisitAddressTextEdit.TabIndex = 7
        '
        'Col_LastNameTextEdit
        '
        Me.Col_LastNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.bsCustomer, "col_LastName", True))
        Me.Col_LastNameTextEdit.EnterMoveNextControl = True
        Me.Col_LastNameTextEdit.Location = New System.Drawing.Point(99, 118)
        Me.Col_LastNameTextEdit.MenuManager = Me.BarManager1
        Me.Col_LastNameTextEdit.Name = "Col_LastNameTextEdit"
        Me.Col_LastNameTextEdit.Properties.AppearanceFocused.BackColor = System.Drawing.Color.Yellow
        Me.Col_LastNameTextEdit.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.Col_LastNameTextEdit.Size = New System.Drawing.Size(207, 20)
        Me.Col_LastNameTextEdit.StyleController = Me.LayoutControlCustomer
        Me.Col_LastNameTextEdit.TabIndex = 2
        '
        'Col_FirstNameTextEdit
        '
        Me.Col_FirstNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.bsCustomer, "col_FirstName", True))
        Me.Col_FirstNameTextEdit.EnterMoveNextControl = True
        Me.Col_FirstNameTextEdit.Location = New System.Drawing.Point(99, 94)
        Me.Col_FirstNameTextEdit.MenuManager = Me.BarManager1
        Me.Col_FirstNameTextEdit.Name = "Col_FirstNameTextEdit"
        Me.Col_FirstNameTextEdit.Properties.AppearanceFocused.BackColor = System.Drawing.Color.Yellow
        Me.Col_FirstNameTextEdit.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.Col_FirstNameTextEdit.Size = New System.Drawing.Size(207, 20)
        Me.Col_FirstNameTextEdit.StyleController = Me.LayoutControlCustomer
        Me.Col_FirstNameTextEdit.TabIndex = 1
        '
        'Col_UDateDateEdit
        '
        Me.Col_UDateDateEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.bsCustomer, "col_UDate", True))
        Me.Col_UDateDateEdit.EditValue = Nothing
        Me.Col_UDateDateEdit.Location = New System.Drawing.Point(1229, 84)
        Me.Col_UDateDateEdit.MenuManager = Me.BarManager1
        Me.Col_UDateDateEdit.MinimumSize = New System.Drawing.Size(0, 20)
        Me.Col_UDateDateEdit.Name = "Col_UDateDateEdit"
        Me.Col_UDateDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.Col_UDateDateEdit.Properties.ReadOnly = True
        Me.Col_UDateDateEdit.Properties.ShowDropDown = DevExpress.XtraEditors.Controls.ShowDropDown.Never
        Me.Col_UDateDateEdit.Size = New System.Drawing.Size(148, 20)
        Me.Col_UDateDateEdit.StyleController = Me.LayoutControlCustomer
        Me.Col_UDateDateEdit.TabIndex = 24
        Me.Col_UDateDateEdit.TabStop = False
        Me.Col_UDateDateEdit.Tag = "ReadOnly"
        '
        'Col_RDateDateEdit
        '
        Me.Col_RDateDateEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.bsCustomer, "col_RDate", True))
        Me.Col_RDateDateEdit.EditValue = Nothing
        Me.Col_RDateDateEdit.Location = New System.Drawing.Point(1229, 60)
        Me.Col_RDateDateEdit.MenuManager = Me.BarManager1
        Me.Col_RDateDateEdit.MinimumSize = New System.Drawing.Size(0, 20)
        Me.Col_RDateDateEdit.Name = "Col_RDateDateEdit"
        Me.Col_RDateDateEdit.Properties.AllowMouseWheel = False
        Me.Col_RDateDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.Col_RDateDateEdit.Properties.ReadOnly = True
        Me.Col_RDateDateEdit.Properties.ShowDropDown = DevExpress.XtraEditors.Controls.ShowDropDown.Never
        Me.Col_RDateDateEdit.Size = New System.Drawing.Size(148, 20)
        Me.Col_RDateDateEdit.StyleController = Me.LayoutControlCustomer
        Me.Col_RDateDateEdit.TabIndex = 23
        Me.Col_RDateDateEdit.TabStop = False
        Me.Col_RDateDateEdit.Tag = "ReadOnly"
        '
        'Col_IDTextEdit
        '
        Me.Col_IDTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.bsCustomer, "col_ID", True))
        Me.Col_IDTextEdit.Location = New System.Drawing.Point(1229, 36)
        Me.Col_IDTextEdit.MenuManager = Me.BarManager1
        Me.Col_IDTextEdit.Name = "Col_IDTextEdit"
        Me.Col_IDTextEdit.Properties.AllowMouseWheel = False
        Me.Col_IDTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.Col_IDTextEdit.Properties.NullText = "New"
        Me.Col_IDTextEdit.Properties.ReadOnly = True
        Me.Col_IDTextEdit.Size = New System.Drawing.Size(148, 20)
        Me.Col_IDTextEdit.StyleController = Me.LayoutControlCustomer
        Me.Col_IDTextEdit.TabIndex = 22
        Me.Col_IDTextEdit.TabStop = False
        Me.Col_IDTextEdit.Tag = "ReadOnly"
        '
        'Col_BirthDateDateEdit
        '
        Me.Col_BirthDateDateEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.bsCustomer, "col_BirthDate", True))
        Me.Col_BirthDateDateEdit.EditValue = System.Drawing.Color.Empty
        Me.Col_BirthDateDateEdit.Location = New System.Drawing.Point(99, 166)
        Me.Col_BirthDateDateEdit.MenuManager = Me.BarManager1
        Me.Col_BirthDateDateEdit.Name = "Col_BirthDateDateEdit"
        Me.Col_BirthDateDateEdit.Properties.AppearanceFocused.BackColor = System.Drawing.Color.Yellow
        Me.Col_BirthDateDateEdit.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.Col_BirthDateDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Col_BirthDateDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Col_BirthDateDateEdit.Size = New System.Drawing.Size(207, 20)
        Me.Col_BirthDateDateEdit.StyleController = Me.LayoutControlCustomer
        Me.Col_BirthDateDateEdit.TabIndex = 4
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroupAnimals, Me.LayoutControlGroupContactLog, Me.SimpleSeparator2, Me.SimpleSeparator3, Me.LayoutControlGroupRegistration, Me.LayoutControlGroupEconomic, Me.LayoutControlGroupSearch, Me.LayoutControlGroupNotes, Me.LayoutControlGroupContactDetails, Me.LayoutControlGroupCharacteristics, Me.LayoutControlGroupPersonal, Me.LayoutControlGroupStatus, Me.LayoutControlGroupCommunication})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(1396, 630)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroupAnimals
        '
        Me.LayoutControlGroupAnimals.CaptionImage = My.Resources.Resources.sophistique_computergadgets_robotic_pet_16
        Me.LayoutControlGroupAnimals.CustomizationFormText = "Animals"
        Me.LayoutControlGroupAnimals.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem18})
        Me.LayoutControlGroupAnimals.Location = New System.Drawing.Point(0, 396)
        Me.LayoutControlGroupAnimals.Name = "LayoutControlGroupAnimals"
        Me.LayoutControlGroupAnimals.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroupAnimals.Size = New System.Drawing.Size(1386, 222)
        Me.LayoutControlGroupAnimals.Text = "Animals:"
        '
        'LayoutControlItem18
        '
        Me.LayoutControlItem18.Control = Me.GridControlCustomerAnimals
        Me.LayoutControlItem18.CustomizationFormText = "Animals:"
        Me.LayoutControlItem18.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem18.Name = "LayoutControlItem18"
        Me.LayoutControlItem18.Size = New System.Drawing.Size(1380, 192)
        Me.LayoutControlItem18.Text = "Animals:"
        Me.LayoutControlItem18.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem18.TextVisible = False
        '
        'LayoutControlGroupContactLog
        '
        Me.LayoutControlGroupContactLog.CaptionImage = My.Resources.Resources.realvista_mobile_log_16
        Me.LayoutControlGroupContactLog.CustomizationFormText = "LayoutControlGroupContactLog"
        Me.LayoutControlGroupContactLog.ExpandButtonMode = DevExpress.Utils.Controls.ExpandButtonMode.Inverted
        Me.LayoutControlGroupContactLog.ExpandButtonVisible = True
        Me.LayoutControlGroupContactLog.ExpandOnDoubleClick = True
        Me.LayoutControlGroupContactLog.HeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.LayoutControlGroupContactLog.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem17})
        Me.LayoutControlGroupContactLog.Location = New System.Drawing.Point(315, 228)
        Me.LayoutControlGroupContactLog.Name = "LayoutControlGroupContactLog"
        Me.LayoutControlGroupContactLog.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroupContactLog.Size = New System.Drawing.Size(815, 166)
        Me.LayoutControlGroupContactLog.Text = "Contact Log:"
        '
        'LayoutControlItem17
        '
        Me.LayoutControlItem17.Control = Me.GridControlCustomerContactLogs
        Me.LayoutControlItem17.CustomizationFormText = "Contact Log:"
        Me.LayoutControlItem17.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem17.Name = "LayoutControlItem17"
        Me.LayoutControlItem17.Size = New System.Drawing.Size(809, 136)
        Me.LayoutControlItem17.Text = "Contact Log:"
        Me.LayoutControlItem17.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem17.TextVisible = False
        '
        'SimpleSeparator2
        '
        Me.SimpleSeparator2.AllowHotTrack = False
        Me.SimpleSeparator2.CustomizationFormText = "SimpleSeparator2"
        Me.SimpleSeparator2.Location = New System.Drawing.Point(0, 618)
        Me.SimpleSeparator2.Name = "SimpleSeparator2"
        Me.SimpleSeparator2.Size = New System.Drawing.Size(1386, 2)
        '
        'SimpleSeparator3
        '
        Me.SimpleSeparator3.AllowHotTrack = False
        Me.SimpleSeparator3.CustomizationFormText = "SimpleSeparator3"
        Me.SimpleSeparator3.Location = New System.Drawing.Point(0, 394)
        Me.SimpleSeparator3.Name = "SimpleSeparator3"
        Me.SimpleSeparator3.Size = New System.Drawing.Size(1386, 2)
        '
        'LayoutControlGroupRegistration
        '
        Me.LayoutControlGroupRegistration.CaptionImage = My.Resources.Resources.realvista_networking_user_id_16
        Me.LayoutControlGroupRegistration.CustomizationFormText = "LayoutControlGroup2"
        Me.LayoutControlGroupRegistration.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2, Me.LayoutControlItem4, Me.LayoutControlItem3})
        Me.LayoutControlGroupRegistration.Location = New System.Drawing.Point(1130, 0)
        Me.LayoutControlGroupRegistration.Name = "LayoutControlGroupRegistration"
        Me.LayoutControlGroupRegistration.Padding = New DevExpress.XtraLayout.Utils.Padding(9, 9, 2, 2)
        Me.LayoutControlGroupRegistration.Size = New System.Drawing.Size(256, 106)
        Me.LayoutControlGroupRegistration.Text = "Registration:"
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.Col_IDTextEdit
        Me.LayoutControlItem2.CustomizationFormText = "Customer ID:"
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(0, 24)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(134, 24)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(232, 24)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.Text = "Customer ID:"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(77, 13)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.Col_UDateDateEdit
        Me.LayoutControlItem4.CustomizationFormText = "Updated:"
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem4.MaxSize = New System.Drawing.Size(0, 24)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(134, 24)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(232, 24)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.Text = "Updated:"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(77, 13)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.Col_RDateDateEdit
        Me.LayoutControlItem3.CustomizationFormText = "Registered:"
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem3.MaxSize = New System.Drawing.Size(0, 24)
        Me.LayoutControlItem3.MinSize = New System.Drawing.Size(134, 24)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(232, 24)
        Me.LayoutControlItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem3.Text = "Registered:"
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(77, 13)
        '
        'LayoutControlGroupEconomic
        '
        Me.LayoutControlGroupEconomic.CaptionImage = My.Resources.Resources.clean_accounting_money_16
        Me.LayoutControlGroupEconomic.CustomizationFormText = "Dues And Payment Terms"
        Me.LayoutControlGroupEconomic.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItemGoldCustomer, Me.LayoutControlItemGoldCustomer, Me.LayoutControlItem27, Me.LayoutControlItem28, Me.LayoutControlItem24})
        Me.LayoutControlGroupEconomic.Location = New System.Drawing.Point(1130, 239)
        Me.LayoutControlGroupEconomic.Name = "LayoutControlGroupEconomic"
        Me.LayoutControlGroupEconomic.Padding = New DevExpress.XtraLayout.Utils.Padding(9, 9, 2, 2)
        Me.LayoutControlGroupEconomic.Size = New System.Drawing.Size(256, 155)
        Me.LayoutControlGroupEconomic.Text = "Dues And Payment  Terms"
        '
        'EmptySpaceItemGoldCustomer
        '
        Me.EmptySpaceItemGoldCustomer.AllowHotTrack = False
        Me.EmptySpaceItemGoldCustomer.CustomizationFormText = "EmptySpaceItem1"
        Me.EmptySpaceItemGoldCustomer.Location = New System.Drawing.Point(0, 77)
        Me.EmptySpaceItemGoldCustomer.Name = "EmptySpaceItemGoldCustomer"
        Me.EmptySpaceItemGoldCustomer.Size = New System.Drawing.Size(232, 20)
        Me.EmptySpaceItemGoldCustomer.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItemGoldCustomer
        '
        Me.LayoutControlItemGoldCustomer.Control = Me.Col_IsGoldCustomerCheckEdit
        Me.LayoutControlItemGoldCustomer.CustomizationFormText = "col Is Gold Customer:"
        Me.LayoutControlItemGoldCustomer.Location = New System.Drawing.Point(0, 97)
        Me.LayoutControlItemGoldCustomer.Name = "LayoutControlItemGoldCustomer"
        Me.LayoutControlItemGoldCustomer.Size = New System.Drawing.Size(232, 24)
        Me.LayoutControlItemGoldCustomer.Text = "col Is Gold Customer:"
        Me.LayoutControlItemGoldCustomer.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItemGoldCustomer.TextVisible = False
        Me.LayoutControlItemGoldCustomer.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControlItem27
        '
        Me.LayoutControlItem27.Control = Me.DueTextEdit
        Me.LayoutControlItem27.CustomizationFormText = "Due:"
        Me.LayoutControlItem27.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem27.MaxSize = New System.Drawing.Size(0, 24)
        Me.LayoutControlItem27.MinSize = New System.Drawing.Size(134, 24)
        Me.LayoutControlItem27.Name = "LayoutControlItem27"
        Me.LayoutControlItem27.Size = New System.Drawing.Size(232, 24)
        Me.LayoutControlItem27.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem27.Text = "Due:"
        Me.LayoutControlItem27.TextSize = New System.Drawing.Size(77, 13)
        '
        'LayoutControlItem28
        '
        Me.LayoutControlItem28.Control = Me.OverdueTextEdit
        Me.LayoutControlItem28.CustomizationFormText = "Overdue:"
        Me.LayoutControlItem28.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem28.MaxSize = New System.Drawing.Size(0, 24)
        Me.LayoutControlItem28.MinSize = New System.Drawing.Size(134, 24)
        Me.LayoutControlItem28.Name = "LayoutControlItem28"
        Me.LayoutControlItem28.Size = New System.Drawing.Size(232, 24)
        Me.LayoutControlItem28.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem28.Text = "Overdue:"
        Me.LayoutControlItem28.TextSize = New System.Drawing.Size(77, 13)
        '
        'LayoutControlItem24
        '
        Me.LayoutControlItem24.Control = Me.Col_IsAllowedCreditRadioGroup
        Me.LayoutControlItem24.CustomizationFormText = "Credit:"
        Me.LayoutControlItem24.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem24.MaxSize = New System.Drawing.Size(0, 29)
        Me.LayoutControlItem24.MinSize = New System.Drawing.Size(54, 29)
        Me.LayoutControlItem24.Name = "LayoutControlItem24"
        Me.LayoutControlItem24.Size = New System.Drawing.Size(232, 29)
        Me.LayoutControlItem24.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem24.Text = "Credit:"
        Me.LayoutControlItem24.TextSize = New System.Drawing.Size(77, 13)
        '
        'LayoutControlGroupSearch
        '
        Me.LayoutControlGroupSearch.CaptionImage = My.Resources.Resources.realvista_text_zoom_16
        Me.LayoutControlGroupSearch.CustomizationFormText = "Find Customer:"
        Me.LayoutControlGroupSearch.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1Search})
        Me.LayoutControlGroupSearch.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroupSearch.Name = "LayoutControlGroupSearch"
        Me.LayoutControlGroupSearch.Padding = New DevExpress.XtraLayout.Utils.Padding(9, 9, 2, 2)
        Me.LayoutControlGroupSearch.Size = New System.Drawing.Size(315, 58)
        Me.LayoutControlGroupSearch.Text = "Find Customer:"
        '
        'LayoutControlItem1Search
        '
        Me.LayoutControlItem1Search.Control = Me.SearchableGridLookUpEditCustomerSearch
        Me.LayoutControlItem1Search.CustomizationFormText = "Search"
        Me.LayoutControlItem1Search.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1Search.MaxSize = New System.Drawing.Size(0, 24)
        Me.LayoutControlItem1Search.MinSize = New System.Drawing.Size(96, 24)
        Me.LayoutControlItem1Search.Name = "LayoutControlItem1Search"
        Me.LayoutControlItem1Search.Size = New System.Drawing.Size(291, 24)
        Me.LayoutControlItem1Search.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem1Search.Text = "Search:"
        Me.LayoutControlItem1Search.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem1Search.TextSize = New System.Drawing.Size(37, 13)
        Me.LayoutControlItem1Search.TextToControlDistance = 5
        '
        'LayoutControlGroupNotes
        '
        Me.LayoutControlGroupNotes.CaptionImage = My.Resources.Resources.realvista_accounting_notes_16
        Me.LayoutControlGroupNotes.CustomizationFormText = "Notes:"
        Me.LayoutControlGroupNotes.ExpandButtonMode = DevExpress.Utils.Controls.ExpandButtonMode.Inverted
        Me.LayoutControlGroupNotes.ExpandOnDoubleClick = True
        Me.LayoutControlGroupNotes.HeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.LayoutControlGroupNotes.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem15, Me.LayoutControlItem16})
        Me.LayoutControlGroupNotes.Location = New System.Drawing.Point(315, 0)
        Me.LayoutControlGroupNotes.Name = "LayoutControlGroupNotes"
        Me.LayoutControlGroupNotes.Padding = New DevExpress.XtraLayout.Utils.Padding(9, 9, 0, 0)
        Me.LayoutControlGroupNotes.Size = New System.Drawing.Size(815, 59)
        Me.LayoutControlGroupNotes.Text = "Notes:"
        '
        'LayoutControlItem15
        '
        Me.LayoutControlItem15.Control = Me.Col_SaleCommentMemoEdit
        Me.LayoutControlItem15.CustomizationFormText = "Sales Comment:"
        Me.LayoutControlItem15.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem15.Name = "LayoutControlItem15"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(396, 29)
        Me.LayoutControlItem15.Text = "Sales Comment:"
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(77, 13)
        '
        'LayoutControlItem16
        '
        Me.LayoutControlItem16.Control = Me.Col_CommentMemoEdit
        Me.LayoutControlItem16.CustomizationFormText = "Comment:"
        Me.LayoutControlItem16.Location = New System.Drawing.Point(396, 0)
        Me.LayoutControlItem16.Name = "LayoutControlItem16"
        Me.LayoutControlItem16.Size = New System.Drawing.Size(395, 29)
        Me.LayoutControlItem16.Text = "Comment:"
        Me.LayoutControlItem16.TextSize = New System.Drawing.Size(77, 13)
        '
        'LayoutControlGroupContactDetails
        '
        Me.LayoutControlGroupContactDetails.CaptionImage = My.Resources.Resources.realvista_mailicons_contacts_16
        Me.LayoutControlGroupContactDetails.CustomizationFormText = "LayoutControlGroupContactDetails"
        Me.LayoutControlGroupContactDetails.ExpandButtonVisible = True
        Me.LayoutControlGroupContactDetails.HeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.LayoutControlGroupContactDetails.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1})
        Me.LayoutControlGroupContactDetails.Location = New System.Drawing.Point(315, 59)
        Me.LayoutControlGroupContactDetails.Name = "LayoutControlGroupContactDetails"
        Me.LayoutControlGroupContactDetails.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroupContactDetails.Size = New System.Drawing.Size(815, 169)
        Me.LayoutControlGroupContactDetails.Text = "Contact Details:"
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.GridControlContactsCustomer
        Me.LayoutControlItem1.CustomizationFormText = "Contact Details:"
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(809, 139)
        Me.LayoutControlItem1.Text = "Contact Details:"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlGroupCharacteristics
        '
        Me.LayoutControlGroupCharacteristics.CaptionImage = My.Resources.Resources.realvista_educationicons_veterinary_16
        Me.LayoutControlGroupCharacteristics.CustomizationFormText = "Characteristics:"
        Me.LayoutControlGroupCharacteristics.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem14, Me.LayoutControlItem26})
        Me.LayoutControlGroupCharacteristics.Location = New System.Drawing.Point(0, 312)
        Me.LayoutControlGroupCharacteristics.Name = "LayoutControlGroupCharacteristics"
        Me.LayoutControlGroupCharacteristics.Padding = New DevExpress.XtraLayout.Utils.Padding(9, 9, 2, 2)
        Me.LayoutControlGroupCharacteristics.Size = New System.Drawing.Size(315, 82)
        Me.LayoutControlGroupCharacteristics.Text = "Characteristics:"
        '
        'LayoutControlItem14
        '
        Me.LayoutControlItem14.Control = Me.Tbl_CustomerTypeLookUpEdit
        Me.LayoutControlItem14.CustomizationFormText = "Customer Type:"
        Me.LayoutControlItem14.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem14.MaxSize = New System.Drawing.Size(0, 24)
        Me.LayoutControlItem14.MinSize = New System.Drawing.Size(134, 24)
        Me.LayoutControlItem14.Name = "LayoutControlItem14"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(291, 24)
        Me.LayoutControlItem14.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem14.Text = "Customer Type:"
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(77, 13)
        '
        'LayoutControlItem26
        '
        Me.LayoutControlItem26.Control = Me.Col_StdUserIDLookUpEdit
        Me.LayoutControlItem26.CustomizationFormText = "Preferred Vet:"
        Me.LayoutControlItem26.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem26.MaxSize = New System.Drawing.Size(0, 24)
        Me.LayoutControlItem26.MinSize = New System.Drawing.Size(134, 24)
        Me.LayoutControlItem26.Name = "LayoutControlItem26"
        Me.LayoutControlItem26.Size = New System.Drawing.Size(291, 24)
        Me.LayoutControlItem26.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem26.Text = "Preferred Vet:"
        Me.LayoutControlItem26.TextSize = New System.Drawing.Size(77, 13)
        '
        'LayoutControlGroupPersonal
        '
        Me.LayoutControlGroupPersonal.CaptionImage = My.Resources.Resources.realvista_communications_profile_16
        Me.LayoutControlGroupPersonal.CustomizationFormText = "Personal Data:"
        Me.LayoutControlGroupPersonal.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem5, Me.LayoutControlItem6, Me.LayoutControlItem9, Me.LayoutControlItem10, Me.LayoutControlItemPID, Me.LayoutControlItem13, Me.LayoutControlItem25, Me.LayoutControlItem8, Me.LayoutControlItem7})
        Me.LayoutControlGroupPersonal.Location = New System.Drawing.Point(0, 58)
        Me.LayoutControlGroupPersonal.Name = "LayoutControlGroupPersonal"
        Me.LayoutControlGroupPersonal.Padding = New DevExpress.XtraLayout.Utils.Padding(9, 9, 2, 2)
        Me.LayoutControlGroupPersonal.Size = New System.Drawing.Size(315, 254)
        Me.LayoutControlGroupPersonal.Text = "Personal Data:"
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.Col_FirstNameTextEdit
        Me.LayoutControlItem5.CustomizationFormText = "First Name:"
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem5.MaxSize = New System.Drawing.Size(0, 24)
        Me.LayoutControlItem5.MinSize = New System.Drawing.Size(134, 24)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(291, 24)
        Me.LayoutControlItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem5.Text = "First Name:"
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(77, 13)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.Col_LastNameTextEdit
        Me.LayoutControlItem6.CustomizationFormText = "Last Name:"
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem6.MaxSize = New System.Drawing.Size(0, 24)
        Me.LayoutControlItem6.MinSize = New System.Drawing.Size(134, 24)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(291, 24)
        Me.LayoutControlItem6.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem6.Text = "Last Name:"
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(77, 13)
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.Tbl_ZipCodeLookUpEdit
        Me.LayoutControlItem9.CustomizationFormText = "Postal Code:"
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 196)
        Me.LayoutControlItem9.MaxSize = New System.Drawing.Size(0, 24)
        Me.LayoutControlItem9.MinSize = New System.Drawing.Size(134, 24)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(291, 24)
        Me.LayoutControlItem9.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem9.Text = "Postal Code:"
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(77, 13)
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.Col_BirthDateDateEdit
        Me.LayoutControlItem10.CustomizationFormText = "Born:"
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 72)
        Me.LayoutControlItem10.MinSize = New System.Drawing.Size(50, 25)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(291, 28)
        Me.LayoutControlItem10.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem10.Text = "Born:"
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(77, 13)
        '
        'LayoutControlItemPID
        '
        Me.LayoutControlItemPID.Control = Me.Col_PersonalNumberTextEdit
        Me.LayoutControlItemPID.CustomizationFormText = "PID nr:"
        Me.LayoutControlItemPID.Location = New System.Drawing.Point(0, 100)
        Me.LayoutControlItemPID.MaxSize = New System.Drawing.Size(0, 24)
        Me.LayoutControlItemPID.MinSize = New System.Drawing.Size(134, 24)
        Me.LayoutControlItemPID.Name = "LayoutControlItemPID"
        Me.LayoutControlItemPID.Size = New System.Drawing.Size(291, 24)
        Me.LayoutControlItemPID.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItemPID.Text = "PID nr:"
        Me.LayoutControlItemPID.TextSize = New System.Drawing.Size(77, 13)
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.Control = Me.Col_OrgNumberTextEdit
        Me.LayoutControlItem13.CustomizationFormText = "Org Number:"
        Me.LayoutControlItem13.Location = New System.Drawing.Point(0, 124)
        Me.LayoutControlItem13.MaxSize = New System.Drawing.Size(0, 24)
        Me.LayoutControlItem13.MinSize = New System.Drawing.Size(134, 24)
        Me.LayoutControlItem13.Name = "LayoutControlItem13"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(291, 24)
        Me.LayoutControlItem13.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem13.Text = "Org Number:"
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(77, 13)
        '
        'LayoutControlItem25
        '
        Me.LayoutControlItem25.Control = Me.Col_CustomerTextEdit
        Me.LayoutControlItem25.CustomizationFormText = "Customer:"
        Me.LayoutControlItem25.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem25.Name = "LayoutControlItem25"
        Me.LayoutControlItem25.Size = New System.Drawing.Size(291, 24)
        Me.LayoutControlItem25.Text = "Customer:"
        Me.LayoutControlItem25.TextSize = New System.Drawing.Size(77, 13)
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.Col_AddressTextEdit
        Me.LayoutControlItem8.CustomizationFormText = "Address:"
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 172)
        Me.LayoutControlItem8.MaxSize = New System.Drawing.Size(0, 24)
        Me.LayoutControlItem8.MinSize = New System.Drawing.Size(134, 24)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(291, 24)
        Me.LayoutControlItem8.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem8.Text = "Address:"
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(77, 13)
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.Col_VisitAddressTextEdit
        Me.LayoutControlItem7.CustomizationFormText = "Visit Address:"
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 148)
        Me.LayoutControlItem7.MaxSize = New System.Drawing.Size(0, 24)
        Me.LayoutControlItem7.MinSize = New System.Drawing.Size(134, 24)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(291, 24)
        Me.LayoutControlItem7.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem7.Text = "Visit Address:"
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(77, 13)
        '
        'LayoutControlGroupStatus
        '
        Me.LayoutControlGroupStatus.CaptionImage = My.Resources.Resources.realvista_communications_status_16
        Me.LayoutControlGroupStatus.CustomizationFormText = "Status:"
        Me.LayoutControlGroupStatus.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem19, Me.LayoutControlItem20})
        Me.LayoutControlGroupStatus.Location = New System.Drawing.Point(1130, 161)
        Me.LayoutControlGroupStatus.Name = "LayoutControlGroupStatus"
        Me.LayoutControlGroupStatus.Padding = New DevExpress.XtraLayout.Utils.Padding(9, 9, 0, 2)
        Me.LayoutControlGroupStatus.Size = New System.Drawing.Size(256, 78)
        Me.LayoutControlGroupStatus.Text = "Status:"
        '
        'LayoutControlItem19
        '
        Me.LayoutControlItem19.Control = Me.Col_IsInActiveCheckEdit
        Me.LayoutControlItem19.CustomizationFormText = "col Is In Active:"
        Me.LayoutControlItem19.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem19.Name = "LayoutControlItem19"
        Me.LayoutControlItem19.Size = New System.Drawing.Size(232, 23)
        Me.LayoutControlItem19.Text = "col Is In Active:"
        Me.LayoutControlItem19.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem19.TextVisible = False
        '
        'LayoutControlItem20
        '
        Me.LayoutControlItem20.Control = Me.Col_IsImportantMessageCheckEdit
        Me.LayoutControlItem20.CustomizationFormText = "col Is Important Message:"
        Me.LayoutControlItem20.Location = New System.Drawing.Point(0, 23)
        Me.LayoutControlItem20.Name = "LayoutControlItem20"
        Me.LayoutControlItem20.Size = New System.Drawing.Size(232, 23)
        Me.LayoutControlItem20.Text = "col Is Important Message:"
        Me.LayoutControlItem20.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem20.TextVisible = False
        '
        'LayoutControlGroupCommunication
        '
        Me.LayoutControlGroupCommunication.CaptionImage = My.Resources.Resources.realvista_projectmanagment_communications_16
        Me.LayoutControlGroupCommunication.CustomizationFormText = "Communication By:"
        Me.LayoutControlGroupCommunication.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem21, Me.LayoutControlItem22, Me.LayoutControlItem23})
        Me.LayoutControlGroupCommunication.Location = New System.Drawing.Point(1130, 106)
        Me.LayoutControlGroupCommunication.Name = "LayoutControlGroupCommunication"
        Me.LayoutControlGroupCommunication.Padding = New DevExpress.XtraLayout.Utils.Padding(9, 9, 0, 2)
        Me.LayoutControlGroupCommunication.Size = New System.Drawing.Size(256, 55)
        Me.LayoutControlGroupCommunication.Text = "Communication By:"
        '
        'LayoutControlItem21
        '
        Me.LayoutControlItem21.Control = Me.Col_IsUsingEmailAsCommunicationCheckEdit
        Me.LayoutControlItem21.CustomizationFormText = "col Is Using Email As Communication:"
        Me.LayoutControlItem21.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem21.Name = "LayoutControlItem21"
        Me.LayoutControlItem21.Size = New System.Drawing.Size(80, 23)
        Me.LayoutControlItem21.Text = "col Is Using Email As Communication:"
        Me.LayoutControlItem21.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem21.TextVisible = False
        '
        'LayoutControlItem22
        '
        Me.LayoutControlItem22.Control = Me.Col_IsUsingLetterAsCommunicationCheckEdit
        Me.LayoutControlItem22.CustomizationFormText = "col Is Using Letter As Communication:"
        Me.LayoutControlItem22.Location = New System.Drawing.Point(80, 0)
        Me.LayoutControlItem22.Name = "LayoutControlItem22"
        Me.LayoutControlItem22.Size = New System.Drawing.Size(82, 23)
        Me.LayoutControlItem22.Text = "col Is Using Letter As Communication:"
        Me.LayoutControlItem22.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem22.TextVisible = False
        '
        'LayoutControlItem23
        '
        Me.LayoutControlItem23.Control = Me.Col_IsUsingSMSAsCommunicationCheckEdit
        Me.LayoutControlItem23.CustomizationFormText = "col Is Using SMSAs Communication:"
        Me.LayoutControlItem23.Location = New System.Drawing.Point(162, 0)
        Me.LayoutControlItem23.Name = "LayoutControlItem23"
        Me.LayoutControlItem23.Size = New System.Drawing.Size(70, 23)
        Me.LayoutControlItem23.Text = "col Is Using SMSAs Communication:"
        Me.LayoutControlItem23.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem23.TextVisible = False
        '
        'DxErrorProvider1
        '
        Me.DxErrorProvider1.ContainerControl = Me
        Me.DxErrorProvider1.DataSource = Me.bsCustomer
        '
        'CustomerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1396, 652)
        Me.Controls.Add(Me.LayoutControlCustomer)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "CustomerForm"
        Me.Text = "Customer"
        CType(Me.LayoutControlCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControlCustomer.ResumeLayout(False)
        CType(Me.SearchableGridLookUpEditCustomerSearch.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsCustomerSearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchableGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OverdueTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DueTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Col_CustomerTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Col_StdUserIDLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsUser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlCustomerAnimals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsAnimals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewAnimals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riTextEditAnimalName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riLookUpEditAnimalSpecies, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsAnimalSpecies, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riLookUpEditAnimalBreed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsAnimalBreed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riLookUpEditAnimalGender, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsAnimalSex, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riLookUpEditAnimalColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsAnimalColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riSpinEditAnimalBornDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riLookUpEditAnimalStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsAnimalStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riButtonEditChipNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riLookUpEditAnimalOtherPayor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsOtherPayor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riLookUpEditAnimalInsuranceCompany, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsAnimalInsuranceCompany, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Col_IsGoldCustomerCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Col_IsAllowedCreditRadioGroup.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Col_IsUsingSMSAsCommunicationCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Col_IsUsingLetterAsCommunicationCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Col_IsUsingEmailAsCommunicationCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Col_IsImportantMessageCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Col_IsInActiveCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlCustomerContactLogs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsContactLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewContactLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riLookUpEditLogContactType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsContactType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riTextEditLogValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlContactsCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsContactCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewContactDetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riLookUpEditContactType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riTextEditContactValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riCheckEditSMS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riMemoExEditComment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Col_CommentMemoEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Col_SaleCommentMemoEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tbl_CustomerTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsCustomerType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Col_OrgNumberTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Col_PersonalNumberTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tbl_ZipCodeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsCustomerPostalCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Col_AddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Col_VisitAddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Col_LastNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Col_FirstNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Col_UDateDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Col_UDateDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Col_RDateDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Col_RDateDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Col_IDTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Col_BirthDateDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Col_BirthDateDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroupAnimals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroupContactLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleSeparator2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleSeparator3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroupRegistration, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroupEconomic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItemGoldCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemGoldCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroupSearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1Search, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroupNotes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroupContactDetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroupCharacteristics, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroupPersonal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemPID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroupStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroupCommunication, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
