Partial Class Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Friend WithEvents BarButtonItemSystemSettings As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemSystemPeripherals As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageSales As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageCustomer As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageUserSettings As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroupDatabase As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItemResetCustomLayout As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarMdiChildrenList As DevExpress.XtraBars.BarMdiChildrenListItem
    Friend WithEvents RepositoryItemLookUpEditSkinSelector As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents BarSubItemAppearance As DevExpress.XtraBars.BarSubItem
    Friend WithEvents SkinsLink As DevExpress.XtraBars.BarLinkContainerItem
    Friend WithEvents BarButtonItemGallery As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarLinkContainerItemLanguages As DevExpress.XtraBars.BarLinkContainerItem
    Friend WithEvents RibbonPageGroupAppearance As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroupLanguage As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarStaticItemConnection As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItemVersion As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItemTestMode As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarLinkContainerItemLayouts As DevExpress.XtraBars.BarLinkContainerItem
    Friend WithEvents BarButtonItemArrangeCascade As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemArrangeTileHorizontal As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemArrangeTileVertical As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents DockManager1 As Torritix.Controls.ClickableDockManager
    Friend WithEvents DockPanelTasks As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockPanel3_Container As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents DockPanelBills As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockPanel2_Container As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents DockPanelPatientRecords As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockPanel1_Container As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents ApplicationMenuMain As DevExpress.XtraBars.Ribbon.ApplicationMenu
    Friend WithEvents hideContainerLeft As DevExpress.XtraBars.Docking.AutoHideContainer
    Friend WithEvents BarButtonItemClose As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemQuickPatientRecord As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemSales As DevExpress.XtraBars.BarButtonItem

    Friend WithEvents BarButtonItemQuickAppointments As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents AlertControl1 As DevExpress.XtraBars.Alerter.AlertControl
    Friend WithEvents BarEditItemFindCommand As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemPopupContainerEditFindCommand As DevExpress.XtraEditors.Repository.RepositoryItemPopupContainerEdit
    Friend WithEvents RepositoryItemPopupContainerEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemPopupContainerEdit
    Friend WithEvents RepositoryItemPopupContainerEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemPopupContainerEdit
    Friend WithEvents BarButtonItemFill As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubItem1 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarLinkContainerItem2 As DevExpress.XtraBars.BarLinkContainerItem
    Friend WithEvents BarLinkContainerItem3 As DevExpress.XtraBars.BarLinkContainerItem

End Class
