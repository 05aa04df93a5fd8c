Partial Class Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        resources.ApplyResources(Me.BarButtonItemReportViewer, "BarButtonItemReportViewer")
        Me.BarButtonItemReportViewer.Id = 153
        Me.BarButtonItemReportViewer.ImageOptions.Image = My.Resources.Resources.clean_business_report_16
        Me.BarButtonItemReportViewer.ImageOptions.LargeImage = My.Resources.Resources.clean_business_report_32
        Me.BarButtonItemReportViewer.Name = "BarButtonItemReportViewer"
        Me.BarButtonItemReportViewer.Tag = "ReportsForm"
        resources.ApplyResources(Me.BarButtonItemStockList, "BarButtonItemStockList")
        Me.BarButtonItemStockList.Id = 154
        Me.BarButtonItemStockList.Name = "BarButtonItemStockList"
        Me.BarButtonItemStockList.Tag = "ItemListForm"
        resources.ApplyResources(Me.BarButtonItemStockMovements, "BarButtonItemStockMovements")
        Me.BarButtonItemStockMovements.Id = 155
        Me.BarButtonItemStockMovements.Name = "BarButtonItemStockMovements"
        Me.BarButtonItemStockMovements.Tag = "StockMovementListForm"
        resources.ApplyResources(Me.BarButtonItemWarehouse, "BarButtonItemWarehouse")
        Me.BarButtonItemWarehouse.Id = 156
        Me.BarButtonItemWarehouse.Name = "BarButtonItemWarehouse"
        Me.BarButtonItemWarehouse.Tag = "WarehouseListForm"
        resources.ApplyResources(Me.BarButtonItemResetAllLayouts, "BarButtonItemResetAllLayouts")
        Me.BarButtonItemResetAllLayouts.Id = 158
        Me.BarButtonItemResetAllLayouts.ImageOptions.LargeImage = My.Resources.Resources.shine7_general_windows_restore_32_1
        Me.BarButtonItemResetAllLayouts.Name = "BarButtonItemResetAllLayouts"
        resources.ApplyResources(Me.BarButtonItemPurchcaseOrders, "BarButtonItemPurchcaseOrders")
        Me.BarButtonItemPurchcaseOrders.Id = 159
        Me.BarButtonItemPurchcaseOrders.Name = "BarButtonItemPurchcaseOrders"
        Me.BarButtonItemPurchcaseOrders.Tag = "PurchaseOrderListForm"
        resources.ApplyResources(Me.BarButtonItemSetupWizard, "BarButtonItemSetupWizard")
        Me.BarButtonItemSetupWizard.Id = 160
        Me.BarButtonItemSetupWizard.Name = "BarButtonItemSetupWizard"
        Me.BarButtonItemSetupWizard.Tag = "SetupWizardForm"
        resources.ApplyResources(Me.BarButtonItemStockAtRisk, "BarButtonItemStockAtRisk")
        Me.BarButtonItemStockAtRisk.Id = 161
        Me.BarButtonItemStockAtRisk.Name = "BarButtonItemStockAtRisk"
        Me.BarButtonItemStockAtRisk.Tag = "StockAtRisk"
        resources.ApplyResources(Me.BarButtonItemCostOfGoods, "BarButtonItemCostOfGoods")
        Me.BarButtonItemCostOfGoods.Id = 162
        Me.BarButtonItemCostOfGoods.Name = "BarButtonItemCostOfGoods"
        Me.BarButtonItemCostOfGoods.Tag = "CostOfGoods"
        resources.ApplyResources(Me.BarStaticItemWebServiceActivity, "BarStaticItemWebServiceActivity")
        Me.BarStaticItemWebServiceActivity.Id = 163
        Me.BarStaticItemWebServiceActivity.ImageOptions.Image = My.Resources.Resources.sophistique_networking_internet_16
        Me.BarStaticItemWebServiceActivity.Name = "BarStaticItemWebServiceActivity"
        Me.BarStaticItemWebServiceActivity.Tag = "CheckWebService"
        Me.BarStaticItemWebServiceActivity.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        resources.ApplyResources(Me.BarButtonItemQueryBuilder, "BarButtonItemQueryBuilder")
        Me.BarButtonItemQueryBuilder.Id = 165
        Me.BarButtonItemQueryBuilder.ImageOptions.Image = My.Resources.Resources.realvista_text_view_gridlines_16
        Me.BarButtonItemQueryBuilder.ImageOptions.LargeImage = My.Resources.Resources.realvista_business_filter_data_321
        Me.BarButtonItemQueryBuilder.Name = "BarButtonItemQueryBuilder"
        Me.BarButtonItemQueryBuilder.Tag = "QueryDesignerForm"
        resources.ApplyResources(Me.BarStaticItemActiveControl, "BarStaticItemActiveControl")
        Me.BarStaticItemActiveControl.Id = 166
        Me.BarStaticItemActiveControl.Name = "BarStaticItemActiveControl"
        Me.BarStaticItemActiveControl.Tag = "Status"
        Me.BarStaticItemActiveControl.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        resources.ApplyResources(Me.ApplicationStatusBarButtonGroup, "ApplicationStatusBarButtonGroup")
        Me.ApplicationStatusBarButtonGroup.Id = 167
        Me.ApplicationStatusBarButtonGroup.ItemLinks.Add(Me.BarStaticItemTimeToOpenForm)
        Me.ApplicationStatusBarButtonGroup.Name = "ApplicationStatusBarButtonGroup"
        Me.BarStaticItemTimeToOpenForm.Id = 174
        Me.BarStaticItemTimeToOpenForm.Name = "BarStaticItemTimeToOpenForm"
        Me.BarStaticItemTimeToOpenForm.Tag = "TimeToOpen"
        Me.BarStaticItemTimeToOpenForm.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        resources.ApplyResources(Me.BarButtonItemRolesAndAccess, "BarButtonItemRolesAndAccess")
        Me.BarButtonItemRolesAndAccess.Id = 168
        Me.BarButtonItemRolesAndAccess.ImageOptions.LargeImage = My.Resources.Resources.realvista_security_protection_32
        Me.BarButtonItemRolesAndAccess.Name = "BarButtonItemRolesAndAccess"
        Me.BarButtonItemRolesAndAccess.Tag = "UserRoleAccessControlForm"
        Me.BarButtonItemDeliverDHP.Id = 169
        Me.BarButtonItemDeliverDHP.ImageOptions.Image = My.Resources.Resources.sophistique_general_upload_16
        Me.BarButtonItemDeliverDHP.ImageOptions.LargeImage = My.Resources.Resources.sophistique_general_upload_32
        Me.BarButtonItemDeliverDHP.Name = "BarButtonItemDeliverDHP"
        Me.BarButtonItemDeliverDHP.Tag = "DeliverDHP"
        Me.BarButtonItemDHPSearch.Id = 170
        Me.BarButtonItemDHPSearch.ImageOptions.Image = My.Resources.Resources.sophistique_business_report_16
        Me.BarButtonItemDHPSearch.Name = "BarButtonItemDHPSearch"
        Me.BarButtonItemDHPSearch.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemDHPSearch.Tag = "DHPSearch"
        Me.BarButtonItemDHPValidationError.Id = 171
        Me.BarButtonItemDHPValidationError.ImageOptions.Image = My.Resources.Resources.beta_webdesign_error_16
        Me.BarButtonItemDHPValidationError.Name = "BarButtonItemDHPValidationError"
        Me.BarButtonItemDHPValidationError.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemDHPValidationError.Tag = "DHPValidationError"
        Me.BarButtonItemDHPGetDiagnosis.Id = 172
        Me.BarButtonItemDHPGetDiagnosis.ImageOptions.Image = My.Resources.Resources.sophistique_general_download_16
        Me.BarButtonItemDHPGetDiagnosis.Name = "BarButtonItemDHPGetDiagnosis"
        Me.BarButtonItemDHPGetDiagnosis.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemDHPGetDiagnosis.Tag = "DHPGetDiagnosis"
        resources.ApplyResources(Me.BarButtonItemInternetService, "BarButtonItemInternetService")
        Me.BarButtonItemInternetService.Id = 173
        Me.BarButtonItemInternetService.ImageOptions.Image = My.Resources.Resources.sophistique_networking_internet_161
        Me.BarButtonItemInternetService.ImageOptions.LargeImage = My.Resources.Resources.sophistique_networking_internet_32
        Me.BarButtonItemInternetService.Name = "BarButtonItemInternetService"
        Me.BarButtonItemInternetService.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        Me.BarButtonItemInternetService.Tag = "WebServiceForm"
        resources.ApplyResources(Me.BarButtonItemAccountClients, "BarButtonItemAccountClients")
        Me.BarButtonItemAccountClients.Id = 175
        Me.BarButtonItemAccountClients.ImageOptions.LargeImage = My.Resources.Resources.realvista_accounting_abacus_32
        Me.BarButtonItemAccountClients.Name = "BarButtonItemAccountClients"
        Me.BarButtonItemAccountClients.Tag = "AccountClientForm"
        Me.BarButtonItemShowAll.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BarButtonItemShowAll, "BarButtonItemShowAll")
        Me.BarButtonItemShowAll.Down = True
        Me.BarButtonItemShowAll.Id = 177
        Me.BarButtonItemShowAll.ImageOptions.LargeImage = My.Resources.Resources.Visible_all
        Me.BarButtonItemShowAll.Name = "BarButtonItemShowAll"
        Me.BarButtonItemShowAll.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        Me.BarButtonItemDisableNonAccessItems.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BarButtonItemDisableNonAccessItems, "BarButtonItemDisableNonAccessItems")
        Me.BarButtonItemDisableNonAccessItems.Id = 179
        Me.BarButtonItemDisableNonAccessItems.ImageOptions.LargeImage = My.Resources.Resources.Semi_visible_dimmed3
        Me.BarButtonItemDisableNonAccessItems.Name = "BarButtonItemDisableNonAccessItems"
        Me.BarButtonItemDisableNonAccessItems.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        Me.BarButtonItemAccessibleItemsOnly.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BarButtonItemAccessibleItemsOnly, "BarButtonItemAccessibleItemsOnly")
        Me.BarButtonItemAccessibleItemsOnly.Id = 180
        Me.BarButtonItemAccessibleItemsOnly.ImageOptions.LargeImage = My.Resources.Resources.Invisible_hidden
        Me.BarButtonItemAccessibleItemsOnly.Name = "BarButtonItemAccessibleItemsOnly"
        Me.BarButtonItemAccessibleItemsOnly.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        resources.ApplyResources(Me.BarButtonItemMailMerge, "BarButtonItemMailMerge")
        Me.BarButtonItemMailMerge.Id = 181
        Me.BarButtonItemMailMerge.ImageOptions.Image = My.Resources.Resources.perspective_general_mail_32
        Me.BarButtonItemMailMerge.ImageOptions.LargeImage = My.Resources.Resources.perspective_general_mail_32
        Me.BarButtonItemMailMerge.Name = "BarButtonItemMailMerge"
        Me.BarButtonItemMailMerge.Tag = "MailMergeWizard"
        resources.ApplyResources(Me.BarButtonItemAccountsReceivablesOverdue, "BarButtonItemAccountsReceivablesOverdue")
        Me.BarButtonItemAccountsReceivablesOverdue.Id = 182
        Me.BarButtonItemAccountsReceivablesOverdue.ImageOptions.Image = My.Resources.Resources.realvista_accounting_payment_warning_16
        Me.BarButtonItemAccountsReceivablesOverdue.ImageOptions.LargeImage = My.Resources.Resources.realvista_accounting_payment_warning_32
        Me.BarButtonItemAccountsReceivablesOverdue.Name = "BarButtonItemAccountsReceivablesOverdue"
        Me.BarButtonItemAccountsReceivablesOverdue.Tag = "AccountsReceivablesOverdue"
        resources.ApplyResources(Me.BarButtonItemKnowledgeBase, "BarButtonItemKnowledgeBase")
        Me.BarButtonItemKnowledgeBase.Id = 183
        Me.BarButtonItemKnowledgeBase.ImageOptions.Image = My.Resources.Resources.realvista_security_knowledge_base_16
        Me.BarButtonItemKnowledgeBase.ImageOptions.LargeImage = My.Resources.Resources.realvista_security_knowledge_base_32
        Me.BarButtonItemKnowledgeBase.Name = "BarButtonItemKnowledgeBase"
        Me.BarButtonItemKnowledgeBase.Tag = "KnowledgeBaseForm"
        resources.ApplyResources(Me.BarButtonGlobalHelp, "BarButtonGlobalHelp")
        Me.BarButtonGlobalHelp.Id = 185
        Me.BarButtonGlobalHelp.ImageOptions.Image = My.Resources.Resources.realvista_general_help_16
        Me.BarButtonGlobalHelp.Name = "BarButtonGlobalHelp"
        Me.BarButtonGlobalHelp.Tag = "HelpForm"
        resources.ApplyResources(Me.BarButtonItemReconcilePayTerminal, "BarButtonItemReconcilePayTerminal")
        Me.BarButtonItemReconcilePayTerminal.Id = 186
        Me.BarButtonItemReconcilePayTerminal.ImageOptions.LargeImage = My.Resources.Resources.supervista_accounting_spread_sheet_32
        Me.BarButtonItemReconcilePayTerminal.Name = "BarButtonItemReconcilePayTerminal"
        Me.BarButtonItemReconcilePayTerminal.Tag = "TerminalReconciliation"
        resources.ApplyResources(Me.BarButtonItemPayTerminalTurnover, "BarButtonItemPayTerminalTurnover")
        Me.BarButtonItemPayTerminalTurnover.Id = 187
        Me.BarButtonItemPayTerminalTurnover.ImageOptions.LargeImage = My.Resources.Resources.golden_accounting_time_sheet_32
        Me.BarButtonItemPayTerminalTurnover.Name = "BarButtonItemPayTerminalTurnover"
        Me.BarButtonItemPayTerminalTurnover.Tag = "TerminalTurnOver"
        resources.ApplyResources(Me.BarButtonItemDailyOverview2, "BarButtonItemDailyOverview2")
        Me.BarButtonItemDailyOverview2.Id = 189
        Me.BarButtonItemDailyOverview2.ImageOptions.Image = My.Resources.Resources.clean_business_summary_16
        Me.BarButtonItemDailyOverview2.ImageOptions.LargeImage = My.Resources.Resources.clean_business_report_32
        Me.BarButtonItemDailyOverview2.Name = "BarButtonItemDailyOverview2"
        Me.BarButtonItemDailyOverview2.Tag = "DailyOverviewForm"
        resources.ApplyResources(Me.BarButtonItemEconomicIndicators, "BarButtonItemEconomicIndicators")
        Me.BarButtonItemEconomicIndicators.Id = 190
        Me.BarButtonItemEconomicIndicators.ImageOptions.LargeImage = My.Resources.Resources.brilliant_educationicons_economics_32
        Me.BarButtonItemEconomicIndicators.Name = "BarButtonItemEconomicIndicators"
        Me.BarButtonItemEconomicIndicators.Tag = "BusinessAnalyticsForm"
        resources.ApplyResources(Me.BarButtonItemAboutApplication, "BarButtonItemAboutApplication")
        Me.BarButtonItemAboutApplication.Id = 191
        Me.BarButtonItemAboutApplication.ImageOptions.LargeImage = My.Resources.Resources.LanbetixIcon
        Me.BarButtonItemAboutApplication.Name = "BarButtonItemAboutApplication"
        Me.BarButtonItemAboutApplication.Tag = "AboutForm"
        resources.ApplyResources(Me.BarButtonItemTorriTix, "BarButtonItemTorriTix")
        Me.BarButtonItemTorriTix.Id = 192
        Me.BarButtonItemTorriTix.ImageOptions.LargeImage = My.Resources.Resources.Lanbetix_AS_Logo
        Me.BarButtonItemTorriTix.Name = "BarButtonItemTorriTix"
        Me.BarButtonItemTorriTix.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        Me.BarButtonItemTorriTix.Tag = "AboutOrganizationForm"
        resources.ApplyResources(Me.BarButtonItemAppointmentSearch, "BarButtonItemAppointmentSearch")
        Me.BarButtonItemAppointmentSearch.Id = 193
        Me.BarButtonItemAppointmentSearch.ImageOptions.Image = My.Resources.Resources.vista_medical_search_appointment_scheduler_32
        Me.BarButtonItemAppointmentSearch.ImageOptions.LargeImage = My.Resources.Resources.vista_medical_search_appointment_scheduler_32
        Me.BarButtonItemAppointmentSearch.Name = "BarButtonItemAppointmentSearch"
        Me.BarButtonItemAppointmentSearch.Tag = "FormSearch"
        resources.ApplyResources(Me.BarButtonItemGender, "BarButtonItemGender")
        Me.BarButtonItemGender.Id = 194
        Me.BarButtonItemGender.ImageOptions.Image = My.Resources.Resources.Gender_32
        Me.BarButtonItemGender.Name = "BarButtonItemGender"
        Me.BarButtonItemGender.Tag = "AnimalGenderForm"
        resources.ApplyResources(Me.BarButtonItemTrofast, "BarButtonItemTrofast")
        Me.BarButtonItemTrofast.Id = 195
        Me.BarButtonItemTrofast.ImageOptions.LargeImage = My.Resources.Resources.Lanbetix_AS_Logo
        Me.BarButtonItemTrofast.Name = "BarButtonItemTrofast"
        resources.ApplyResources(Me.BarStaticItemDownloadInProgress, "BarStaticItemDownloadInProgress")
        Me.BarStaticItemDownloadInProgress.Id = 196
        Me.BarStaticItemDownloadInProgress.ImageOptions.Image = My.Resources.Resources.realvista_mobile_application_downloads_16
        Me.BarStaticItemDownloadInProgress.Name = "BarStaticItemDownloadInProgress"
        Me.BarStaticItemDownloadInProgress.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        resources.ApplyResources(Me.BarButtonItemSpeedLogins, "BarButtonItemSpeedLogins")
        Me.BarButtonItemSpeedLogins.Id = 199
        Me.BarButtonItemSpeedLogins.ImageOptions.Image = My.Resources.Resources.futurexp_security_access_control_16
        Me.BarButtonItemSpeedLogins.ImageOptions.LargeImage = My.Resources.Resources.futurexp_security_access_control_32
        Me.BarButtonItemSpeedLogins.Name = "BarButtonItemSpeedLogins"
        Me.BarButtonItemSpeedLogins.Tag = "SpeedLoginDefinitionForm"
        resources.ApplyResources(Me.BarButtonItemNovaSoft, "BarButtonItemNovaSoft")
        Me.BarButtonItemNovaSoft.Id = 200
        Me.BarButtonItemNovaSoft.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItemNovaSoft.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItemNovaSoft.Name = "BarButtonItemNovaSoft"
        resources.ApplyResources(Me.BarButtonItemSegmentationDesigner, "BarButtonItemSegmentationDesigner")
        Me.BarButtonItemSegmentationDesigner.Id = 202
        Me.BarButtonItemSegmentationDesigner.ImageOptions.LargeImage = My.Resources.Resources.vista_construction_divider_32
        Me.BarButtonItemSegmentationDesigner.Name = "BarButtonItemSegmentationDesigner"
        Me.BarButtonItemSegmentationDesigner.Tag = "LicenseRestrictionDesignerForm"
        resources.ApplyResources(Me.BarButtonItemLicenseRestrictionPackage, "BarButtonItemLicenseRestrictionPackage")
        Me.BarButtonItemLicenseRestrictionPackage.Id = 203
        Me.BarButtonItemLicenseRestrictionPackage.ImageOptions.LargeImage = My.Resources.Resources.realvista_development_rpm_package_32
        Me.BarButtonItemLicenseRestrictionPackage.Name = "BarButtonItemLicenseRestrictionPackage"
        Me.BarButtonItemLicenseRestrictionPackage.Tag = "LicensePackageDesignerForm"
        resources.ApplyResources(Me.BarButtonItemLanbetixShop, "BarButtonItemLanbetixShop")
        Me.BarButtonItemLanbetixShop.Id = 205
        Me.BarButtonItemLanbetixShop.ImageOptions.LargeImage = My.Resources.Resources.plasticxp_business_shopping_cart_32
        Me.BarButtonItemLanbetixShop.Name = "BarButtonItemLanbetixShop"
        Me.BarButtonItemLanbetixShop.Tag = "LicenseShoppingForm"
        Me.BarEditItemMarquee.Edit = Me.RepositoryItemMarqueeProgressBar1
        Me.BarEditItemMarquee.EditHeight = 18
        Me.BarEditItemMarquee.Id = 206
        Me.BarEditItemMarquee.Name = "BarEditItemMarquee"
        Me.BarEditItemMarquee.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        Me.BarEditItemMarquee.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        Me.RepositoryItemMarqueeProgressBar1.Name = "RepositoryItemMarqueeProgressBar1"
        Me.RepositoryItemMarqueeProgressBar1.ProgressAnimationMode = DevExpress.Utils.Drawing.ProgressAnimationMode.Cycle
        resources.ApplyResources(Me.BarButtonItemPracticeAppointments, "BarButtonItemPracticeAppointments")
        Me.BarButtonItemPracticeAppointments.Id = 207
        Me.BarButtonItemPracticeAppointments.ImageOptions.Image = My.Resources.Resources.diamond_general_clock_32
        Me.BarButtonItemPracticeAppointments.ImageOptions.LargeImage = My.Resources.Resources.diamond_general_clock_32
        Me.BarButtonItemPracticeAppointments.Name = "BarButtonItemPracticeAppointments"
        Me.BarButtonItemPracticeAppointments.Tag = "AppointmentForm"
        resources.ApplyResources(Me.BarButtonItemVisitAppointmentsSearch, "BarButtonItemVisitAppointmentsSearch")
        Me.BarButtonItemVisitAppointmentsSearch.Id = 208
        Me.BarButtonItemVisitAppointmentsSearch.ImageOptions.LargeImage = My.Resources.Resources.diamond_general_clock_32
        Me.BarButtonItemVisitAppointmentsSearch.Name = "BarButtonItemVisitAppointmentsSearch"
        Me.BarButtonItemVisitAppointmentsSearch.Tag = "PracticeAppointmentSearch"
        resources.ApplyResources(Me.BarButtonItemPracticeInternetSync, "BarButtonItemPracticeInternetSync")
        Me.BarButtonItemPracticeInternetSync.Id = 209
        Me.BarButtonItemPracticeInternetSync.ImageOptions.LargeImage = My.Resources.Resources.supervista_general_world_upload_32
        Me.BarButtonItemPracticeInternetSync.Name = "BarButtonItemPracticeInternetSync"
        Me.BarButtonItemPracticeInternetSync.Tag = "PracticeWebserviceSyncForm"
        resources.ApplyResources(Me.BarButtonItemPracticeFarmLog, "BarButtonItemPracticeFarmLog")
        Me.BarButtonItemPracticeFarmLog.Id = 210
        Me.BarButtonItemPracticeFarmLog.ImageOptions.Image = My.Resources.Resources.vista_projectmanagment_data_management_32
        Me.BarButtonItemPracticeFarmLog.ImageOptions.LargeImage = My.Resources.Resources.vista_projectmanagment_data_management_32
        Me.BarButtonItemPracticeFarmLog.Name = "BarButtonItemPracticeFarmLog"
        Me.BarButtonItemPracticeFarmLog.Tag = "FarmLogForm"
        resources.ApplyResources(Me.BarButtonItemVisit, "BarButtonItemVisit")
        Me.BarButtonItemVisit.Id = 211
        Me.BarButtonItemVisit.ImageOptions.Image = My.Resources.Resources.xmac_security_white_list_32
        Me.BarButtonItemVisit.ImageOptions.LargeImage = My.Resources.Resources.xmac_security_white_list_32
        Me.BarButtonItemVisit.Name = "BarButtonItemVisit"
        Me.BarButtonItemVisit.Tag = "VisitForm"
        resources.ApplyResources(Me.BarButtonItemVisitSearch, "BarButtonItemVisitSearch")
        Me.BarButtonItemVisitSearch.Id = 212
        Me.BarButtonItemVisitSearch.ImageOptions.Image = My.Resources.Resources.futurexp_text_search_b_32
        Me.BarButtonItemVisitSearch.ImageOptions.LargeImage = My.Resources.Resources.futurexp_text_search_b_32
        Me.BarButtonItemVisitSearch.Name = "BarButtonItemVisitSearch"
        Me.BarButtonItemVisitSearch.Tag = "VisitSearchForm"
        resources.ApplyResources(Me.BarButtonItemPracticeMobileSync, "BarButtonItemPracticeMobileSync")
        Me.BarButtonItemPracticeMobileSync.Id = 213
        Me.BarButtonItemPracticeMobileSync.ImageOptions.Image = My.Resources.Resources.MobileSync
        Me.BarButtonItemPracticeMobileSync.ImageOptions.LargeImage = My.Resources.Resources.MobileSync
        Me.BarButtonItemPracticeMobileSync.Name = "BarButtonItemPracticeMobileSync"
        Me.BarButtonItemPracticeMobileSync.Tag = "PhoneSyncForm"
        resources.ApplyResources(Me.BarButtonItemVisitOverview, "BarButtonItemVisitOverview")
        Me.BarButtonItemVisitOverview.Id = 214
        Me.BarButtonItemVisitOverview.ImageOptions.Image = My.Resources.Resources.futurexp_networking_list_32
        Me.BarButtonItemVisitOverview.ImageOptions.LargeImage = My.Resources.Resources.futurexp_networking_list_32
        Me.BarButtonItemVisitOverview.Name = "BarButtonItemVisitOverview"
        Me.BarButtonItemVisitOverview.Tag = "VisitOverviewForm"
        resources.ApplyResources(Me.BarButtonItemSqlWizard, "BarButtonItemSqlWizard")
        Me.BarButtonItemSqlWizard.Id = 215
        Me.BarButtonItemSqlWizard.ImageOptions.Image = My.Resources.Resources.impressions_webdesign_database_development_16
        Me.BarButtonItemSqlWizard.Name = "BarButtonItemSqlWizard"
        Me.BarButtonItemSqlWizard.Tag = "SqlTroubleshootingWizard"
        resources.ApplyResources(Me.BarButtonItemStorageTree, "BarButtonItemStorageTree")
        Me.BarButtonItemStorageTree.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.BarButtonItemStorageTree.Id = 217
        Me.BarButtonItemStorageTree.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItemStorageTree.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItemStorageTree.Name = "BarButtonItemStorageTree"
        Me.BarButtonItemStorageTree.Tag = "StorageTreeForm"
        resources.ApplyResources(Me.BarButtonItemStockItem, "BarButtonItemStockItem")
        Me.BarButtonItemStockItem.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.BarButtonItemStockItem.Id = 219
        Me.BarButtonItemStockItem.Name = "BarButtonItemStockItem"
        Me.BarButtonItemStockItem.Tag = "StockItemForm"
        Me.BarStaticItemLicense.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BarStaticItemLicense.Id = 220
        Me.BarStaticItemLicense.Name = "BarStaticItemLicense"
        resources.ApplyResources(Me.BarButtonItemSuppliers, "BarButtonItemSuppliers")
        Me.BarButtonItemSuppliers.Id = 221
        Me.BarButtonItemSuppliers.ImageOptions.Image = My.Resources.Resources.supervista_accounting_truck_16
        Me.BarButtonItemSuppliers.ImageOptions.LargeImage = My.Resources.Resources.supervista_accounting_truck_32
        Me.BarButtonItemSuppliers.Name = "BarButtonItemSuppliers"
        Me.BarButtonItemSuppliers.Tag = "SupplierForm"
        resources.ApplyResources(Me.BarButtonItemPurcahseOrder, "BarButtonItemPurcahseOrder")
        Me.BarButtonItemPurcahseOrder.Id = 222
        Me.BarButtonItemPurcahseOrder.ImageOptions.Image = My.Resources.Resources.supervista_accounting_dispatch_order_16
        Me.BarButtonItemPurcahseOrder.ImageOptions.LargeImage = My.Resources.Resources.supervista_accounting_dispatch_order_32
        Me.BarButtonItemPurcahseOrder.Name = "BarButtonItemPurcahseOrder"
        Me.BarButtonItemPurcahseOrder.Tag = "PurchaseOrderForm"
        resources.ApplyResources(Me.BarButtonItemLablinkAdministration, "BarButtonItemLablinkAdministration")
        Me.BarButtonItemLablinkAdministration.Id = 223
        Me.BarButtonItemLablinkAdministration.ImageOptions.Image = My.Resources.Resources.realvista_educationicons_laboratory_16
        Me.BarButtonItemLablinkAdministration.Name = "BarButtonItemLablinkAdministration"
        Me.BarButtonItemLablinkAdministration.Tag = "LabAdministration"
        Me.BarButtonItemLablinkAdministration.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        resources.ApplyResources(Me.BarButtonItemInventoryImportWizard, "BarButtonItemInventoryImportWizard")
        Me.BarButtonItemInventoryImportWizard.Id = 224
        Me.BarButtonItemInventoryImportWizard.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItemInventoryImportWizard.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItemInventoryImportWizard.Name = "BarButtonItemInventoryImportWizard"
        Me.BarButtonItemInventoryImportWizard.Tag = "ImportWizardForm"
        resources.ApplyResources(Me.BarButtonItemBusinessRules, "BarButtonItemBusinessRules")
        Me.BarButtonItemBusinessRules.Id = 225
        Me.BarButtonItemBusinessRules.ImageOptions.Image = My.Resources.Resources.realvista_educationicons_laws_16
        Me.BarButtonItemBusinessRules.ImageOptions.LargeImage = My.Resources.Resources.supervista_educationicons_laws_32
        Me.BarButtonItemBusinessRules.Name = "BarButtonItemBusinessRules"
        Me.BarButtonItemBusinessRules.Tag = "BusinessRulesForm"
        resources.ApplyResources(Me.BarButtonItemInventory, "BarButtonItemInventory")
        Me.BarButtonItemInventory.Id = 229
        Me.BarButtonItemInventory.ImageOptions.Image = CType(resources.GetObject("BarButtonItemInventory.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItemInventory.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItemInventory.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItemInventory.Name = "BarButtonItemInventory"
        Me.BarButtonItemInventory.Tag = "InventoryDashboard"
        resources.ApplyResources(Me.BarButtonItemInventoryItemsReceiveForm, "BarButtonItemInventoryItemsReceiveForm")
        Me.BarButtonItemInventoryItemsReceiveForm.Id = 230
        Me.BarButtonItemInventoryItemsReceiveForm.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItemInventoryItemsReceiveForm.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItemInventoryItemsReceiveForm.Name = "BarButtonItemInventoryItemsReceiveForm"
        Me.BarButtonItemInventoryItemsReceiveForm.Tag = "ReceiveForm"
        resources.ApplyResources(Me.BarButtonItemInventoryUnit, "BarButtonItemInventoryUnit")
        Me.BarButtonItemInventoryUnit.Id = 231
        Me.BarButtonItemInventoryUnit.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItemInventoryUnit.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItemInventoryUnit.Name = "BarButtonItemInventoryUnit"
        Me.BarButtonItemInventoryUnit.Tag = "InventoryUnitForm"
        resources.ApplyResources(Me.BarButtonItemInventoryStockCount, "BarButtonItemInventoryStockCount")
        Me.BarButtonItemInventoryStockCount.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.BarButtonItemInventoryStockCount.Id = 232
        Me.BarButtonItemInventoryStockCount.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItemInventoryStockCount.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItemInventoryStockCount.Name = "BarButtonItemInventoryStockCount"
        Me.BarButtonItemInventoryStockCount.Tag = "StockCountForm"
        resources.ApplyResources(Me.BarStaticItemChangelogArchive, "BarStaticItemChangelogArchive")
        Me.BarStaticItemChangelogArchive.Id = 233
        Me.BarStaticItemChangelogArchive.ImageOptions.Image = My.Resources.Resources.realvista_communications_send_archive_16
        Me.BarStaticItemChangelogArchive.Name = "BarStaticItemChangelogArchive"
        Me.BarStaticItemChangelogArchive.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        resources.ApplyResources(Me.BarButtonItemInventoryAssemblyDisassemblyWizard, "BarButtonItemInventoryAssemblyDisassemblyWizard")
        Me.BarButtonItemInventoryAssemblyDisassemblyWizard.Id = 234
        Me.BarButtonItemInventoryAssemblyDisassemblyWizard.ImageOptions.Image = CType(resources.GetObject("BarButtonItemInventoryAssemblyDisassemblyWizard.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItemInventoryAssemblyDisassemblyWizard.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItemInventoryAssemblyDisassemblyWizard.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItemInventoryAssemblyDisassemblyWizard.Name = "BarButtonItemInventoryAssemblyDisassemblyWizard"
        Me.BarButtonItemInventoryAssemblyDisassemblyWizard.Tag = "InventoryAssemblyDisassemblyWizard"
        resources.ApplyResources(Me.BarStaticItemIndexing, "BarStaticItemIndexing")
        Me.BarStaticItemIndexing.Id = 235
        Me.BarStaticItemIndexing.ImageOptions.Image = My.Resources.Resources.technology_16x16
        Me.BarStaticItemIndexing.ImageOptions.LargeImage = My.Resources.Resources.technology_32x32
        Me.BarStaticItemIndexing.Name = "BarStaticItemIndexing"
        Me.BarStaticItemIndexing.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        resources.ApplyResources(Me.BarButtonItem3, "BarButtonItem3")
        Me.BarButtonItem3.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.BarButtonItem3.Id = 236
        Me.BarButtonItem3.Name = "BarButtonItem3"
        resources.ApplyResources(Me.BarButtonItem4, "BarButtonItem4")
        Me.BarButtonItem4.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.BarButtonItem4.Id = 237
        Me.BarButtonItem4.Name = "BarButtonItem4"
        Me.BarStaticItemOyatel.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BarStaticItemOyatel.AllowRightClickInMenu = False
        Me.BarStaticItemOyatel.Id = 238
        Me.BarStaticItemOyatel.Name = "BarStaticItemOyatel"
        resources.ApplyResources(Me.BarButtonItemObservations, "BarButtonItemObservations")
        Me.BarButtonItemObservations.Id = 239
        Me.BarButtonItemObservations.ImageOptions.Image = My.Resources.Resources.showtestreport_16x16
        Me.BarButtonItemObservations.ImageOptions.LargeImage = My.Resources.Resources.showtestreport_32x32
        Me.BarButtonItemObservations.Name = "BarButtonItemObservations"
        Me.BarButtonItemObservations.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemObservations.Tag = "SurveyEditorForm"
        resources.ApplyResources(Me.BarButtonItemSetupStartInventory, "BarButtonItemSetupStartInventory")
        Me.BarButtonItemSetupStartInventory.Id = 240
        Me.BarButtonItemSetupStartInventory.ImageOptions.Image = CType(resources.GetObject("BarButtonItemSetupStartInventory.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItemSetupStartInventory.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItemSetupStartInventory.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItemSetupStartInventory.Name = "BarButtonItemSetupStartInventory"
        Me.BarButtonItemSetupStartInventory.Tag = "ReceiveForm"
        resources.ApplyResources(Me.BarButtonItemPriceHeadlines, "BarButtonItemPriceHeadlines")
        Me.BarButtonItemPriceHeadlines.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.BarButtonItemPriceHeadlines.Id = 241
        Me.BarButtonItemPriceHeadlines.ImageOptions.Image = My.Resources.Resources.bullets_16x16
        Me.BarButtonItemPriceHeadlines.ImageOptions.LargeImage = My.Resources.Resources.bullets_32x32
        Me.BarButtonItemPriceHeadlines.Name = "BarButtonItemPriceHeadlines"
        Me.BarButtonItemPriceHeadlines.Tag = "PriceHeadlineForm"
        resources.ApplyResources(Me.BarButtonItemSetupInventory, "BarButtonItemSetupInventory")
        Me.BarButtonItemSetupInventory.Id = 243
        Me.BarButtonItemSetupInventory.ImageOptions.Image = CType(resources.GetObject("BarButtonItemSetupInventory.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItemSetupInventory.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItemSetupInventory.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItemSetupInventory.Name = "BarButtonItemSetupInventory"
        Me.BarButtonItemSetupInventory.Tag = "SetupInventoryWizardForm"
        resources.ApplyResources(Me.BarButtonItemConfigure, "BarButtonItemConfigure")
        Me.BarButtonItemConfigure.Id = 244
        Me.BarButtonItemConfigure.ImageOptions.LargeImage = My.Resources.Resources.technology_32x32
        Me.BarButtonItemConfigure.Name = "BarButtonItemConfigure"
        Me.BarButtonItemConfigure.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        Me.BarButtonItemConfigure.Tag = "ConfigurationForm"
        Me.BarLinkContainerItemMdiChildren.AllowRightClickInMenu = False
        resources.ApplyResources(Me.BarLinkContainerItemMdiChildren, "BarLinkContainerItemMdiChildren")
        Me.BarLinkContainerItemMdiChildren.Id = 245
        Me.BarLinkContainerItemMdiChildren.ImageOptions.Image = My.Resources.Resources.application_form
        Me.BarLinkContainerItemMdiChildren.ImageOptions.LargeImage = My.Resources.Resources.application_form
        Me.BarLinkContainerItemMdiChildren.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarMdiChildrenList), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemArrangeCloseAllButActive, True)})
        Me.BarLinkContainerItemMdiChildren.Name = "BarLinkContainerItemMdiChildren"
        Me.BarLinkContainerItemMdiChildren.Tag = "Permanent"
        resources.ApplyResources(Me.BarButtonItemResetQuickAccessBar, "BarButtonItemResetQuickAccessBar")
        Me.BarButtonItemResetQuickAccessBar.Id = 246
        Me.BarButtonItemResetQuickAccessBar.ImageOptions.Image = My.Resources.Resources.build_16x16
        Me.BarButtonItemResetQuickAccessBar.ImageOptions.LargeImage = My.Resources.Resources.build_32x32
        Me.BarButtonItemResetQuickAccessBar.Name = "BarButtonItemResetQuickAccessBar"
        resources.ApplyResources(Me.BarStaticItemPrintingNotice, "BarStaticItemPrintingNotice")
        Me.BarStaticItemPrintingNotice.Id = 247
        Me.BarStaticItemPrintingNotice.ImageOptions.Image = My.Resources.Resources.print_16x16
        Me.BarStaticItemPrintingNotice.ImageOptions.LargeImage = My.Resources.Resources.print_32x32
        Me.BarStaticItemPrintingNotice.Name = "BarStaticItemPrintingNotice"
        Me.BarStaticItemPrintingNotice.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.BarStaticItemPrintingNotice.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        resources.ApplyResources(Me.BarButtonItemNewAssembly, "BarButtonItemNewAssembly")
        Me.BarButtonItemNewAssembly.Id = 248
        Me.BarButtonItemNewAssembly.Name = "BarButtonItemNewAssembly"
        Me.BarButtonItemNewAssembly.Tag = "NewAssembly"
        resources.ApplyResources(Me.BarButtonItemNewDisassembly, "BarButtonItemNewDisassembly")
        Me.BarButtonItemNewDisassembly.Id = 249
        Me.BarButtonItemNewDisassembly.Name = "BarButtonItemNewDisassembly"
        Me.BarButtonItemNewDisassembly.Tag = "NewDisassembly"
        resources.ApplyResources(Me.BarButtonItemMedAdminPricing, "BarButtonItemMedAdminPricing")
        Me.BarButtonItemMedAdminPricing.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.BarButtonItemMedAdminPricing.Id = 250
        Me.BarButtonItemMedAdminPricing.ImageOptions.Image = My.Resources.Resources.realvista_accounting_collection_account_16
        Me.BarButtonItemMedAdminPricing.Name = "BarButtonItemMedAdminPricing"
        Me.BarButtonItemMedAdminPricing.Tag = "AdministrationPricingForm"
        resources.ApplyResources(Me.BarButtonItemVetCTAccount, "BarButtonItemVetCTAccount")
        Me.BarButtonItemVetCTAccount.Id = 251
        Me.BarButtonItemVetCTAccount.ImageOptions.Image = CType(resources.GetObject("BarButtonItemVetCTAccount.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItemVetCTAccount.Name = "BarButtonItemVetCTAccount"
        Me.BarButtonItemVetCTAccount.Tag = "CreateAccountForm"
        Me.BarEditItemDownloadProgress.Edit = Me.RepositoryItemDownloadProgressBar
        resources.ApplyResources(Me.BarEditItemDownloadProgress, "BarEditItemDownloadProgress")
        Me.BarEditItemDownloadProgress.Id = 253
        Me.BarEditItemDownloadProgress.Name = "BarEditItemDownloadProgress"
        Me.BarEditItemDownloadProgress.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        Me.RepositoryItemDownloadProgressBar.Name = "RepositoryItemDownloadProgressBar"
        Me.RepositoryItemDownloadProgressBar.ShowTitle = True
        Me.RepositoryItemDownloadProgressBar.Step = 1
        resources.ApplyResources(Me.BarButtonItemMerge, "BarButtonItemMerge")
        Me.BarButtonItemMerge.Id = 254
        Me.BarButtonItemMerge.ImageOptions.Image = My.Resources.Resources.solidpurpledatabar_16x16
        Me.BarButtonItemMerge.ImageOptions.LargeImage = My.Resources.Resources.solidpurpledatabar_32x32
        Me.BarButtonItemMerge.Name = "BarButtonItemMerge"
        Me.BarButtonItemMerge.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.BarButtonItemMerge.Tag = "MergeWizard"
        Me.BarButtonItemMerge.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        Me.BarStaticItemZisson.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BarStaticItemZisson.Id = 255
        Me.BarStaticItemZisson.Name = "BarStaticItemZisson"
        resources.ApplyResources(Me.BarButtonItemPrintMedicineLabels, "BarButtonItemPrintMedicineLabels")
        Me.BarButtonItemPrintMedicineLabels.Id = 255
        Me.BarButtonItemPrintMedicineLabels.ImageOptions.Image = CType(resources.GetObject("BarButtonItemPrintMedicineLabels.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItemPrintMedicineLabels.Name = "BarButtonItemPrintMedicineLabels"
        Me.BarButtonItemPrintMedicineLabels.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        Me.BarButtonItemPrintMedicineLabels.Tag = "MedicineLabelPrintForm"
        resources.ApplyResources(Me.BarButtonItemSummonsHistory, "BarButtonItemSummonsHistory")
        Me.BarButtonItemSummonsHistory.Id = 256
        Me.BarButtonItemSummonsHistory.ImageOptions.Image = CType(resources.GetObject("BarButtonItemSummonsHistory.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItemSummonsHistory.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItemSummonsHistory.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItemSummonsHistory.Name = "BarButtonItemSummonsHistory"
        Me.BarButtonItemSummonsHistory.Tag = "ReminderHistoryForm"
        resources.ApplyResources(Me.BarMdiChildrenListItem1, "BarMdiChildrenListItem1")
        Me.BarMdiChildrenListItem1.Id = 282
        Me.BarMdiChildrenListItem1.Name = "BarMdiChildrenListItem1"
        resources.ApplyResources(Me.BarButtonItem6, "BarButtonItem6")
        Me.BarButtonItem6.Id = 283
        Me.BarButtonItem6.Name = "BarButtonItem6"
        resources.ApplyResources(Me.BarButtonItemTelemedicine, "BarButtonItemTelemedicine")
        Me.BarButtonItemTelemedicine.Id = 284
        Me.BarButtonItemTelemedicine.ImageOptions.Image = My.Resources.Resources.icon_telemedicine_services_png_16x16
        Me.BarButtonItemTelemedicine.ImageOptions.LargeImage = My.Resources.Resources.icon_telemedicine_services_png_32x32
        Me.BarButtonItemTelemedicine.Name = "BarButtonItemTelemedicine"
        Me.BarButtonItemTelemedicine.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        Me.BarButtonItemTelemedicine.Tag = "Telemedicine"
        resources.ApplyResources(Me.BarButtonItemMacroEditor, "BarButtonItemMacroEditor")
        Me.BarButtonItemMacroEditor.Id = 285
        Me.BarButtonItemMacroEditor.ImageOptions.Image = CType(resources.GetObject("BarButtonItemMacroEditor.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItemMacroEditor.Name = "BarButtonItemMacroEditor"
        Me.BarButtonItemMacroEditor.Tag = "MacroEditor"
        resources.ApplyResources(Me.BarButtonItemImportPayments, "BarButtonItemImportPayments")
        Me.BarButtonItemImportPayments.Id = 286
        Me.BarButtonItemImportPayments.ImageOptions.Image = CType(resources.GetObject("BarButtonItemImportPayments.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItemImportPayments.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItemImportPayments.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItemImportPayments.Name = "BarButtonItemImportPayments"
        Me.BarButtonItemImportPayments.Tag = "ImportPaymentForm"
        resources.ApplyResources(Me.BarButtonItemVisitOld, "BarButtonItemVisitOld")
        Me.BarButtonItemVisitOld.Id = 287
        Me.BarButtonItemVisitOld.ImageOptions.Image = My.Resources.Resources.xmac_security_white_list_32
        Me.BarButtonItemVisitOld.ImageOptions.LargeImage = My.Resources.Resources.xmac_security_white_list_32
        Me.BarButtonItemVisitOld.Name = "BarButtonItemVisitOld"
        Me.BarButtonItemVisitOld.Tag = "VisitFormOld"
        resources.ApplyResources(Me.BarButtonItemCustomKnowledgeBase, "BarButtonItemCustomKnowledgeBase")
        Me.BarButtonItemCustomKnowledgeBase.Id = 288
        Me.BarButtonItemCustomKnowledgeBase.ImageOptions.LargeImage = My.Resources.Resources.realvista_security_knowledge_base_32
    End Sub

End Class
