Option Explicit On

Partial Class Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Friend WithEvents BarButtonItemReportViewer As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupReports As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItemStockList As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemStockMovements As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemWarehouse As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemResetAllLayouts As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemPurchcaseOrders As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemSetupWizard As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemStockAtRisk As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemCostOfGoods As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarStaticItemWebServiceActivity As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarButtonItemQueryBuilder As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupQuery As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarStaticItemActiveControl As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents ApplicationStatusBarButtonGroup As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BarButtonItemRolesAndAccess As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemDeliverDHP As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupMedicalDHP As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItemDHPSearch As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemDHPValidationError As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemDHPGetDiagnosis As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemInternetService As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarStaticItemTimeToOpenForm As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarButtonItemAccountClients As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemShowAll As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemDisableNonAccessItems As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupMenuVisibility As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItemAccessibleItemsOnly As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemMailMerge As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BackgroundWorkerMain As System.ComponentModel.BackgroundWorker
    Friend WithEvents BarButtonItemAccountsReceivablesOverdue As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemKnowledgeBase As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonGlobalHelp As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageKnowledgebase As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents BarButtonItemReconcilePayTerminal As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemPayTerminalTurnover As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupReminderSettings As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroupSettings As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroupCashCount As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItemDailyOverview2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemEconomicIndicators As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupEconomicOverview As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupKnolwdgebase As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItemAboutApplication As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemTorriTix As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupBackup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroupAbout As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItemAppointmentSearch As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemGender As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemTrofast As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupOverview As DevExpress.XtraBars.Ribbon.RibbonPageGroup
End Class
