Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraLayout
Imports DevExpress.XtraEditors

Partial Class Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'Připraví formulář pro vykreslení.
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.RibbonControl = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.ApplicationMenuMain = New DevExpress.XtraBars.Ribbon.ApplicationMenu()
        Me.BarButtonItemLoginLogOut = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemClose = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem3 = New DevExpress.XtraBars.BarSubItem()
        Me.BarButtonItemQuickSearchCustomer = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemQuickSearchAppointments = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemQuickSearchPatientRecords = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemQuickSearchSummons = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemQuickSearchReferrals = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemQuickSearchBills = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemQuickSearchEconomic = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemQuickSearchPrice = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemQuickSearchAdvanced = New DevExpress.XtraBars.BarButtonItem()
        Me.BarEditItemFindCommand = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemPopupContainerEditFindCommand = New DevExpress.XtraEditors.Repository.RepositoryItemPopupContainerEdit()
        Me.BarButtonItemAppointments = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemMedicalRecord = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemLabSchedule = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemImageDiagnostics = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemPrintLabels = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemPrepareSendSummons = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemSummonsOverview = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemSearchMedicalRecords = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemSearchSummons = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemSearchReferrals = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemMedicalRecordsSchema = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemMedicalRecordStatuses = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemDiagnoses = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemFreeTextTemplates = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemAnimalStatuses = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemMedicines = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemStandardUnits = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemMedicalRecordAttachments = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemImageDiagnosticsSettings = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemLabAdministration = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemBoxes = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemHospitalizationWork = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemRoster = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemCustomerRecords = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemCustomerSearch = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemMedicalRecordIcons = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemAnimalSpecies = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemRaces = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemAnimalColors = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemAnimalAutomaticInactivation = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemCustomerTypes = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemContactTypes = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemPostalCodes = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemAddresses = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemInsuranceCompanies = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemSendEmail = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemSendSMS = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemDataBackup = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemDataConnection = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemSystemSettings = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemSystemPeripherals = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemResetCustomLayout = New DevExpress.XtraBars.BarButtonItem()
        Me.BarMdiChildrenList = New DevExpress.XtraBars.BarMdiChildrenListItem()
        Me.BarSubItemAppearance = New DevExpress.XtraBars.BarSubItem()
        Me.SkinsLink = New DevExpress.XtraBars.BarLinkContainerItem()
        Me.BarButtonItemGallery = New DevExpress.XtraBars.BarButtonItem()
        Me.BarLinkContainerItemLanguages = New DevExpress.XtraBars.BarLinkContainerItem()
        Me.BarStaticItemConnection = New DevExpress.XtraBars.BarStaticItem()
        Me.BarStaticItemVersion = New DevExpress.XtraBars.BarStaticItem()
        Me.BarStaticItemTestMode = New DevExpress.XtraBars.BarStaticItem()
        Me.BarLinkContainerItemLayouts = New DevExpress.XtraBars.BarLinkContainerItem()
        Me.BarButtonItemArrangeCascade = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemArrangeTileHorizontal = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemArrangeTileVertical = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemFill = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemQuickPatientRecord = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemSales = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemQuickAppointments = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.BarLinkContainerItem2 = New DevExpress.XtraBars.BarLinkContainerItem()
        Me.BarLinkContainerItem3 = New DevExpress.XtraBars.BarLinkContainerItem()
        Me.BarButtonItemBilling = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemDefaultIntervals = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemPaymentsFromCustomers = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemAccountsReceivable = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemPaymentReminders = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemCashRegistryReconciliation = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemPrintInvoices = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemPaymentTerminal = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemAccountLedger = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemAccounts = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemCreditcard = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemOnReceiptInfo = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemVATGroups = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemAccountRelatedExport = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemMRPrices = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemMRPriceCollections = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemPriceGroups = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemDailyOverview = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemExportToAccounting = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemAccountingQueries = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemUsers = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemSummonsTypes = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemSummonsLetters = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemOrganizationStructure = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemAccessLog = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemTablesAndForms = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemChangelog = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemInternetLog = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem2 = New DevExpress.XtraBars.BarSubItem()
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemSearchPrice = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemArrangeCloseAllButActive = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemBillSearch = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemSaveCustomLayout = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemReportViewer = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemStockList = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemStockMovements = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemWarehouse = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemResetAllLayouts = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemPurchcaseOrders = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemSetupWizard = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemStockAtRisk = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemCostOfGoods = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItemWebServiceActivity = New DevExpress.XtraBars.BarStaticItem()
        Me.BarButtonItemQueryBuilder = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItemActiveControl = New DevExpress.XtraBars.BarStaticItem()
        Me.ApplicationStatusBarButtonGroup = New DevExpress.XtraBars.BarButtonGroup()
        Me.BarStaticItemTimeToOpenForm = New DevExpress.XtraBars.BarStaticItem()
        Me.BarButtonItemRolesAndAccess = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemDeliverDHP = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemDHPSearch = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemDHPValidationError = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemDHPGetDiagnosis = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemInternetService = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemAccountClients = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemShowAll = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemDisableNonAccessItems = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemAccessibleItemsOnly = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemMailMerge = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemAccountsReceivablesOverdue = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemKnowledgeBase = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonGlobalHelp = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemReconcilePayTerminal = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemPayTerminalTurnover = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemDailyOverview2 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemEconomicIndicators = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemAboutApplication = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemTorriTix = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemAppointmentSearch = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemGender = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemTrofast = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItemDownloadInProgress = New DevExpress.XtraBars.BarStaticItem()
        Me.BarButtonItemSpeedLogins = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemNovaSoft = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemSegmentationDesigner = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemLicenseRestrictionPackage = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemLanbetixShop = New DevExpress.XtraBars.BarButtonItem()
        Me.BarEditItemMarquee = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemMarqueeProgressBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar()
        Me.BarButtonItemPracticeAppointments = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemVisitAppointmentsSearch = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemPracticeInternetSync = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemPracticeFarmLog = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemVisit = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemVisitSearch = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemPracticeMobileSync = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemVisitOverview = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemSqlWizard = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemStorageTree = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemStockItem = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItemLicense = New DevExpress.XtraBars.BarStaticItem()
        Me.BarButtonItemSuppliers = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemPurcahseOrder = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemLablinkAdministration = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemInventoryImportWizard = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemBusinessRules = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemInventory = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemInventoryItemsReceiveForm = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemInventoryUnit = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemInventoryStockCount = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItemChangelogArchive = New DevExpress.XtraBars.BarStaticItem()
        Me.BarButtonItemInventoryAssemblyDisassemblyWizard = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItemIndexing = New DevExpress.XtraBars.BarStaticItem()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItemOyatel = New DevExpress.XtraBars.BarStaticItem()
        Me.BarButtonItemObservations = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemSetupStartInventory = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemPriceHeadlines = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemSetupInventory = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemConfigure = New DevExpress.XtraBars.BarButtonItem()
        Me.BarLinkContainerItemMdiChildren = New DevExpress.XtraBars.BarLinkContainerItem()
        Me.BarButtonItemResetQuickAccessBar = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItemPrintingNotice = New DevExpress.XtraBars.BarStaticItem()
        Me.BarButtonItemNewAssembly = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemNewDisassembly = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemMedAdminPricing = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemVetCTAccount = New DevExpress.XtraBars.BarButtonItem()
        Me.BarEditItemDownloadProgress = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemDownloadProgressBar = New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar()
        Me.BarButtonItemMerge = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItemZisson = New DevExpress.XtraBars.BarStaticItem()
        Me.BarButtonItemPrintMedicineLabels = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemSummonsHistory = New DevExpress.XtraBars.BarButtonItem()
        Me.BarMdiChildrenListItem1 = New DevExpress.XtraBars.BarMdiChildrenListItem()
        Me.BarButtonItem6 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemTelemedicine = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemMacroEditor = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemImportPayments = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemVisitOld = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemCustomKnowledgeBase = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemCashRegisters = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItemProfiler = New DevExpress.XtraBars.BarStaticItem()
        Me.BarButtonItemAnonymize = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemCreateHospitalisationPlanTemplate = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItemExportingNotice = New DevExpress.XtraBars.BarStaticItem()
        Me.BarButtonItemReceiptInvoiceExport = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemReceiptExport = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonConsentsSearch = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemConsentDesigner = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageBooking = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroupAppointments = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupRoster = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupPracticeAppointments = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageCustomer = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroupCustomerRecords = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupPracticeFarmLog = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupCommunications = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupSummons = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupReminderSettings = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupCustomerSettings = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupAnimalSettings = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageMedical = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroupPracticeVisit = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupMedicalRecord = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupPracticePhoneSync = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupMedication = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupLab = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupMedicalDHP = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupMedicalSettings = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupSettings = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageHospitality = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroupOverview = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupPlan = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupHospitalizationSettings = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupTemplates = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageSales = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroupSales = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupAccountsSetting = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupCashCount = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupEconomicPrices = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageAccounts = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroupEconomicReporting = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupEconomicAccountsReceivable = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupEconomicOverview = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupEconomicSettings = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageInventory = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroupInventoryProcure = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupInventory = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupInventoryAdmin = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupInventorySetup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageReports = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroupReports = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupQuery = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageKnowledgebase = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroupKnolwdgebase = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageUserSettings = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroupUICustomizations = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupAppearance = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupLanguage = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupMenuVisibility = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupPreferences = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageSettings = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroupBackup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupSystemSettings = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupUsers = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupDatabase = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupLogs = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.BarButtonItemQuickSearchLog = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroupAbout = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupSegmentation = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RepositoryItemLookUpEditSkinSelector = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.RepositoryItemPopupContainerEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemPopupContainerEdit()
        Me.RepositoryItemPopupContainerEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemPopupContainerEdit()
        Me.RepositoryItemDateEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.RibbonStatusBar = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
        Me.DockManager1 = New Torritix.Controls.ClickableDockManager()
        Me.hideContainerLeft = New DevExpress.XtraBars.Docking.AutoHideContainer()
        Me.DockPanelTasks = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockPanel3_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.DockPanelPatientRecords = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockPanel1_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.DockPanelBills = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockPanel2_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.DockPanelCustomerSearch = New DevExpress.XtraBars.Docking.DockPanel()
        Me.ControlContainer1 = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.AlertControl1 = New DevExpress.XtraBars.Alerter.AlertControl()
        Me.BackgroundWorkerMain = New System.ComponentModel.BackgroundWorker()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.AutoUpdaterComponent = New Torritix.AutoUpdater.AutoUpdater()
        Me.TimerAutoLogout = New System.Windows.Forms.Timer()
        Me.WebBrowserSurveyUC = New Torritix.Browser.WebBrowserUC()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ApplicationMenuMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPopupContainerEditFindCommand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMarqueeProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDownloadProgressBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditSkinSelector, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPopupContainerEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPopupContainerEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.hideContainerLeft.SuspendLayout()
        Me.DockPanelTasks.SuspendLayout()
        Me.DockPanelPatientRecords.SuspendLayout()
        Me.DockPanelBills.SuspendLayout()
        Me.DockPanelCustomerSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.AllowTrimPageText = False
        Me.RibbonControl.ApplicationButtonDropDownControl = Me.ApplicationMenuMain
        resources.ApplyResources(Me.RibbonControl, "RibbonControl")
        Me.RibbonControl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RibbonControl.CausesValidation = False
        Me.RibbonControl.ColorScheme = DevExpress.XtraBars.Ribbon.RibbonControlColorScheme.Blue
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.GalleryAnimationLength = 1
        Me.RibbonControl.GroupAnimationLength = 1
        Me.RibbonControl.ItemAnimationLength = 1
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl.ExpandCollapseItem, Me.BarButtonItemAppointments, Me.BarButtonItemMedicalRecord, Me.BarButtonItemLoginLogOut, Me.BarButtonItemLabSchedule, Me.BarButtonItemImageDiagnostics, Me.BarButtonItemPrintLabels, Me.BarButtonItemPrepareSendSummons, Me.BarButtonItemSummonsOverview, Me.BarButtonItemSearchMedicalRecords, Me.BarButtonItemSearchSummons, Me.BarButtonItemSearchReferrals, Me.BarButtonItemMedicalRecordsSchema, Me.BarButtonItemMedicalRecordStatuses, Me.BarButtonItemDiagnoses, Me.BarButtonItemFreeTextTemplates, Me.BarButtonItemAnimalStatuses, Me.BarButtonItemMedicines, Me.BarButtonItemStandardUnits, Me.BarButtonItemMedicalRecordAttachments, Me.BarButtonItemImageDiagnosticsSettings, Me.BarButtonItemLabAdministration, Me.BarButtonItemBoxes, Me.BarButtonItemHospitalizationWork, Me.BarButtonItemRoster, Me.BarButtonItemCustomerRecords, Me.BarButtonItemCustomerSearch, Me.BarButtonItemMedicalRecordIcons, Me.BarButtonItemAnimalSpecies, Me.BarButtonItemRaces, Me.BarButtonItemAnimalColors, Me.BarButtonItemAnimalAutomaticInactivation, Me.BarButtonItemCustomerTypes, Me.BarButtonItemContactTypes, Me.BarButtonItemPostalCodes, Me.BarButtonItemAddresses, Me.BarButtonItemInsuranceCompanies, Me.BarButtonItemSendEmail, Me.BarButtonItemSendSMS, Me.BarButtonItemDataBackup, Me.BarButtonItemDataConnection, Me.BarButtonItemSystemSettings, Me.BarButtonItemSystemPeripherals, Me.BarButtonItemResetCustomLayout, Me.BarMdiChildrenList, Me.BarSubItemAppearance, Me.SkinsLink, Me.BarButtonItemGallery, Me.BarLinkContainerItemLanguages, Me.BarStaticItemConnection, Me.BarStaticItemVersion, Me.BarStaticItemTestMode, Me.BarLinkContainerItemLayouts, Me.BarButtonItemArrangeCascade, Me.BarButtonItemArrangeTileHorizontal, Me.BarButtonItemArrangeTileVertical, Me.BarButtonItemClose, Me.BarButtonItemQuickPatientRecord, Me.BarButtonItemSales, Me.BarButtonItemQuickAppointments, Me.BarEditItemFindCommand, Me.BarButtonItemFill, Me.BarSubItem1, Me.BarLinkContainerItem2, Me.BarLinkContainerItem3, Me.BarButtonItemBilling, Me.BarButtonItemDefaultIntervals, Me.BarButtonItemPaymentsFromCustomers, Me.BarButtonItemAccountsReceivable, Me.BarButtonItemPaymentReminders, Me.BarButtonItemCashRegistryReconciliation, Me.BarButtonItemPrintInvoices, Me.BarButtonItemPaymentTerminal, Me.BarButtonItemAccountLedger, Me.BarButtonItemAccounts, Me.BarButtonItemCreditcard, Me.BarButtonItemOnReceiptInfo, Me.BarButtonItemVATGroups, Me.BarButtonItemAccountRelatedExport, Me.BarButtonItemMRPrices, Me.BarButtonItemMRPriceCollections, Me.BarButtonItemPriceGroups, Me.BarButtonItemDailyOverview, Me.BarButtonItemExportToAccounting, Me.BarButtonItemAccountingQueries, Me.BarButtonItemUsers, Me.BarButtonItemSummonsTypes, Me.BarButtonItemSummonsLetters, Me.BarButtonItemOrganizationStructure, Me.BarButtonItemAccessLog, Me.BarButtonItemTablesAndForms, Me.BarButtonItemChangelog, Me.BarButtonItemInternetLog, Me.BarSubItem2, Me.BarSubItem3, Me.BarButtonItemQuickSearchCustomer, Me.BarButtonItemQuickSearchAppointments, Me.BarButtonItemQuickSearchBills, Me.BarButtonItemQuickSearchSummons, Me.BarButtonItem5, Me.BarButtonItemQuickSearchEconomic, Me.BarButtonItemQuickSearchPrice, Me.BarButtonItemQuickSearchReferrals, Me.BarButtonItemQuickSearchAdvanced, Me.BarButtonItemQuickSearchPatientRecords, Me.BarButtonItemSearchPrice, Me.BarButtonItem1, Me.BarButtonItemArrangeCloseAllButActive, Me.BarButtonItemBillSearch, Me.BarButtonItemSaveCustomLayout, Me.BarButtonItemReportViewer, Me.BarButtonItemStockList, Me.BarButtonItemStockMovements, Me.BarButtonItemWarehouse, Me.BarButtonItemResetAllLayouts, Me.BarButtonItemPurchcaseOrders, Me.BarButtonItemSetupWizard, Me.BarButtonItemStockAtRisk, Me.BarButtonItemCostOfGoods, Me.BarStaticItemWebServiceActivity, Me.BarButtonItemQueryBuilder, Me.BarStaticItemActiveControl, Me.ApplicationStatusBarButtonGroup, Me.BarButtonItemRolesAndAccess, Me.BarButtonItemDeliverDHP, Me.BarButtonItemDHPSearch, Me.BarButtonItemDHPValidationError, Me.BarButtonItemDHPGetDiagnosis, Me.BarButtonItemInternetService, Me.BarStaticItemTimeToOpenForm, Me.BarButtonItemAccountClients, Me.BarButtonItemShowAll, Me.BarButtonItemDisableNonAccessItems, Me.BarButtonItemAccessibleItemsOnly, Me.BarButtonItemMailMerge, Me.BarButtonItemAccountsReceivablesOverdue, Me.BarButtonItemKnowledgeBase, Me.BarButtonGlobalHelp, Me.BarButtonItemReconcilePayTerminal, Me.BarButtonItemPayTerminalTurnover, Me.BarButtonItemDailyOverview2, Me.BarButtonItemEconomicIndicators, Me.BarButtonItemAboutApplication, Me.BarButtonItemTorriTix, Me.BarButtonItemAppointmentSearch, Me.BarButtonItemGender, Me.BarButtonItemTrofast, Me.BarStaticItemDownloadInProgress, Me.BarButtonItemSpeedLogins, Me.BarButtonItemNovaSoft, Me.BarButtonItemSegmentationDesigner, Me.BarButtonItemLicenseRestrictionPackage, Me.BarButtonItemLanbetixShop, Me.BarEditItemMarquee, Me.BarButtonItemPracticeAppointments, Me.BarButtonItemVisitAppointmentsSearch, Me.BarButtonItemPracticeInternetSync, Me.BarButtonItemPracticeFarmLog, Me.BarButtonItemVisit, Me.BarButtonItemVisitSearch, Me.BarButtonItemPracticeMobileSync, Me.BarButtonItemVisitOverview, Me.BarButtonItemSqlWizard, Me.BarButtonItemStorageTree, Me.BarButtonItemStockItem, Me.BarStaticItemLicense, Me.BarButtonItemSuppliers, Me.BarButtonItemPurcahseOrder, Me.BarButtonItemLablinkAdministration, Me.BarButtonItemInventoryImportWizard, Me.BarButtonItemBusinessRules, Me.BarButtonItemInventory, Me.BarButtonItemInventoryItemsReceiveForm, Me.BarButtonItemInventoryUnit, Me.BarButtonItemInventoryStockCount, Me.BarStaticItemChangelogArchive, Me.BarButtonItemInventoryAssemblyDisassemblyWizard, Me.BarStaticItemIndexing, Me.BarButtonItem3, Me.BarButtonItem4, Me.BarStaticItemOyatel, Me.BarButtonItemObservations, Me.BarButtonItemSetupStartInventory, Me.BarButtonItemPriceHeadlines, Me.BarButtonItemSetupInventory, Me.BarButtonItemConfigure, Me.BarLinkContainerItemMdiChildren, Me.BarButtonItemResetQuickAccessBar, Me.BarStaticItemPrintingNotice, Me.BarButtonItemNewAssembly, Me.BarButtonItemNewDisassembly, Me.BarButtonItemMedAdminPricing, Me.BarButtonItemVetCTAccount, Me.BarEditItemDownloadProgress, Me.BarButtonItemMerge, Me.BarStaticItemZisson, Me.BarButtonItemPrintMedicineLabels, Me.BarButtonItemSummonsHistory, Me.BarMdiChildrenListItem1, Me.BarButtonItem6, Me.BarButtonItemTelemedicine, Me.BarButtonItemMacroEditor, Me.BarButtonItemImportPayments, Me.BarButtonItemVisitOld, Me.BarButtonItemCustomKnowledgeBase, Me.BarButtonItemCashRegisters, Me.BarStaticItemProfiler, Me.BarButtonItemAnonymize, Me.BarButtonItemCreateHospitalisationPlanTemplate, Me.BarStaticItemExportingNotice, Me.BarButtonItemReceiptInvoiceExport, Me.BarButtonItemReceiptExport, Me.BarButtonConsentsSearch, Me.BarButtonItemConsentDesigner})
        Me.RibbonControl.MaxItemId = 300
        Me.RibbonControl.Name = "RibbonControl"
        Me.RibbonControl.PageHeaderItemLinks.Add(Me.BarButtonGlobalHelp)
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPageBooking, Me.RibbonPageCustomer, Me.RibbonPageMedical, Me.RibbonPageHospitality, Me.RibbonPageSales, Me.RibbonPageAccounts, Me.RibbonPageInventory, Me.RibbonPageReports, Me.RibbonPageKnowledgebase, Me.RibbonPageUserSettings, Me.RibbonPageSettings})
        Me.RibbonControl.QuickToolbarItemLinks.Add(Me.BarButtonItemLoginLogOut)
        Me.RibbonControl.QuickToolbarItemLinks.Add(Me.BarLinkContainerItemMdiChildren)
        Me.RibbonControl.QuickToolbarItemLinks.Add(Me.BarLinkContainerItemLayouts)
        Me.RibbonControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemLookUpEditSkinSelector, Me.RepositoryItemPopupContainerEditFindCommand, Me.RepositoryItemPopupContainerEdit2, Me.RepositoryItemPopupContainerEdit3, Me.RepositoryItemDateEdit1, Me.RepositoryItemMarqueeProgressBar1, Me.RepositoryItemDownloadProgressBar})
        Me.RibbonControl.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonControlStyle.Office2013
        Me.RibbonControl.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl.ShowExpandCollapseButton = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl.ShowQatLocationSelector = False
        Me.RibbonControl.StatusBar = Me.RibbonStatusBar
        Me.RibbonControl.TransparentEditorsMode = DevExpress.Utils.DefaultBoolean.[True]
        '
        'ApplicationMenuMain
        '
        Me.ApplicationMenuMain.ItemLinks.Add(Me.BarButtonItemLoginLogOut)
        Me.ApplicationMenuMain.ItemLinks.Add(Me.BarButtonItemClose)
        Me.ApplicationMenuMain.ItemLinks.Add(Me.BarSubItem3, True)
        Me.ApplicationMenuMain.ItemLinks.Add(Me.BarEditItemFindCommand)
        Me.ApplicationMenuMain.MenuDrawMode = DevExpress.XtraBars.MenuDrawMode.SmallImagesText
        Me.ApplicationMenuMain.Name = "ApplicationMenuMain"
        Me.ApplicationMenuMain.Ribbon = Me.RibbonControl
        '
        'BarButtonItemLoginLogOut
        '
        Me.BarButtonItemLoginLogOut.AllowRightClickInMenu = False
        resources.ApplyResources(Me.BarButtonItemLoginLogOut, "BarButtonItemLoginLogOut")
        Me.BarButtonItemLoginLogOut.Id = 6
        Me.BarButtonItemLoginLogOut.ImageOptions.Image = My.Resources.Resources.LogIn
        Me.BarButtonItemLoginLogOut.ImageOptions.LargeImage = My.Resources.Resources.Login24x24
        Me.BarButtonItemLoginLogOut.Name = "BarButtonItemLoginLogOut"
        Me.BarButtonItemLoginLogOut.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.BarButtonItemLoginLogOut.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemLoginLogOut.Tag = "Permanent"
        '
        'BarButtonItemClose
        '
        resources.ApplyResources(Me.BarButtonItemClose, "BarButtonItemClose")
        Me.BarButtonItemClose.Id = 78
        Me.BarButtonItemClose.ImageOptions.Image = My.Resources.Resources.realvista_general_close_16
        Me.BarButtonItemClose.ImageOptions.LargeImage = My.Resources.Resources.realvista_general_close_24
        Me.BarButtonItemClose.Name = "BarButtonItemClose"
        Me.BarButtonItemClose.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemClose.Tag = "Permanent"
        '
        'BarSubItem3
        '
        resources.ApplyResources(Me.BarSubItem3, "BarSubItem3")
        Me.BarSubItem3.Id = 133
        Me.BarSubItem3.ImageOptions.Image = My.Resources.Resources.seven_general_zoom_16
        Me.BarSubItem3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemQuickSearchCustomer), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemQuickSearchAppointments), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemQuickSearchPatientRecords, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemQuickSearchSummons), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemQuickSearchReferrals), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemQuickSearchBills, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemQuickSearchEconomic), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemQuickSearchPrice), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemQuickSearchAdvanced)})
        Me.BarSubItem3.Name = "BarSubItem3"
        Me.BarSubItem3.Tag = "Permanent"
        '
        'BarButtonItemQuickSearchCustomer
        '
        resources.ApplyResources(Me.BarButtonItemQuickSearchCustomer, "BarButtonItemQuickSearchCustomer")
        Me.BarButtonItemQuickSearchCustomer.Id = 134
        Me.BarButtonItemQuickSearchCustomer.ImageOptions.Image = My.Resources.Resources.realvista_general_clients_16
        Me.BarButtonItemQuickSearchCustomer.Name = "BarButtonItemQuickSearchCustomer"
        Me.BarButtonItemQuickSearchCustomer.Tag = "Permanent"
        '
        'BarButtonItemQuickSearchAppointments
        '
        resources.ApplyResources(Me.BarButtonItemQuickSearchAppointments, "BarButtonItemQuickSearchAppointments")
        Me.BarButtonItemQuickSearchAppointments.Id = 135
        Me.BarButtonItemQuickSearchAppointments.ImageOptions.Image = My.Resources.Resources.realvista_projectmanagment_schedule_16
        Me.BarButtonItemQuickSearchAppointments.Name = "BarButtonItemQuickSearchAppointments"
        Me.BarButtonItemQuickSearchAppointments.Tag = "Permanent"
        '
        'BarButtonItemQuickSearchPatientRecords
        '
        resources.ApplyResources(Me.BarButtonItemQuickSearchPatientRecords, "BarButtonItemQuickSearchPatientRecords")
        Me.BarButtonItemQuickSearchPatientRecords.Id = 143
        Me.BarButtonItemQuickSearchPatientRecords.ImageOptions.Image = My.Resources.Resources.realvista_medical_patient_information_161
        Me.BarButtonItemQuickSearchPatientRecords.Name = "BarButtonItemQuickSearchPatientRecords"
        Me.BarButtonItemQuickSearchPatientRecords.Tag = "Permanent"
        '
        'BarButtonItemQuickSearchSummons
        '
        resources.ApplyResources(Me.BarButtonItemQuickSearchSummons, "BarButtonItemQuickSearchSummons")
        Me.BarButtonItemQuickSearchSummons.Id = 137
        Me.BarButtonItemQuickSearchSummons.ImageOptions.Image = My.Resources.Resources.realvista_mailicons_discussion_group_16
        Me.BarButtonItemQuickSearchSummons.Name = "BarButtonItemQuickSearchSummons"
        Me.BarButtonItemQuickSearchSummons.Tag = "Permanent"
        '
        'BarButtonItemQuickSearchReferrals
        '
        resources.ApplyResources(Me.BarButtonItemQuickSearchReferrals, "BarButtonItemQuickSearchReferrals")
        Me.BarButtonItemQuickSearchReferrals.Id = 141
        Me.BarButtonItemQuickSearchReferrals.ImageOptions.Image = My.Resources.Resources.realvista_communications_handwrite_message_16
        Me.BarButtonItemQuickSearchReferrals.Name = "BarButtonItemQuickSearchReferrals"
        Me.BarButtonItemQuickSearchReferrals.Tag = "Permanent"
        '
        'BarButtonItemQuickSearchBills
        '
        resources.ApplyResources(Me.BarButtonItemQuickSearchBills, "BarButtonItemQuickSearchBills")
        Me.BarButtonItemQuickSearchBills.Id = 136
        Me.BarButtonItemQuickSearchBills.ImageOptions.Image = My.Resources.Resources.realvista_business_shopping_cart_16
        Me.BarButtonItemQuickSearchBills.Name = "BarButtonItemQuickSearchBills"
        Me.BarButtonItemQuickSearchBills.Tag = "Permanent"
        '
        'BarButtonItemQuickSearchEconomic
        '
        resources.ApplyResources(Me.BarButtonItemQuickSearchEconomic, "BarButtonItemQuickSearchEconomic")
        Me.BarButtonItemQuickSearchEconomic.Id = 139
        Me.BarButtonItemQuickSearchEconomic.ImageOptions.Image = My.Resources.Resources.realvista_projectmanagment_cash_flow_analysis_16
        Me.BarButtonItemQuickSearchEconomic.Name = "BarButtonItemQuickSearchEconomic"
        Me.BarButtonItemQuickSearchEconomic.Tag = "Permanent"
        '
        'BarButtonItemQuickSearchPrice
        '
        resources.ApplyResources(Me.BarButtonItemQuickSearchPrice, "BarButtonItemQuickSearchPrice")
        Me.BarButtonItemQuickSearchPrice.Id = 140
        Me.BarButtonItemQuickSearchPrice.ImageOptions.Image = My.Resources.Resources.realvista_accounting_barcode_16
        Me.BarButtonItemQuickSearchPrice.Name = "BarButtonItemQuickSearchPrice"
        Me.BarButtonItemQuickSearchPrice.Tag = "Permanent"
        '
        'BarButtonItemQuickSearchAdvanced
        '
        resources.ApplyResources(Me.BarButtonItemQuickSearchAdvanced, "BarButtonItemQuickSearchAdvanced")
        Me.BarButtonItemQuickSearchAdvanced.Id = 142
        Me.BarButtonItemQuickSearchAdvanced.ImageOptions.Image = My.Resources.Resources.realvista_business_filter_data_16
        Me.BarButtonItemQuickSearchAdvanced.Name = "BarButtonItemQuickSearchAdvanced"
        Me.BarButtonItemQuickSearchAdvanced.Tag = "Permanent"
        '
        'BarEditItemFindCommand
        '
        Me.BarEditItemFindCommand.AutoHideEdit = False
        resources.ApplyResources(Me.BarEditItemFindCommand, "BarEditItemFindCommand")
        Me.BarEditItemFindCommand.Edit = Me.RepositoryItemPopupContainerEditFindCommand
        Me.BarEditItemFindCommand.Id = 87
        Me.BarEditItemFindCommand.IEBehavior = True
        Me.BarEditItemFindCommand.ImageOptions.Image = My.Resources.Resources.realvista_general_binoculars_16
        Me.BarEditItemFindCommand.ImageOptions.LargeImage = My.Resources.Resources.SearchCapabilitiesModule
        Me.BarEditItemFindCommand.Name = "BarEditItemFindCommand"
        Me.BarEditItemFindCommand.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.BarEditItemFindCommand.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarEditItemFindCommand.Tag = "Permanent"
        '
        'RepositoryItemPopupContainerEditFindCommand
        '
        resources.ApplyResources(Me.RepositoryItemPopupContainerEditFindCommand, "RepositoryItemPopupContainerEditFindCommand")
        Me.RepositoryItemPopupContainerEditFindCommand.CloseOnLostFocus = False
        Me.RepositoryItemPopupContainerEditFindCommand.CloseOnOuterMouseClick = False
        Me.RepositoryItemPopupContainerEditFindCommand.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.RepositoryItemPopupContainerEditFindCommand.Mask.EditMask = resources.GetString("RepositoryItemPopupContainerEditFindCommand.Mask.EditMask")
        Me.RepositoryItemPopupContainerEditFindCommand.Mask.IgnoreMaskBlank = CType(resources.GetObject("RepositoryItemPopupContainerEditFindCommand.Mask.IgnoreMaskBlank"), Boolean)
        Me.RepositoryItemPopupContainerEditFindCommand.Mask.SaveLiteral = CType(resources.GetObject("RepositoryItemPopupContainerEditFindCommand.Mask.SaveLiteral"), Boolean)
        Me.RepositoryItemPopupContainerEditFindCommand.Mask.ShowPlaceHolders = CType(resources.GetObject("RepositoryItemPopupContainerEditFindCommand.Mask.ShowPlaceHolders"), Boolean)
        Me.RepositoryItemPopupContainerEditFindCommand.Name = "RepositoryItemPopupContainerEditFindCommand"
        Me.RepositoryItemPopupContainerEditFindCommand.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        '
        'BarButtonItemAppointments
        '
        resources.ApplyResources(Me.BarButtonItemAppointments, "BarButtonItemAppointments")
        Me.BarButtonItemAppointments.Id = 4
        Me.BarButtonItemAppointments.ImageOptions.Image = My.Resources.Resources.realvista_projectmanagment_schedule_16
        Me.BarButtonItemAppointments.ImageOptions.LargeImage = My.Resources.Resources.realvista_projectmanagment_schedule_32
        Me.BarButtonItemAppointments.Name = "BarButtonItemAppointments"
        Me.BarButtonItemAppointments.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.BarButtonItemAppointments.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        Me.BarButtonItemAppointments.Tag = "Appointments"
        '
        'BarButtonItemMedicalRecord
        '
        resources.ApplyResources(Me.BarButtonItemMedicalRecord, "BarButtonItemMedicalRecord")
        Me.BarButtonItemMedicalRecord.Id = 5
        Me.BarButtonItemMedicalRecord.ImageOptions.DisabledImage = My.Resources.Resources.realvista_medical_patient_information_16
        Me.BarButtonItemMedicalRecord.ImageOptions.DisabledLargeImage = My.Resources.Resources.realvista_medical_patient_information_32
        Me.BarButtonItemMedicalRecord.ImageOptions.Image = My.Resources.Resources.realvista_medical_patient_information_16
        Me.BarButtonItemMedicalRecord.ImageOptions.LargeImage = My.Resources.Resources.realvista_medical_patient_information_32
        Me.BarButtonItemMedicalRecord.Name = "BarButtonItemMedicalRecord"
        Me.BarButtonItemMedicalRecord.Tag = "MedicalRecord"
        '
        'BarButtonItemLabSchedule
        '
        resources.ApplyResources(Me.BarButtonItemLabSchedule, "BarButtonItemLabSchedule")
        Me.BarButtonItemLabSchedule.Id = 9
        Me.BarButtonItemLabSchedule.ImageOptions.Image = My.Resources.Resources.realvista_projectmanagment_project_schedule_16
        Me.BarButtonItemLabSchedule.ImageOptions.LargeImage = My.Resources.Resources.realvista_projectmanagment_project_schedule_32
        Me.BarButtonItemLabSchedule.Name = "BarButtonItemLabSchedule"
        Me.BarButtonItemLabSchedule.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemLabSchedule.Tag = "LabOverviewForm"
        '
        'BarButtonItemImageDiagnostics
        '
        resources.ApplyResources(Me.BarButtonItemImageDiagnostics, "BarButtonItemImageDiagnostics")
        Me.BarButtonItemImageDiagnostics.Id = 10
        Me.BarButtonItemImageDiagnostics.ImageOptions.Image = My.Resources.Resources.realvista_medical_obstetrics_16
        Me.BarButtonItemImageDiagnostics.ImageOptions.LargeImage = My.Resources.Resources.realvista_medical_obstetrics_32
        Me.BarButtonItemImageDiagnostics.Name = "BarButtonItemImageDiagnostics"
        Me.BarButtonItemImageDiagnostics.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemImageDiagnostics.Tag = "RadExaminationsForm"
        '
        'BarButtonItemPrintLabels
        '
        resources.ApplyResources(Me.BarButtonItemPrintLabels, "BarButtonItemPrintLabels")
        Me.BarButtonItemPrintLabels.Id = 12
        Me.BarButtonItemPrintLabels.ImageOptions.Image = My.Resources.Resources.realvista_text_labels_16
        Me.BarButtonItemPrintLabels.ImageOptions.LargeImage = My.Resources.Resources.realvista_text_labels_32
        Me.BarButtonItemPrintLabels.Name = "BarButtonItemPrintLabels"
        Me.BarButtonItemPrintLabels.Tag = "LabelPrintForm"
        '
        'BarButtonItemPrepareSendSummons
        '
        resources.ApplyResources(Me.BarButtonItemPrepareSendSummons, "BarButtonItemPrepareSendSummons")
        Me.BarButtonItemPrepareSendSummons.Id = 13
        Me.BarButtonItemPrepareSendSummons.ImageOptions.Image = My.Resources.Resources.realvista_mailicons_discussion_group_16
        Me.BarButtonItemPrepareSendSummons.ImageOptions.LargeImage = My.Resources.Resources.realvista_mailicons_discussion_group_32
        Me.BarButtonItemPrepareSendSummons.Name = "BarButtonItemPrepareSendSummons"
        Me.BarButtonItemPrepareSendSummons.Tag = "ReminderPrintForm"
        '
        'BarButtonItemSummonsOverview
        '
        resources.ApplyResources(Me.BarButtonItemSummonsOverview, "BarButtonItemSummonsOverview")
        Me.BarButtonItemSummonsOverview.Id = 14
        Me.BarButtonItemSummonsOverview.ImageOptions.Image = My.Resources.Resources.realvista_mobile_clock_alarm_16
        Me.BarButtonItemSummonsOverview.ImageOptions.LargeImage = My.Resources.Resources.realvista_mobile_clock_alarm_32
        Me.BarButtonItemSummonsOverview.Name = "BarButtonItemSummonsOverview"
        Me.BarButtonItemSummonsOverview.Tag = "ReminderSurveysForm"
        '
        'BarButtonItemSearchMedicalRecords
        '
        resources.ApplyResources(Me.BarButtonItemSearchMedicalRecords, "BarButtonItemSearchMedicalRecords")
        Me.BarButtonItemSearchMedicalRecords.Id = 15
        Me.BarButtonItemSearchMedicalRecords.ImageOptions.Image = My.Resources.Resources.realvista_text_search_b_16
        Me.BarButtonItemSearchMedicalRecords.ImageOptions.LargeImage = My.Resources.Resources.realvista_text_search_b_32
        Me.BarButtonItemSearchMedicalRecords.Name = "BarButtonItemSearchMedicalRecords"
        Me.BarButtonItemSearchMedicalRecords.Tag = "JournalSearchForm"
        '
        'BarButtonItemSearchSummons
        '
        resources.ApplyResources(Me.BarButtonItemSearchSummons, "BarButtonItemSearchSummons")
        Me.BarButtonItemSearchSummons.Id = 16
        Me.BarButtonItemSearchSummons.ImageOptions.Image = My.Resources.Resources.realvista_communications_sort_by_email_16
        Me.BarButtonItemSearchSummons.ImageOptions.LargeImage = My.Resources.Resources.realvista_communications_sort_by_email_32
        Me.BarButtonItemSearchSummons.Name = "BarButtonItemSearchSummons"
        Me.BarButtonItemSearchSummons.Tag = "ReminderSearchForm"
        '
        'BarButtonItemSearchReferrals
        '
        resources.ApplyResources(Me.BarButtonItemSearchReferrals, "BarButtonItemSearchReferrals")
        Me.BarButtonItemSearchReferrals.Id = 17
        Me.BarButtonItemSearchReferrals.ImageOptions.Image = My.Resources.Resources.realvista_communications_handwrite_message_16
        Me.BarButtonItemSearchReferrals.ImageOptions.LargeImage = My.Resources.Resources.realvista_communications_handwrite_message_32
        Me.BarButtonItemSearchReferrals.Name = "BarButtonItemSearchReferrals"
        Me.BarButtonItemSearchReferrals.Tag = "ReferralSearchForm"
        '
        'BarButtonItemMedicalRecordsSchema
        '
        resources.ApplyResources(Me.BarButtonItemMedicalRecordsSchema, "BarButtonItemMedicalRecordsSchema")
        Me.BarButtonItemMedicalRecordsSchema.Id = 18
        Me.BarButtonItemMedicalRecordsSchema.ImageOptions.Image = My.Resources.Resources.realvista_projectmanagment_procedure_24
        Me.BarButtonItemMedicalRecordsSchema.Name = "BarButtonItemMedicalRecordsSchema"
        Me.BarButtonItemMedicalRecordsSchema.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemMedicalRecordsSchema.Tag = "MedicalRecordStructureAdministration"
        '
        'BarButtonItemMedicalRecordStatuses
        '
        resources.ApplyResources(Me.BarButtonItemMedicalRecordStatuses, "BarButtonItemMedicalRecordStatuses")
        Me.BarButtonItemMedicalRecordStatuses.Id = 19
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
    End Sub
End Class
