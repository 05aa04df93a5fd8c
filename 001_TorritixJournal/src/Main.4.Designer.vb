Partial Class Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        '
        'BarButtonItemCustomKnowledgeBase
        '
        Me.BarButtonItemCustomKnowledgeBase.Name = "BarButtonItemCustomKnowledgeBase"
        Me.BarButtonItemCustomKnowledgeBase.Tag = "CustomKnowledgeBase"
        '
        'BarButtonItemCashRegisters
        '
        resources.ApplyResources(Me.BarButtonItemCashRegisters, "BarButtonItemCashRegisters")
        Me.BarButtonItemCashRegisters.Id = 289
        Me.BarButtonItemCashRegisters.ImageOptions.Image = CType(resources.GetObject("BarButtonItemCashRegisters.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItemCashRegisters.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItemCashRegisters.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItemCashRegisters.Name = "BarButtonItemCashRegisters"
        Me.BarButtonItemCashRegisters.Tag = "CashRegisters"
        '
        'BarStaticItemProfiler
        '
        Me.BarStaticItemProfiler.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BarStaticItemProfiler.Id = 290
        Me.BarStaticItemProfiler.Name = "BarStaticItemProfiler"
        '
        'BarButtonItemAnonymize
        '
        resources.ApplyResources(Me.BarButtonItemAnonymize, "BarButtonItemAnonymize")
        Me.BarButtonItemAnonymize.Id = 291
        Me.BarButtonItemAnonymize.ImageOptions.LargeImage = My.Resources.Resources.anonymize
        Me.BarButtonItemAnonymize.Name = "BarButtonItemAnonymize"
        Me.BarButtonItemAnonymize.Tag = "CustomerAnonymization"
        Me.BarButtonItemAnonymize.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BarButtonItemCreateHospitalisationPlanTemplate
        '
        resources.ApplyResources(Me.BarButtonItemCreateHospitalisationPlanTemplate, "BarButtonItemCreateHospitalisationPlanTemplate")
        Me.BarButtonItemCreateHospitalisationPlanTemplate.Id = 292
        Me.BarButtonItemCreateHospitalisationPlanTemplate.ImageOptions.Image = CType(resources.GetObject("BarButtonItemCreateHospitalisationPlanTemplate.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItemCreateHospitalisationPlanTemplate.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItemCreateHospitalisationPlanTemplate.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItemCreateHospitalisationPlanTemplate.Name = "BarButtonItemCreateHospitalisationPlanTemplate"
        Me.BarButtonItemCreateHospitalisationPlanTemplate.Tag = "HospitalisationTemplateForm"
        '
        'BarStaticItemExportingNotice
        '
        resources.ApplyResources(Me.BarStaticItemExportingNotice, "BarStaticItemExportingNotice")
        Me.BarStaticItemExportingNotice.Id = 293
        Me.BarStaticItemExportingNotice.ImageOptions.Image = My.Resources.Resources.realvista_mobile_data_transfer_32
        Me.BarStaticItemExportingNotice.ImageOptions.LargeImage = My.Resources.Resources.realvista_mobile_data_transfer_32
        Me.BarStaticItemExportingNotice.Name = "BarStaticItemExportingNotice"
        Me.BarStaticItemExportingNotice.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.BarStaticItemExportingNotice.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BarButtonItemReceiptInvoiceExport
        '
        resources.ApplyResources(Me.BarButtonItemReceiptInvoiceExport, "BarButtonItemReceiptInvoiceExport")
        Me.BarButtonItemReceiptInvoiceExport.Id = 296
        Me.BarButtonItemReceiptInvoiceExport.ImageOptions.LargeImage = My.Resources.Resources.pdf_export_32x32
        Me.BarButtonItemReceiptInvoiceExport.Name = "BarButtonItemReceiptInvoiceExport"
        Me.BarButtonItemReceiptInvoiceExport.Tag = "ReceiptExportForm"
        Me.BarButtonItemReceiptInvoiceExport.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BarButtonItemReceiptExport
        '
        resources.ApplyResources(Me.BarButtonItemReceiptExport, "BarButtonItemReceiptExport")
        Me.BarButtonItemReceiptExport.Id = 297
        Me.BarButtonItemReceiptExport.ImageOptions.Image = My.Resources.Resources.pdf_export_32x32
        Me.BarButtonItemReceiptExport.Name = "BarButtonItemReceiptExport"
        Me.BarButtonItemReceiptExport.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        Me.BarButtonItemReceiptExport.Tag = "ReceiptExportForm"
        '
        'BarButtonConsentsSearch
        '
        resources.ApplyResources(Me.BarButtonConsentsSearch, "BarButtonConsentsSearch")
        Me.BarButtonConsentsSearch.Id = 298
        Me.BarButtonConsentsSearch.ImageOptions.LargeImage = My.Resources.Resources.icons8_consent_32
        Me.BarButtonConsentsSearch.Name = "BarButtonConsentsSearch"
        Me.BarButtonConsentsSearch.Tag = "ConsentsSearch"
        '
        'BarButtonItemConsentDesigner
        '
        resources.ApplyResources(Me.BarButtonItemConsentDesigner, "BarButtonItemConsentDesigner")
        Me.BarButtonItemConsentDesigner.Id = 299
        Me.BarButtonItemConsentDesigner.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItemConsentDesigner.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItemConsentDesigner.Name = "BarButtonItemConsentDesigner"
        Me.BarButtonItemConsentDesigner.Tag = "ConsentDesigner"
        '-------------------------------------------------------------------------------------
        ' RibbonPageBooking
        '-------------------------------------------------------------------------------------
        Me.RibbonPageBooking.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupAppointments, Me.RibbonPageGroupRoster, Me.RibbonPageGroupPracticeAppointments})
        Me.RibbonPageBooking.Image = My.Resources.Resources.realvista_accounting_calendar_month_16
        Me.RibbonPageBooking.Name = "RibbonPageBooking"
        resources.ApplyResources(Me.RibbonPageBooking, "RibbonPageBooking")
        '
        'RibbonPageGroupAppointments
        '
        Me.RibbonPageGroupAppointments.AllowTextClipping = False
        Me.RibbonPageGroupAppointments.ItemLinks.Add(Me.BarButtonItemAppointments)
        Me.RibbonPageGroupAppointments.ItemLinks.Add(Me.BarButtonItemAppointmentSearch)
        Me.RibbonPageGroupAppointments.Name = "RibbonPageGroupAppointments"
        Me.RibbonPageGroupAppointments.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupAppointments, "RibbonPageGroupAppointments")
        '
        'RibbonPageGroupRoster
        '
        Me.RibbonPageGroupRoster.AllowMinimize = False
        Me.RibbonPageGroupRoster.AllowTextClipping = False
        Me.RibbonPageGroupRoster.ItemLinks.Add(Me.BarButtonItemRoster)
        Me.RibbonPageGroupRoster.Name = "RibbonPageGroupRoster"
        Me.RibbonPageGroupRoster.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupRoster, "RibbonPageGroupRoster")
        '
        'RibbonPageGroupPracticeAppointments
        '
        Me.RibbonPageGroupPracticeAppointments.AllowMinimize = False
        Me.RibbonPageGroupPracticeAppointments.AllowTextClipping = False
        Me.RibbonPageGroupPracticeAppointments.ItemLinks.Add(Me.BarButtonItemPracticeAppointments)
        Me.RibbonPageGroupPracticeAppointments.Name = "RibbonPageGroupPracticeAppointments"
        Me.RibbonPageGroupPracticeAppointments.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupPracticeAppointments, "RibbonPageGroupPracticeAppointments")
        '-------------------------------------------------------------------------------------
        ' RibbonPageCustomer
        '-------------------------------------------------------------------------------------
        Me.RibbonPageCustomer.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupCustomerRecords, Me.RibbonPageGroupPracticeFarmLog, Me.RibbonPageGroupCommunications, Me.RibbonPageGroupSummons, Me.RibbonPageGroupReminderSettings, Me.RibbonPageGroupCustomerSettings, Me.RibbonPageGroupAnimalSettings})
        Me.RibbonPageCustomer.Image = My.Resources.Resources.realvista_general_clients_16
        Me.RibbonPageCustomer.Name = "RibbonPageCustomer"
        resources.ApplyResources(Me.RibbonPageCustomer, "RibbonPageCustomer")
        '
        'RibbonPageGroupCustomerRecords
        '
        Me.RibbonPageGroupCustomerRecords.AllowTextClipping = False
        Me.RibbonPageGroupCustomerRecords.ItemLinks.Add(Me.BarButtonItemCustomerRecords)
        Me.RibbonPageGroupCustomerRecords.ItemLinks.Add(Me.BarButtonItemCustomerSearch)
        Me.RibbonPageGroupCustomerRecords.ItemLinks.Add(Me.BarButtonItemAnonymize)
        Me.RibbonPageGroupCustomerRecords.ItemLinks.Add(Me.BarButtonItemConsentDesigner, True)
        Me.RibbonPageGroupCustomerRecords.ItemLinks.Add(Me.BarButtonConsentsSearch)
        Me.RibbonPageGroupCustomerRecords.ItemLinks.Add(Me.BarButtonItemAddresses, True)
        Me.RibbonPageGroupCustomerRecords.ItemLinks.Add(Me.BarButtonItemInsuranceCompanies)
        Me.RibbonPageGroupCustomerRecords.ItemLinks.Add(Me.BarButtonItemPostalCodes)
        Me.RibbonPageGroupCustomerRecords.Name = "RibbonPageGroupCustomerRecords"
        Me.RibbonPageGroupCustomerRecords.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupCustomerRecords, "RibbonPageGroupCustomerRecords")
        '
        'RibbonPageGroupPracticeFarmLog
        '
        Me.RibbonPageGroupPracticeFarmLog.AllowTextClipping = False
        Me.RibbonPageGroupPracticeFarmLog.ItemLinks.Add(Me.BarButtonItemPracticeFarmLog)
        Me.RibbonPageGroupPracticeFarmLog.Name = "RibbonPageGroupPracticeFarmLog"
        Me.RibbonPageGroupPracticeFarmLog.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupPracticeFarmLog, "RibbonPageGroupPracticeFarmLog")
        '
        'RibbonPageGroupCommunications
        '
        Me.RibbonPageGroupCommunications.AllowTextClipping = False
        Me.RibbonPageGroupCommunications.ItemLinks.Add(Me.BarButtonItemSendEmail)
        Me.RibbonPageGroupCommunications.ItemLinks.Add(Me.BarButtonItemSendSMS)
        Me.RibbonPageGroupCommunications.ItemLinks.Add(Me.BarButtonItemMailMerge, True)
        Me.RibbonPageGroupCommunications.Name = "RibbonPageGroupCommunications"
        Me.RibbonPageGroupCommunications.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupCommunications, "RibbonPageGroupCommunications")
        '
        'RibbonPageGroupSummons
        '
        Me.RibbonPageGroupSummons.ItemLinks.Add(Me.BarButtonItemPrepareSendSummons)
        Me.RibbonPageGroupSummons.ItemLinks.Add(Me.BarButtonItemSummonsHistory)
        Me.RibbonPageGroupSummons.ItemLinks.Add(Me.BarButtonItemSummonsOverview)
        Me.RibbonPageGroupSummons.ItemLinks.Add(Me.BarButtonItemSearchSummons)
        Me.RibbonPageGroupSummons.Name = "RibbonPageGroupSummons"
        Me.RibbonPageGroupSummons.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupSummons, "RibbonPageGroupSummons")
        '
        'RibbonPageGroupReminderSettings
        '
        Me.RibbonPageGroupReminderSettings.AllowMinimize = False
        Me.RibbonPageGroupReminderSettings.AllowTextClipping = False
        Me.RibbonPageGroupReminderSettings.ItemLinks.Add(Me.BarButtonItemSummonsTypes)
        Me.RibbonPageGroupReminderSettings.ItemLinks.Add(Me.BarButtonItemSummonsLetters)
        Me.RibbonPageGroupReminderSettings.Name = "RibbonPageGroupReminderSettings"
        Me.RibbonPageGroupReminderSettings.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupReminderSettings, "RibbonPageGroupReminderSettings")
        '
        'RibbonPageGroupCustomerSettings
        '
        Me.RibbonPageGroupCustomerSettings.AllowTextClipping = False
        Me.RibbonPageGroupCustomerSettings.ItemLinks.Add(Me.BarButtonItemCustomerTypes)
        Me.RibbonPageGroupCustomerSettings.ItemLinks.Add(Me.BarButtonItemContactTypes)
        Me.RibbonPageGroupCustomerSettings.Name = "RibbonPageGroupCustomerSettings"
        Me.RibbonPageGroupCustomerSettings.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupCustomerSettings, "RibbonPageGroupCustomerSettings")
        '
        'RibbonPageGroupAnimalSettings
        '
        Me.RibbonPageGroupAnimalSettings.AllowTextClipping = False
        Me.RibbonPageGroupAnimalSettings.ItemLinks.Add(Me.BarButtonItemAnimalSpecies)
        Me.RibbonPageGroupAnimalSettings.ItemLinks.Add(Me.BarButtonItemRaces)
        Me.RibbonPageGroupAnimalSettings.ItemLinks.Add(Me.BarButtonItemGender)
        Me.RibbonPageGroupAnimalSettings.ItemLinks.Add(Me.BarButtonItemAnimalColors)
        Me.RibbonPageGroupAnimalSettings.ItemLinks.Add(Me.BarButtonItemMedicalRecordIcons)
        Me.RibbonPageGroupAnimalSettings.ItemLinks.Add(Me.BarButtonItemAnimalStatuses)
        Me.RibbonPageGroupAnimalSettings.ItemLinks.Add(Me.BarButtonItemAnimalAutomaticInactivation)
        Me.RibbonPageGroupAnimalSettings.Name = "RibbonPageGroupAnimalSettings"
        Me.RibbonPageGroupAnimalSettings.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupAnimalSettings, "RibbonPageGroupAnimalSettings")
        '-------------------------------------------------------------------------------------
        ' RibbonPageMedical
        '-------------------------------------------------------------------------------------
        Me.RibbonPageMedical.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupPracticeVisit, Me.RibbonPageGroupMedicalRecord, Me.RibbonPageGroupPracticePhoneSync, Me.RibbonPageGroupMedication, Me.RibbonPageGroupLab, Me.RibbonPageGroupMedicalDHP, Me.RibbonPageGroupMedicalSettings, Me.RibbonPageGroupSettings})
        Me.RibbonPageMedical.Image = My.Resources.Resources.realvista_medical_stethoscope_16
        Me.RibbonPageMedical.Name = "RibbonPageMedical"
        resources.ApplyResources(Me.RibbonPageMedical, "RibbonPageMedical")
        '
        'RibbonPageGroupPracticeVisit
        '
        Me.RibbonPageGroupPracticeVisit.AllowMinimize = False
        Me.RibbonPageGroupPracticeVisit.AllowTextClipping = False
        Me.RibbonPageGroupPracticeVisit.ItemLinks.Add(Me.BarButtonItemVisit)
        Me.RibbonPageGroupPracticeVisit.ItemLinks.Add(Me.BarButtonItemVisitOverview)
        Me.RibbonPageGroupPracticeVisit.ItemLinks.Add(Me.BarButtonItemVisitSearch)
        Me.RibbonPageGroupPracticeVisit.ItemLinks.Add(Me.BarButtonItemVisitOld)
        Me.RibbonPageGroupPracticeVisit.Name = "RibbonPageGroupPracticeVisit"
        Me.RibbonPageGroupPracticeVisit.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupPracticeVisit, "RibbonPageGroupPracticeVisit")
        '
        'RibbonPageGroupMedicalRecord
        '
        Me.RibbonPageGroupMedicalRecord.AllowMinimize = False
        Me.RibbonPageGroupMedicalRecord.AllowTextClipping = False
        Me.RibbonPageGroupMedicalRecord.ItemLinks.Add(Me.BarButtonItemMedicalRecord)
        Me.RibbonPageGroupMedicalRecord.ItemLinks.Add(Me.BarButtonItemSearchReferrals)
        Me.RibbonPageGroupMedicalRecord.ItemLinks.Add(Me.BarButtonItemSearchMedicalRecords)
        Me.RibbonPageGroupMedicalRecord.Name = "RibbonPageGroupMedicalRecord"
        Me.RibbonPageGroupMedicalRecord.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupMedicalRecord, "RibbonPageGroupMedicalRecord")
        '
        'RibbonPageGroupPracticePhoneSync
        '
        Me.RibbonPageGroupPracticePhoneSync.ItemLinks.Add(Me.BarButtonItemPracticeMobileSync)
        Me.RibbonPageGroupPracticePhoneSync.Name = "RibbonPageGroupPracticePhoneSync"
        Me.RibbonPageGroupPracticePhoneSync.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupPracticePhoneSync, "RibbonPageGroupPracticePhoneSync")
        '
        'RibbonPageGroupMedication
        '
        Me.RibbonPageGroupMedication.AllowTextClipping = False
        Me.RibbonPageGroupMedication.Glyph = My.Resources.Resources.realvista_text_labels_16
        Me.RibbonPageGroupMedication.ItemLinks.Add(Me.BarButtonItemPrintLabels)
        Me.RibbonPageGroupMedication.ItemLinks.Add(Me.BarButtonItemPrintMedicineLabels)
        Me.RibbonPageGroupMedication.Name = "RibbonPageGroupMedication"
        Me.RibbonPageGroupMedication.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupMedication, "RibbonPageGroupMedication")
        '
        'RibbonPageGroupLab
        '
        Me.RibbonPageGroupLab.AllowTextClipping = False
        Me.RibbonPageGroupLab.ItemLinks.Add(Me.BarButtonItemLabSchedule)
        Me.RibbonPageGroupLab.ItemLinks.Add(Me.BarButtonItemImageDiagnostics)
        Me.RibbonPageGroupLab.Name = "RibbonPageGroupLab"
        Me.RibbonPageGroupLab.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupLab, "RibbonPageGroupLab")
        '
        'RibbonPageGroupMedicalDHP
        '
        Me.RibbonPageGroupMedicalDHP.AllowMinimize = False
        Me.RibbonPageGroupMedicalDHP.AllowTextClipping = False
        Me.RibbonPageGroupMedicalDHP.ItemLinks.Add(Me.BarButtonItemInternetService)
        Me.RibbonPageGroupMedicalDHP.ItemLinks.Add(Me.BarButtonItemTelemedicine)
        Me.RibbonPageGroupMedicalDHP.Name = "RibbonPageGroupMedicalDHP"
        Me.RibbonPageGroupMedicalDHP.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupMedicalDHP, "RibbonPageGroupMedicalDHP")
        '
        'RibbonPageGroupMedicalSettings
        '
        Me.RibbonPageGroupMedicalSettings.AllowTextClipping = False
        Me.RibbonPageGroupMedicalSettings.ItemLinks.Add(Me.BarButtonItemDiagnoses)
        Me.RibbonPageGroupMedicalSettings.ItemLinks.Add(Me.BarButtonItemMedicines)
        Me.RibbonPageGroupMedicalSettings.ItemLinks.Add(Me.BarButtonItemMedAdminPricing)
        Me.RibbonPageGroupMedicalSettings.ItemLinks.Add(Me.BarButtonItemFreeTextTemplates, True)
        Me.RibbonPageGroupMedicalSettings.ItemLinks.Add(Me.BarButtonItemMedicalRecordAttachments)
        Me.RibbonPageGroupMedicalSettings.ItemLinks.Add(Me.BarButtonItemMRPriceCollections, True)
        Me.RibbonPageGroupMedicalSettings.ItemLinks.Add(Me.BarButtonItemMacroEditor)
        Me.RibbonPageGroupMedicalSettings.ItemLinks.Add(Me.BarButtonItemOnReceiptInfo)
        Me.RibbonPageGroupMedicalSettings.Name = "RibbonPageGroupMedicalSettings"
        Me.RibbonPageGroupMedicalSettings.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupMedicalSettings, "RibbonPageGroupMedicalSettings")
        '
        'RibbonPageGroupSettings
        '
        Me.RibbonPageGroupSettings.AllowTextClipping = False
        Me.RibbonPageGroupSettings.ItemLinks.Add(Me.BarButtonItemLabAdministration)
        Me.RibbonPageGroupSettings.ItemLinks.Add(Me.BarButtonItemStandardUnits)
        Me.RibbonPageGroupSettings.ItemLinks.Add(Me.BarButtonItemImageDiagnosticsSettings)
        Me.RibbonPageGroupSettings.ItemLinks.Add(Me.BarButtonItemLablinkAdministration, True)
        Me.RibbonPageGroupSettings.ItemLinks.Add(Me.BarButtonItemMedicalRecordsSchema)
        Me.RibbonPageGroupSettings.ItemLinks.Add(Me.BarButtonItemMedicalRecordStatuses)
        Me.RibbonPageGroupSettings.ItemLinks.Add(Me.BarButtonItemVetCTAccount)
        Me.RibbonPageGroupSettings.Name = "RibbonPageGroupSettings"
        Me.RibbonPageGroupSettings.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupSettings, "RibbonPageGroupSettings")
        '-------------------------------------------------------------------------------------
        ' RibbonPageHospitality
        '-------------------------------------------------------------------------------------
        Me.RibbonPageHospitality.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupOverview, Me.RibbonPageGroupPlan, Me.RibbonPageGroupHospitalizationSettings, Me.RibbonPageGroupTemplates})
        Me.RibbonPageHospitality.Image = My.Resources.Resources.realvista_medical_hospital_16
        Me.RibbonPageHospitality.Name = "RibbonPageHospitality"
        resources.ApplyResources(Me.RibbonPageHospitality, "RibbonPageHospitality")
        '
        'RibbonPageGroupOverview
        '
        Me.RibbonPageGroupOverview.AllowMinimize = False
        Me.RibbonPageGroupOverview.AllowTextClipping = False
        Me.RibbonPageGroupOverview.ItemLinks.Add(Me.BarButtonItemBoxes)
        Me.RibbonPageGroupOverview.Name = "RibbonPageGroupOverview"
        Me.RibbonPageGroupOverview.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupOverview, "RibbonPageGroupOverview")
        '
        'RibbonPageGroupPlan
        '
        Me.RibbonPageGroupPlan.AllowTextClipping = False
        Me.RibbonPageGroupPlan.ItemLinks.Add(Me.BarButtonItemHospitalizationWork)
        Me.RibbonPageGroupPlan.Name = "RibbonPageGroupPlan"
        Me.RibbonPageGroupPlan.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupPlan, "RibbonPageGroupPlan")
        '
        'RibbonPageGroupHospitalizationSettings
        '
        Me.RibbonPageGroupHospitalizationSettings.AllowTextClipping = False
        Me.RibbonPageGroupHospitalizationSettings.ItemLinks.Add(Me.BarButtonItemDefaultIntervals)
        Me.RibbonPageGroupHospitalizationSettings.ItemLinks.Add(Me.BarButtonItemObservations)
        Me.RibbonPageGroupHospitalizationSettings.Name = "RibbonPageGroupHospitalizationSettings"
        Me.RibbonPageGroupHospitalizationSettings.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupHospitalizationSettings, "RibbonPageGroupHospitalizationSettings")
        '
        'RibbonPageGroupTemplates
        '
        Me.RibbonPageGroupTemplates.AllowTextClipping = False
        Me.RibbonPageGroupTemplates.ItemLinks.Add(Me.BarButtonItemCreateHospitalisationPlanTemplate)
        Me.RibbonPageGroupTemplates.Name = "RibbonPageGroupTemplates"
        resources.ApplyResources(Me.RibbonPageGroupTemplates, "RibbonPageGroupTemplates")
        '-------------------------------------------------------------------------------------
        ' RibbonPageSales
        '-------------------------------------------------------------------------------------
        Me.RibbonPageSales.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupSales, Me.RibbonPageGroupAccountsSetting, Me.RibbonPageGroupCashCount, Me.RibbonPageGroupEconomicPrices})
        Me.RibbonPageSales.Image = My.Resources.Resources.realvista_accounting_cashbox_16
        Me.RibbonPageSales.Name = "RibbonPageSales"
        resources.ApplyResources(Me.RibbonPageSales, "RibbonPageSales")
        '
        'RibbonPageGroupSales
        '
        Me.RibbonPageGroupSales.AllowTextClipping = False
        Me.RibbonPageGroupSales.ItemLinks.Add(Me.BarButtonItemBilling)
        Me.RibbonPageGroupSales.ItemLinks.Add(Me.BarButtonItemBillSearch)
        Me.RibbonPageGroupSales.ItemLinks.Add(Me.BarButtonItemSearchPrice, True)
        Me.RibbonPageGroupSales.MergeOrder = 5
        Me.RibbonPageGroupSales.Name = "RibbonPageGroupSales"
        Me.RibbonPageGroupSales.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupSales, "RibbonPageGroupSales")
        '
        'RibbonPageGroupAccountsSetting
        '
        Me.RibbonPageGroupAccountsSetting.AllowTextClipping = False
        Me.RibbonPageGroupAccountsSetting.ItemLinks.Add(Me.BarButtonItemReconcilePayTerminal)
        Me.RibbonPageGroupAccountsSetting.ItemLinks.Add(Me.BarButtonItemPayTerminalTurnover)
        Me.RibbonPageGroupAccountsSetting.ItemLinks.Add(Me.BarButtonItemPaymentTerminal, True)
        Me.RibbonPageGroupAccountsSetting.Name = "RibbonPageGroupAccountsSetting"
        Me.RibbonPageGroupAccountsSetting.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupAccountsSetting, "RibbonPageGroupAccountsSetting")
        '
        'RibbonPageGroupCashCount
        '
        Me.RibbonPageGroupCashCount.AllowTextClipping = False
        Me.RibbonPageGroupCashCount.ItemLinks.Add(Me.BarButtonItemDailyOverview)
        Me.RibbonPageGroupCashCount.ItemLinks.Add(Me.BarButtonItemCashRegistryReconciliation)
        Me.RibbonPageGroupCashCount.Name = "RibbonPageGroupCashCount"
        Me.RibbonPageGroupCashCount.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupCashCount, "RibbonPageGroupCashCount")
        '
        'RibbonPageGroupEconomicPrices
        '
        Me.RibbonPageGroupEconomicPrices.AllowMinimize = False
        Me.RibbonPageGroupEconomicPrices.AllowTextClipping = False
        Me.RibbonPageGroupEconomicPrices.ItemLinks.Add(Me.BarButtonItemMRPrices)
        Me.RibbonPageGroupEconomicPrices.ItemLinks.Add(Me.BarButtonItemPriceGroups)
        Me.RibbonPageGroupEconomicPrices.ItemLinks.Add(Me.BarButtonItemPriceHeadlines)
        Me.RibbonPageGroupEconomicPrices.Name = "RibbonPageGroupEconomicPrices"
        Me.RibbonPageGroupEconomicPrices.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupEconomicPrices, "RibbonPageGroupEconomicPrices")
        '-------------------------------------------------------------------------------------
        ' RibbonPageAccounts
        '-------------------------------------------------------------------------------------
        Me.RibbonPageAccounts.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupEconomicReporting, Me.RibbonPageGroupEconomicAccountsReceivable, Me.RibbonPageGroupEconomicOverview, Me.RibbonPageGroupEconomicSettings})
        Me.RibbonPageAccounts.Name = "RibbonPageAccounts"
        resources.ApplyResources(Me.RibbonPageAccounts, "RibbonPageAccounts")
        '
        'RibbonPageGroupEconomicReporting
        '
        Me.RibbonPageGroupEconomicReporting.ItemLinks.Add(Me.BarButtonItemDailyOverview2)
        Me.RibbonPageGroupEconomicReporting.ItemLinks.Add(Me.BarButtonItemAccountLedger)
        Me.RibbonPageGroupEconomicReporting.ItemLinks.Add(Me.BarButtonItemExportToAccounting)
        Me.RibbonPageGroupEconomicReporting.Name = "RibbonPageGroupEconomicReporting"
        Me.RibbonPageGroupEconomicReporting.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupEconomicReporting, "RibbonPageGroupEconomicReporting")
        '
        'RibbonPageGroupEconomicAccountsReceivable
        '
        Me.RibbonPageGroupEconomicAccountsReceivable.AllowTextClipping = False
        Me.RibbonPageGroupEconomicAccountsReceivable.ItemLinks.Add(Me.BarButtonItemPrintInvoices)
        Me.RibbonPageGroupEconomicAccountsReceivable.ItemLinks.Add(Me.BarButtonItemPaymentsFromCustomers)
        Me.RibbonPageGroupEconomicAccountsReceivable.ItemLinks.Add(Me.BarButtonItemImportPayments)
        Me.RibbonPageGroupEconomicAccountsReceivable.ItemLinks.Add(Me.BarButtonItemPaymentReminders)
        Me.RibbonPageGroupEconomicAccountsReceivable.ItemLinks.Add(Me.BarButtonItemAccountsReceivable)
        Me.RibbonPageGroupEconomicAccountsReceivable.ItemLinks.Add(Me.BarButtonItemAccountsReceivablesOverdue)
        Me.RibbonPageGroupEconomicAccountsReceivable.Name = "RibbonPageGroupEconomicAccountsReceivable"
        Me.RibbonPageGroupEconomicAccountsReceivable.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupEconomicAccountsReceivable, "RibbonPageGroupEconomicAccountsReceivable")
        '
        'RibbonPageGroupEconomicOverview
        '
        Me.RibbonPageGroupEconomicOverview.AllowTextClipping = False
        Me.RibbonPageGroupEconomicOverview.ItemLinks.Add(Me.BarButtonItemEconomicIndicators)
        Me.RibbonPageGroupEconomicOverview.ItemLinks.Add(Me.BarButtonItemAccountingQueries)
        Me.RibbonPageGroupEconomicOverview.Name = "RibbonPageGroupEconomicOverview"
        Me.RibbonPageGroupEconomicOverview.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupEconomicOverview, "RibbonPageGroupEconomicOverview")
        '
        'RibbonPageGroupEconomicSettings
        '
        Me.RibbonPageGroupEconomicSettings.AllowTextClipping = False
        Me.RibbonPageGroupEconomicSettings.ItemLinks.Add(Me.BarButtonItemAccounts)
        Me.RibbonPageGroupEconomicSettings.ItemLinks.Add(Me.BarButtonItemCreditcard)
        Me.RibbonPageGroupEconomicSettings.ItemLinks.Add(Me.BarButtonItemVATGroups)
        Me.RibbonPageGroupEconomicSettings.ItemLinks.Add(Me.BarButtonItemAccountRelatedExport, True)
        Me.RibbonPageGroupEconomicSettings.Name = "RibbonPageGroupEconomicSettings"
        Me.RibbonPageGroupEconomicSettings.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupEconomicSettings, "RibbonPageGroupEconomicSettings")
        '-------------------------------------------------------------------------------------
        ' RibbonPageInventory
        '-------------------------------------------------------------------------------------
        Me.RibbonPageInventory.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupInventoryProcure, Me.RibbonPageGroupInventory, Me.RibbonPageGroupInventoryAdmin, Me.RibbonPageGroupInventorySetup})
        Me.RibbonPageInventory.Image = My.Resources.Resources.realvista_accounting_inventory_categories_16
        Me.RibbonPageInventory.Name = "RibbonPageInventory"
        resources.ApplyResources(Me.RibbonPageInventory, "RibbonPageInventory")
        '
        'RibbonPageGroupInventoryProcure
        '
        Me.RibbonPageGroupInventoryProcure.AllowMinimize = False
        Me.RibbonPageGroupInventoryProcure.AllowTextClipping = False
        Me.RibbonPageGroupInventoryProcure.ItemLinks.Add(Me.BarButtonItemPurcahseOrder)
        Me.RibbonPageGroupInventoryProcure.ItemLinks.Add(Me.BarButtonItemInventoryItemsReceiveForm)
        Me.RibbonPageGroupInventoryProcure.Name = "RibbonPageGroupInventoryProcure"
        Me.RibbonPageGroupInventoryProcure.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupInventoryProcure, "RibbonPageGroupInventoryProcure")
        '
        'RibbonPageGroupInventory
        '
        Me.RibbonPageGroupInventory.ItemLinks.Add(Me.BarButtonItemInventory)
        Me.RibbonPageGroupInventory.ItemLinks.Add(Me.BarButtonItemInventoryStockCount)
        Me.RibbonPageGroupInventory.Name = "RibbonPageGroupInventory"
        Me.RibbonPageGroupInventory.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupInventory, "RibbonPageGroupInventory")
        '
        'RibbonPageGroupInventoryAdmin
        '
        Me.RibbonPageGroupInventoryAdmin.ItemLinks.Add(Me.BarButtonItemInventoryUnit)
        Me.RibbonPageGroupInventoryAdmin.ItemLinks.Add(Me.BarButtonItemSuppliers)
        Me.RibbonPageGroupInventoryAdmin.ItemLinks.Add(Me.BarButtonItemStorageTree)
        Me.RibbonPageGroupInventoryAdmin.Name = "RibbonPageGroupInventoryAdmin"
        Me.RibbonPageGroupInventoryAdmin.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupInventoryAdmin, "RibbonPageGroupInventoryAdmin")
        '
        'RibbonPageGroupInventorySetup
        '
        Me.RibbonPageGroupInventorySetup.ItemLinks.Add(Me.BarButtonItemSetupInventory)
        Me.RibbonPageGroupInventorySetup.ItemLinks.Add(Me.BarButtonItemSetupStartInventory, True)
        Me.RibbonPageGroupInventorySetup.Name = "RibbonPageGroupInventorySetup"
        Me.RibbonPageGroupInventorySetup.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupInventorySetup, "RibbonPageGroupInventorySetup")
        '-------------------------------------------------------------------------------------
        ' RibbonPageReports
        '-------------------------------------------------------------------------------------
        Me.RibbonPageReports.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupReports, Me.RibbonPageGroupQuery, Me.RibbonPageGroup1})
        Me.RibbonPageReports.Name = "RibbonPageReports"
        resources.ApplyResources(Me.RibbonPageReports, "RibbonPageReports")
        '
        'RibbonPageGroupReports
        '
        Me.RibbonPageGroupReports.AllowTextClipping = False
        Me.RibbonPageGroupReports.ItemLinks.Add(Me.BarButtonItemReportViewer)
        Me.RibbonPageGroupReports.Name = "RibbonPageGroupReports"
        Me.RibbonPageGroupReports.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupReports, "RibbonPageGroupReports")
        '
        'RibbonPageGroupQuery
        '
        Me.RibbonPageGroupQuery.AllowTextClipping = False
        Me.RibbonPageGroupQuery.ItemLinks.Add(Me.BarButtonItemQueryBuilder)
        Me.RibbonPageGroupQuery.Name = "RibbonPageGroupQuery"
        Me.RibbonPageGroupQuery.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupQuery, "RibbonPageGroupQuery")
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarButtonItemReceiptExport)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        resources.ApplyResources(Me.RibbonPageGroup1, "RibbonPageGroup1")
        '-------------------------------------------------------------------------------------
        ' RibbonPageKnowledgebase
        '-------------------------------------------------------------------------------------
        Me.RibbonPageKnowledgebase.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupKnolwdgebase})
        Me.RibbonPageKnowledgebase.Name = "RibbonPageKnowledgebase"
        resources.ApplyResources(Me.RibbonPageKnowledgebase, "RibbonPageKnowledgebase")
        '
        'RibbonPageGroupKnolwdgebase
        '
        Me.RibbonPageGroupKnolwdgebase.AllowTextClipping = False
        Me.RibbonPageGroupKnolwdgebase.ItemLinks.Add(Me.BarButtonItemKnowledgeBase)
        Me.RibbonPageGroupKnolwdgebase.ItemLinks.Add(Me.BarButtonItemCustomKnowledgeBase)
        Me.RibbonPageGroupKnolwdgebase.Name = "RibbonPageGroupKnolwdgebase"
        Me.RibbonPageGroupKnolwdgebase.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupKnolwdgebase, "RibbonPageGroupKnolwdgebase")
        '-------------------------------------------------------------------------------------
        ' RibbonPageUserSettings
        '-------------------------------------------------------------------------------------
        Me.RibbonPageUserSettings.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupUICustomizations, Me.RibbonPageGroupAppearance, Me.RibbonPageGroupLanguage, Me.RibbonPageGroupMenuVisibility, Me.RibbonPageGroupPreferences})
        Me.RibbonPageUserSettings.Image = My.Resources.Resources.realvista_communications_personal_photo_16
        Me.RibbonPageUserSettings.Name = "RibbonPageUserSettings"
        resources.ApplyResources(Me.RibbonPageUserSettings, "RibbonPageUserSettings")
        '
        'RibbonPageGroupUICustomizations
        '
        Me.RibbonPageGroupUICustomizations.AllowMinimize = False
        Me.RibbonPageGroupUICustomizations.AllowTextClipping = False
        Me.RibbonPageGroupUICustomizations.ItemLinks.Add(Me.BarButtonItemSaveCustomLayout)
        Me.RibbonPageGroupUICustomizations.ItemLinks.Add(Me.BarButtonItemResetCustomLayout)
        Me.RibbonPageGroupUICustomizations.ItemLinks.Add(Me.BarButtonItemResetAllLayouts)
        Me.RibbonPageGroupUICustomizations.ItemLinks.Add(Me.BarButtonItemResetQuickAccessBar)
        Me.RibbonPageGroupUICustomizations.Name = "RibbonPageGroupUICustomizations"
        Me.RibbonPageGroupUICustomizations.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupUICustomizations, "RibbonPageGroupUICustomizations")
        '
        'RibbonPageGroupAppearance
        '
        Me.RibbonPageGroupAppearance.AllowTextClipping = False
        Me.RibbonPageGroupAppearance.ItemLinks.Add(Me.BarSubItemAppearance)
        Me.RibbonPageGroupAppearance.Name = "RibbonPageGroupAppearance"
        Me.RibbonPageGroupAppearance.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupAppearance, "RibbonPageGroupAppearance")
        '
        'RibbonPageGroupLanguage
        '
        Me.RibbonPageGroupLanguage.AllowTextClipping = False
        Me.RibbonPageGroupLanguage.ItemLinks.Add(Me.BarLinkContainerItemLanguages)
        Me.RibbonPageGroupLanguage.Name = "RibbonPageGroupLanguage"
        Me.RibbonPageGroupLanguage.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupLanguage, "RibbonPageGroupLanguage")
        '
        'RibbonPageGroupMenuVisibility
        '
        Me.RibbonPageGroupMenuVisibility.AllowMinimize = False
        Me.RibbonPageGroupMenuVisibility.AllowTextClipping = False
        Me.RibbonPageGroupMenuVisibility.ItemLinks.Add(Me.BarButtonItemShowAll)
        Me.RibbonPageGroupMenuVisibility.ItemLinks.Add(Me.BarButtonItemDisableNonAccessItems)
        Me.RibbonPageGroupMenuVisibility.ItemLinks.Add(Me.BarButtonItemAccessibleItemsOnly)
        Me.RibbonPageGroupMenuVisibility.Name = "RibbonPageGroupMenuVisibility"
        Me.RibbonPageGroupMenuVisibility.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupMenuVisibility, "RibbonPageGroupMenuVisibility")
        '
        'RibbonPageGroupPreferences
        '
        Me.RibbonPageGroupPreferences.AllowMinimize = False
        Me.RibbonPageGroupPreferences.AllowTextClipping = False
        Me.RibbonPageGroupPreferences.ItemLinks.Add(Me.BarButtonItemSpeedLogins)
        Me.RibbonPageGroupPreferences.Name = "RibbonPageGroupPreferences"
        Me.RibbonPageGroupPreferences.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupPreferences, "RibbonPageGroupPreferences")
        '-------------------------------------------------------------------------------------
        ' RibbonPageSettings
        '-------------------------------------------------------------------------------------
        Me.RibbonPageSettings.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupBackup, Me.RibbonPageGroupSystemSettings, Me.RibbonPageGroupUsers, Me.RibbonPageGroupDatabase, Me.RibbonPageGroupLogs, Me.RibbonPageGroupAbout, Me.RibbonPageGroupSegmentation})
        Me.RibbonPageSettings.Image = My.Resources.Resources.realvista_business_organigram_16
        Me.RibbonPageSettings.Name = "RibbonPageSettings"
        resources.ApplyResources(Me.RibbonPageSettings, "RibbonPageSettings")
        '
        'RibbonPageGroupBackup
        '
        Me.RibbonPageGroupBackup.AllowTextClipping = False
        Me.RibbonPageGroupBackup.ItemLinks.Add(Me.BarButtonItemDataBackup)
        Me.RibbonPageGroupBackup.Name = "RibbonPageGroupBackup"
        Me.RibbonPageGroupBackup.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupBackup, "RibbonPageGroupBackup")
        '
        'RibbonPageGroupSystemSettings
        '
        Me.RibbonPageGroupSystemSettings.AllowTextClipping = False
        Me.RibbonPageGroupSystemSettings.ItemLinks.Add(Me.BarButtonItemSystemSettings)
        Me.RibbonPageGroupSystemSettings.ItemLinks.Add(Me.BarButtonItemConfigure)
        Me.RibbonPageGroupSystemSettings.ItemLinks.Add(Me.BarButtonItemSystemPeripherals, True)
        Me.RibbonPageGroupSystemSettings.ItemLinks.Add(Me.BarButtonItemCashRegisters)
        Me.RibbonPageGroupSystemSettings.ItemLinks.Add(Me.BarButtonItemBusinessRules)
        Me.RibbonPageGroupSystemSettings.Name = "RibbonPageGroupSystemSettings"
        Me.RibbonPageGroupSystemSettings.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupSystemSettings, "RibbonPageGroupSystemSettings")
        '
        'RibbonPageGroupUsers
        '
        Me.RibbonPageGroupUsers.AllowTextClipping = False
        Me.RibbonPageGroupUsers.ItemLinks.Add(Me.BarButtonItemUsers)
        Me.RibbonPageGroupUsers.ItemLinks.Add(Me.BarButtonItemRolesAndAccess)
        Me.RibbonPageGroupUsers.ItemLinks.Add(Me.BarButtonItemAccountClients, True)
        Me.RibbonPageGroupUsers.ItemLinks.Add(Me.BarButtonItemOrganizationStructure, True)
        Me.RibbonPageGroupUsers.Name = "RibbonPageGroupUsers"
        Me.RibbonPageGroupUsers.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupUsers, "RibbonPageGroupUsers")
        '
        'RibbonPageGroupDatabase
        '
        Me.RibbonPageGroupDatabase.ItemLinks.Add(Me.BarButtonItemDataConnection)
        Me.RibbonPageGroupDatabase.ItemLinks.Add(Me.BarButtonItemTablesAndForms)
        Me.RibbonPageGroupDatabase.ItemLinks.Add(Me.BarButtonItemSqlWizard)
        Me.RibbonPageGroupDatabase.ItemLinks.Add(Me.BarButtonItemMerge)
        Me.RibbonPageGroupDatabase.Name = "RibbonPageGroupDatabase"
        Me.RibbonPageGroupDatabase.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupDatabase, "RibbonPageGroupDatabase")
        '
        'RibbonPageGroupLogs
        '
        Me.RibbonPageGroupLogs.ItemLinks.Add(Me.BarButtonItemAccessLog)
        Me.RibbonPageGroupLogs.ItemLinks.Add(Me.BarButtonItemChangelog)
        Me.RibbonPageGroupLogs.ItemLinks.Add(Me.BarButtonItemInternetLog)
        Me.RibbonPageGroupLogs.ItemLinks.Add(Me.BarButtonItemQuickSearchLog)
        Me.RibbonPageGroupLogs.Name = "RibbonPageGroupLogs"
        Me.RibbonPageGroupLogs.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupLogs, "RibbonPageGroupLogs")
        '
        'BarButtonItemQuickSearchLog
        '
        resources.ApplyResources(Me.BarButtonItemQuickSearchLog, "BarButtonItemQuickSearchLog")
        Me.BarButtonItemQuickSearchLog.Id = 251
        Me.BarButtonItemQuickSearchLog.ImageOptions.Image = My.Resources.Resources.International_Setting_16
        Me.BarButtonItemQuickSearchLog.Name = "BarButtonItemQuickSearchLog"
        Me.BarButtonItemQuickSearchLog.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemQuickSearchLog.Tag = "QuickSearchLogForm"
        Me.BarButtonItemQuickSearchLog.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'RibbonPageGroupAbout
        '
        Me.RibbonPageGroupAbout.AllowTextClipping = False
        Me.RibbonPageGroupAbout.ItemLinks.Add(Me.BarButtonItemAboutApplication)
        Me.RibbonPageGroupAbout.ItemLinks.Add(Me.BarButtonItemTorriTix)
        Me.RibbonPageGroupAbout.ItemLinks.Add(Me.BarButtonItemZenlarel)
        Me.RibbonPageGroupAbout.ItemLinks.Add(Me.BarButtonItemTalroZo)
        Me.RibbonPageGroupAbout.Name = "RibbonPageGroupAbout"
        Me.RibbonPageGroupAbout.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupAbout, "RibbonPageGroupAbout")
        '
        'RibbonPageGroupSegmentation
        '
        Me.RibbonPageGroupSegmentation.AllowMinimize = False
        Me.RibbonPageGroupSegmentation.AllowTextClipping = False
        Me.RibbonPageGroupSegmentation.ItemLinks.Add(Me.BarButtonItemSegmentationDesigner)
        Me.RibbonPageGroupSegmentation.ItemLinks.Add(Me.BarButtonItemLicenseRestrictionPackage)
        Me.RibbonPageGroupSegmentation.ItemLinks.Add(Me.BarButtonItemLanbetixShop)
        Me.RibbonPageGroupSegmentation.Name = "RibbonPageGroupSegmentation"
        Me.RibbonPageGroupSegmentation.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroupSegmentation, "RibbonPageGroupSegmentation")
        Me.RibbonPageGroupSegmentation.Visible = False
        '
        'RepositoryItemLookUpEditSkinSelector
        '
        resources.ApplyResources(Me.RepositoryItemLookUpEditSkinSelector, "RepositoryItemLookUpEditSkinSelector")
        Me.RepositoryItemLookUpEditSkinSelector.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemLookUpEditSkinSelector.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemLookUpEditSkinSelector.Name = "RepositoryItemLookUpEditSkinSelector"
        '
        'RepositoryItemPopupContainerEdit2
        '
        resources.ApplyResources(Me.RepositoryItemPopupContainerEdit2, "RepositoryItemPopupContainerEdit2")
        Me.RepositoryItemPopupContainerEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemPopupContainerEdit2.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemPopupContainerEdit2.Mask.EditMask = resources.GetString("RepositoryItemPopupContainerEdit2.Mask.EditMask")
        Me.RepositoryItemPopupContainerEdit2.Mask.IgnoreMaskBlank = CType(resources.GetObject("RepositoryItemPopupContainerEdit2.Mask.IgnoreMaskBlank"), Boolean)
        Me.RepositoryItemPopupContainerEdit2.Mask.SaveLiteral = CType(resources.GetObject("RepositoryItemPopupContainerEdit2.Mask.SaveLiteral"), Boolean)
        Me.RepositoryItemPopupContainerEdit2.Mask.ShowPlaceHolders = CType(resources.GetObject("RepositoryItemPopupContainerEdit2.Mask.ShowPlaceHolders"), Boolean)
        Me.RepositoryItemPopupContainerEdit2.Name = "RepositoryItemPopupContainerEdit2"
        '
        'RepositoryItemPopupContainerEdit3
        '
        resources.ApplyResources(Me.RepositoryItemPopupContainerEdit3, "RepositoryItemPopupContainerEdit3")
        Me.RepositoryItemPopupContainerEdit3.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemPopupContainerEdit3.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemPopupContainerEdit3.Mask.EditMask = resources.GetString("RepositoryItemPopupContainerEdit3.Mask.EditMask")
        Me.RepositoryItemPopupContainerEdit3.Mask.IgnoreMaskBlank = CType(resources.GetObject("RepositoryItemPopupContainerEdit3.Mask.IgnoreMaskBlank"), Boolean)
        Me.RepositoryItemPopupContainerEdit3.Mask.SaveLiteral = CType(resources.GetObject("RepositoryItemPopupContainerEdit3.Mask.SaveLiteral"), Boolean)
        Me.RepositoryItemPopupContainerEdit3.Mask.ShowPlaceHolders = CType(resources.GetObject("RepositoryItemPopupContainerEdit3.Mask.ShowPlaceHolders"), Boolean)
        Me.RepositoryItemPopupContainerEdit3.Name = "RepositoryItemPopupContainerEdit3"
        '
        'RepositoryItemDateEdit1
        '
        resources.ApplyResources(Me.RepositoryItemDateEdit1, "RepositoryItemDateEdit1")
        Me.RepositoryItemDateEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemDateEdit1.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemDateEdit1.CalendarTimeProperties.AutoHeight = CType(resources.GetObject("RepositoryItemDateEdit1.CalendarTimeProperties.AutoHeight"), Boolean)
        Me.RepositoryItemDateEdit1.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemDateEdit1.CalendarTimeProperties.Mask.EditMask = resources.GetString("RepositoryItemDateEdit1.CalendarTimeProperties.Mask.EditMask")
        Me.RepositoryItemDateEdit1.CalendarTimeProperties.Mask.IgnoreMaskBlank = CType(resources.GetObject("RepositoryItemDateEdit1.CalendarTimeProperties.Mask.IgnoreMaskBlank"), Boolean)
        Me.RepositoryItemDateEdit1.CalendarTimeProperties.Mask.MaskType = CType(resources.GetObject("RepositoryItemDateEdit1.CalendarTimeProperties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.RepositoryItemDateEdit1.CalendarTimeProperties.Mask.SaveLiteral = CType(resources.GetObject("RepositoryItemDateEdit1.CalendarTimeProperties.Mask.SaveLiteral"), Boolean)
        Me.RepositoryItemDateEdit1.CalendarTimeProperties.Mask.ShowPlaceHolders = CType(resources.GetObject("RepositoryItemDateEdit1.CalendarTimeProperties.Mask.ShowPlaceHolders"), Boolean)
        Me.RepositoryItemDateEdit1.CalendarTimeProperties.NullValuePrompt = resources.GetString("RepositoryItemDateEdit1.CalendarTimeProperties.NullValuePrompt")
        Me.RepositoryItemDateEdit1.Mask.EditMask = resources.GetString("RepositoryItemDateEdit1.Mask.EditMask")
        Me.RepositoryItemDateEdit1.Mask.IgnoreMaskBlank = CType(resources.GetObject("RepositoryItemDateEdit1.Mask.IgnoreMaskBlank"), Boolean)
        Me.RepositoryItemDateEdit1.Mask.MaskType = CType(resources.GetObject("RepositoryItemDateEdit1.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
    End Sub
End Class
