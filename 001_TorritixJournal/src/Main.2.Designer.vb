Imports Torritix.Common.Bll
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon

Partial Class Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.BarButtonItemMedicalRecordStatuses.ImageOptions.Image = My.Resources.realvista_general_traffic_lights_16
        Me.BarButtonItemMedicalRecordStatuses.Name = "BarButtonItemMedicalRecordStatuses"
        Me.BarButtonItemMedicalRecordStatuses.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemMedicalRecordStatuses.Tag = "JournalStatusForm"
        resources.ApplyResources(Me.BarButtonItemDiagnoses, "BarButtonItemDiagnoses")
        Me.BarButtonItemDiagnoses.Id = 20
        Me.BarButtonItemDiagnoses.ImageOptions.Image = My.Resources.realvista_medical_diagnostic_16
        Me.BarButtonItemDiagnoses.Name = "BarButtonItemDiagnoses"
        Me.BarButtonItemDiagnoses.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemDiagnoses.Tag = "DiagnosisForm"
        resources.ApplyResources(Me.BarButtonItemFreeTextTemplates, "BarButtonItemFreeTextTemplates")
        Me.BarButtonItemFreeTextTemplates.Id = 21
        Me.BarButtonItemFreeTextTemplates.ImageOptions.Image = My.Resources.realvista_text_import_24
        Me.BarButtonItemFreeTextTemplates.Name = "BarButtonItemFreeTextTemplates"
        Me.BarButtonItemFreeTextTemplates.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemFreeTextTemplates.Tag = "StandardTextsForm"
        resources.ApplyResources(Me.BarButtonItemAnimalStatuses, "BarButtonItemAnimalStatuses")
        Me.BarButtonItemAnimalStatuses.Id = 23
        Me.BarButtonItemAnimalStatuses.ImageOptions.Image = My.Resources.realvista_transportation_animal_crossing_sign_16
        Me.BarButtonItemAnimalStatuses.Name = "BarButtonItemAnimalStatuses"
        Me.BarButtonItemAnimalStatuses.Tag = "AnimalStatusForm"
        resources.ApplyResources(Me.BarButtonItemMedicines, "BarButtonItemMedicines")
        Me.BarButtonItemMedicines.Id = 24
        Me.BarButtonItemMedicines.ImageOptions.Image = My.Resources.realvista_medical_pharmacy_16
        Me.BarButtonItemMedicines.ImageOptions.LargeImage = My.Resources.realvista_medical_pharmacy_32
        Me.BarButtonItemMedicines.Name = "BarButtonItemMedicines"
        Me.BarButtonItemMedicines.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemMedicines.Tag = "MedicineRegistryForm"
        resources.ApplyResources(Me.BarButtonItemStandardUnits, "BarButtonItemStandardUnits")
        Me.BarButtonItemStandardUnits.Id = 26
        Me.BarButtonItemStandardUnits.ImageOptions.Image = My.Resources.realvista_multimedia_square_16
        Me.BarButtonItemStandardUnits.Name = "BarButtonItemStandardUnits"
        Me.BarButtonItemStandardUnits.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemStandardUnits.Tag = "UnitsForm"
        resources.ApplyResources(Me.BarButtonItemMedicalRecordAttachments, "BarButtonItemMedicalRecordAttachments")
        Me.BarButtonItemMedicalRecordAttachments.Id = 28
        Me.BarButtonItemMedicalRecordAttachments.ImageOptions.Image = My.Resources.realvista_general_attachment_16
        Me.BarButtonItemMedicalRecordAttachments.Name = "BarButtonItemMedicalRecordAttachments"
        Me.BarButtonItemMedicalRecordAttachments.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemMedicalRecordAttachments.Tag = "PdfTemplatesForm"
        resources.ApplyResources(Me.BarButtonItemImageDiagnosticsSettings, "BarButtonItemImageDiagnosticsSettings")
        Me.BarButtonItemImageDiagnosticsSettings.Id = 29
        Me.BarButtonItemImageDiagnosticsSettings.ImageOptions.Image = My.Resources.realvista_medical_urology_16
        Me.BarButtonItemImageDiagnosticsSettings.Name = "BarButtonItemImageDiagnosticsSettings"
        Me.BarButtonItemImageDiagnosticsSettings.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemImageDiagnosticsSettings.Tag = "RadModalityForm"
        resources.ApplyResources(Me.BarButtonItemLabAdministration, "BarButtonItemLabAdministration")
        Me.BarButtonItemLabAdministration.Id = 30
        Me.BarButtonItemLabAdministration.ImageOptions.Image = My.Resources.realvista_educationicons_laboratory_16
        Me.BarButtonItemLabAdministration.Name = "BarButtonItemLabAdministration"
        Me.BarButtonItemLabAdministration.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemLabAdministration.Tag = "LabAdministrationForm"
        resources.ApplyResources(Me.BarButtonItemBoxes, "BarButtonItemBoxes")
        Me.BarButtonItemBoxes.Id = 31
        Me.BarButtonItemBoxes.ImageOptions.Image = My.Resources.realvista_realestate_stable_16
        Me.BarButtonItemBoxes.ImageOptions.LargeImage = My.Resources.realvista_realestate_stable_32
        Me.BarButtonItemBoxes.Name = "BarButtonItemBoxes"
        Me.BarButtonItemBoxes.Tag = "StablesAndBoxesForm"
        resources.ApplyResources(Me.BarButtonItemHospitalizationWork, "BarButtonItemHospitalizationWork")
        Me.BarButtonItemHospitalizationWork.Id = 33
        Me.BarButtonItemHospitalizationWork.ImageOptions.Image = My.Resources.realvista_projectmanagment_gantt_chart_16
        Me.BarButtonItemHospitalizationWork.ImageOptions.LargeImage = My.Resources.realvista_projectmanagment_gantt_chart_32
        Me.BarButtonItemHospitalizationWork.Name = "BarButtonItemHospitalizationWork"
        Me.BarButtonItemHospitalizationWork.Tag = "WorklistForm"
        resources.ApplyResources(Me.BarButtonItemRoster, "BarButtonItemRoster")
        Me.BarButtonItemRoster.Id = 34
        Me.BarButtonItemRoster.ImageOptions.Image = My.Resources.realvista_educationicons_schedule_16
        Me.BarButtonItemRoster.ImageOptions.LargeImage = My.Resources.realvista_educationicons_schedule_32
        Me.BarButtonItemRoster.Name = "BarButtonItemRoster"
        Me.BarButtonItemRoster.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        Me.BarButtonItemRoster.Tag = "Administration"
        resources.ApplyResources(Me.BarButtonItemCustomerRecords, "BarButtonItemCustomerRecords")
        Me.BarButtonItemCustomerRecords.Id = 35
        Me.BarButtonItemCustomerRecords.ImageOptions.Image = My.Resources.realvista_general_clients_16
        Me.BarButtonItemCustomerRecords.ImageOptions.LargeImage = My.Resources.realvista_general_clients_32
        Me.BarButtonItemCustomerRecords.Name = "BarButtonItemCustomerRecords"
        Me.BarButtonItemCustomerRecords.Tag = "CustomerForm"
        resources.ApplyResources(Me.BarButtonItemCustomerSearch, "BarButtonItemCustomerSearch")
        Me.BarButtonItemCustomerSearch.Id = 36
        Me.BarButtonItemCustomerSearch.ImageOptions.Image = My.Resources.realvista_communications_contact_filter_16
        Me.BarButtonItemCustomerSearch.ImageOptions.LargeImage = My.Resources.impressions_mailicons_search_contacts_2_32
        Me.BarButtonItemCustomerSearch.Name = "BarButtonItemCustomerSearch"
        Me.BarButtonItemCustomerSearch.Tag = "CustomerAndAnimalSearch"
        resources.ApplyResources(Me.BarButtonItemMedicalRecordIcons, "BarButtonItemMedicalRecordIcons")
        Me.BarButtonItemMedicalRecordIcons.Id = 37
        Me.BarButtonItemMedicalRecordIcons.ImageOptions.Image = CType(resources.GetObject("BarButtonItemMedicalRecordIcons.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItemMedicalRecordIcons.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItemMedicalRecordIcons.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItemMedicalRecordIcons.Name = "BarButtonItemMedicalRecordIcons"
        Me.BarButtonItemMedicalRecordIcons.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemMedicalRecordIcons.Tag = "AnimalMetaIconsEditor"
        resources.ApplyResources(Me.BarButtonItemAnimalSpecies, "BarButtonItemAnimalSpecies")
        Me.BarButtonItemAnimalSpecies.Id = 38
        Me.BarButtonItemAnimalSpecies.ImageOptions.Image = My.Resources.Species16x16
        Me.BarButtonItemAnimalSpecies.ImageOptions.LargeImage = My.Resources.species32x321
        Me.BarButtonItemAnimalSpecies.Name = "BarButtonItemAnimalSpecies"
        Me.BarButtonItemAnimalSpecies.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemAnimalSpecies.Tag = "AnimalSpeciesForm"
        resources.ApplyResources(Me.BarButtonItemRaces, "BarButtonItemRaces")
        Me.BarButtonItemRaces.Id = 39
        Me.BarButtonItemRaces.ImageOptions.Image = My.Resources.race
        Me.BarButtonItemRaces.ImageOptions.LargeImage = My.Resources.race
        Me.BarButtonItemRaces.Name = "BarButtonItemRaces"
        Me.BarButtonItemRaces.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemRaces.Tag = "AnimalBreedForm"
        resources.ApplyResources(Me.BarButtonItemAnimalColors, "BarButtonItemAnimalColors")
        Me.BarButtonItemAnimalColors.Id = 40
        Me.BarButtonItemAnimalColors.ImageOptions.Image = My.Resources.realvista_3dgraphics_vcq_format_16
        Me.BarButtonItemAnimalColors.ImageOptions.LargeImage = My.Resources.realvista_3dgraphics_vcq_format_32
        Me.BarButtonItemAnimalColors.Name = "BarButtonItemAnimalColors"
        Me.BarButtonItemAnimalColors.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemAnimalColors.Tag = "AnimalColorForm"
        resources.ApplyResources(Me.BarButtonItemAnimalAutomaticInactivation, "BarButtonItemAnimalAutomaticInactivation")
        Me.BarButtonItemAnimalAutomaticInactivation.Id = 41
        Me.BarButtonItemAnimalAutomaticInactivation.ImageOptions.Image = My.Resources.realvista_multimedia_switch_off_16
        Me.BarButtonItemAnimalAutomaticInactivation.ImageOptions.LargeImage = My.Resources.realvista_multimedia_switch_off_32
        Me.BarButtonItemAnimalAutomaticInactivation.Name = "BarButtonItemAnimalAutomaticInactivation"
        Me.BarButtonItemAnimalAutomaticInactivation.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemAnimalAutomaticInactivation.Tag = "AnimalInactiveForm"
        resources.ApplyResources(Me.BarButtonItemCustomerTypes, "BarButtonItemCustomerTypes")
        Me.BarButtonItemCustomerTypes.Id = 43
        Me.BarButtonItemCustomerTypes.ImageOptions.Image = My.Resources.realvista_webdesign_our_customers_2_16
        Me.BarButtonItemCustomerTypes.ImageOptions.LargeImage = My.Resources.realvista_webdesign_our_customers_2_32
        Me.BarButtonItemCustomerTypes.Name = "BarButtonItemCustomerTypes"
        Me.BarButtonItemCustomerTypes.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemCustomerTypes.Tag = "CustomerTypeForm"
        resources.ApplyResources(Me.BarButtonItemContactTypes, "BarButtonItemContactTypes")
        Me.BarButtonItemContactTypes.Id = 44
        Me.BarButtonItemContactTypes.ImageOptions.Image = My.Resources.realvista_mobile_contacts_16
        Me.BarButtonItemContactTypes.ImageOptions.LargeImage = My.Resources.realvista_mobile_contacts_32
        Me.BarButtonItemContactTypes.Name = "BarButtonItemContactTypes"
        Me.BarButtonItemContactTypes.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemContactTypes.Tag = "ContactTypeForm"
        resources.ApplyResources(Me.BarButtonItemPostalCodes, "BarButtonItemPostalCodes")
        Me.BarButtonItemPostalCodes.Id = 45
        Me.BarButtonItemPostalCodes.ImageOptions.Image = My.Resources.realvista_mobile_received_mail_16
        Me.BarButtonItemPostalCodes.ImageOptions.LargeImage = My.Resources.realvista_mobile_received_mail_32
        Me.BarButtonItemPostalCodes.Name = "BarButtonItemPostalCodes"
        Me.BarButtonItemPostalCodes.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemPostalCodes.Tag = "ZipCodeForm"
        resources.ApplyResources(Me.BarButtonItemAddresses, "BarButtonItemAddresses")
        Me.BarButtonItemAddresses.Id = 46
        Me.BarButtonItemAddresses.ImageOptions.Image = My.Resources.realvista_communications_contacts_list_16
        Me.BarButtonItemAddresses.ImageOptions.LargeImage = My.Resources.realvista_communications_contacts_list_32
        Me.BarButtonItemAddresses.Name = "BarButtonItemAddresses"
        Me.BarButtonItemAddresses.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        Me.BarButtonItemAddresses.Tag = "AddressForm"
        resources.ApplyResources(Me.BarButtonItemInsuranceCompanies, "BarButtonItemInsuranceCompanies")
        Me.BarButtonItemInsuranceCompanies.Id = 47
        Me.BarButtonItemInsuranceCompanies.ImageOptions.Image = My.Resources.realvista_medical_insurance_billing_16
        Me.BarButtonItemInsuranceCompanies.ImageOptions.LargeImage = My.Resources.realvista_medical_insurance_billing_32
        Me.BarButtonItemInsuranceCompanies.Name = "BarButtonItemInsuranceCompanies"
        Me.BarButtonItemInsuranceCompanies.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemInsuranceCompanies.Tag = "InsuranceCompanyForm"
        resources.ApplyResources(Me.BarButtonItemSendEmail, "BarButtonItemSendEmail")
        Me.BarButtonItemSendEmail.Id = 48
        Me.BarButtonItemSendEmail.ImageOptions.Image = My.Resources.realvista_mailicons_web_mail_16
        Me.BarButtonItemSendEmail.ImageOptions.LargeImage = My.Resources.realvista_mailicons_web_mail_32
        Me.BarButtonItemSendEmail.Name = "BarButtonItemSendEmail"
        Me.BarButtonItemSendEmail.Tag = "SendEmailForm"
        resources.ApplyResources(Me.BarButtonItemSendSMS, "BarButtonItemSendSMS")
        Me.BarButtonItemSendSMS.Id = 49
        Me.BarButtonItemSendSMS.ImageOptions.Image = My.Resources.realvista_networking_sms_16
        Me.BarButtonItemSendSMS.ImageOptions.LargeImage = My.Resources.realvista_communications_send_sms_32
        Me.BarButtonItemSendSMS.Name = "BarButtonItemSendSMS"
        Me.BarButtonItemSendSMS.Tag = "SendSmsForm"
        resources.ApplyResources(Me.BarButtonItemDataBackup, "BarButtonItemDataBackup")
        Me.BarButtonItemDataBackup.Id = 51
        Me.BarButtonItemDataBackup.ImageOptions.Image = My.Resources.realvista_webdesign_backup_16
        Me.BarButtonItemDataBackup.ImageOptions.LargeImage = My.Resources.realvista_webdesign_backup_32
        Me.BarButtonItemDataBackup.Name = "BarButtonItemDataBackup"
        Me.BarButtonItemDataBackup.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        Me.BarButtonItemDataBackup.Tag = "BackupForm"
        resources.ApplyResources(Me.BarButtonItemDataConnection, "BarButtonItemDataConnection")
        Me.BarButtonItemDataConnection.Id = 52
        Me.BarButtonItemDataConnection.ImageOptions.Image = My.Resources.realvista_database_import_database_16
        Me.BarButtonItemDataConnection.ImageOptions.LargeImage = My.Resources.realvista_database_import_database_32
        Me.BarButtonItemDataConnection.Name = "BarButtonItemDataConnection"
        Me.BarButtonItemDataConnection.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemDataConnection.Tag = "ConnectionForm"
        resources.ApplyResources(Me.BarButtonItemSystemSettings, "BarButtonItemSystemSettings")
        Me.BarButtonItemSystemSettings.Id = 54
        Me.BarButtonItemSystemSettings.ImageOptions.LargeImage = My.Resources.realvista_transportation_screw_driver_32
        Me.BarButtonItemSystemSettings.Name = "BarButtonItemSystemSettings"
        Me.BarButtonItemSystemSettings.Tag = "ApplicationSettingsForm"
        resources.ApplyResources(Me.BarButtonItemSystemPeripherals, "BarButtonItemSystemPeripherals")
        Me.BarButtonItemSystemPeripherals.Id = 55
        Me.BarButtonItemSystemPeripherals.ImageOptions.LargeImage = My.Resources.realvista_computergadgets_barcode_scanner_32
        Me.BarButtonItemSystemPeripherals.Name = "BarButtonItemSystemPeripherals"
        Me.BarButtonItemSystemPeripherals.Tag = "ExtraModuleForm"
        resources.ApplyResources(Me.BarButtonItemResetCustomLayout, "BarButtonItemResetCustomLayout")
        Me.BarButtonItemResetCustomLayout.Id = 56
        Me.BarButtonItemResetCustomLayout.ImageOptions.LargeImage = My.Resources.supervista_networking_cancel_form_32
        Me.BarButtonItemResetCustomLayout.Name = "BarButtonItemResetCustomLayout"
        Me.BarButtonItemResetCustomLayout.Tag = "ResetUserSettings"
        resources.ApplyResources(Me.BarMdiChildrenList, "BarMdiChildrenList")
        Me.BarMdiChildrenList.Id = 57
        Me.BarMdiChildrenList.ImageOptions.LargeImage = My.Resources.realvista_networking_form_32
        Me.BarMdiChildrenList.Name = "BarMdiChildrenList"
        Me.BarMdiChildrenList.Tag = "Permanent"
        resources.ApplyResources(Me.BarSubItemAppearance, "BarSubItemAppearance")
        Me.BarSubItemAppearance.Id = 60
        Me.BarSubItemAppearance.ImageOptions.Image = My.Resources.realvista_videoproduction_color_correction_16
        Me.BarSubItemAppearance.ImageOptions.LargeImage = My.Resources.realvista_videoproduction_color_correction_32
        Me.BarSubItemAppearance.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New LinkPersistInfo(Me.SkinsLink), New LinkPersistInfo(Me.BarButtonItemGallery)})
        Me.BarSubItemAppearance.Name = "BarSubItemAppearance"
        Me.BarSubItemAppearance.Tag = "GalleryDropDown"
        resources.ApplyResources(Me.SkinsLink, "SkinsLink")
        Me.SkinsLink.Id = 62
        Me.SkinsLink.Name = "SkinsLink"
        resources.ApplyResources(Me.BarButtonItemGallery, "BarButtonItemGallery")
        Me.BarButtonItemGallery.Id = 63
        Me.BarButtonItemGallery.Name = "BarButtonItemGallery"
        Me.BarButtonItemGallery.Tag = "GalleryDropDown"
        resources.ApplyResources(Me.BarLinkContainerItemLanguages, "BarLinkContainerItemLanguages")
        Me.BarLinkContainerItemLanguages.Id = 66
        Me.BarLinkContainerItemLanguages.ImageOptions.Image = My.Resources.International_Setting_16
        Me.BarLinkContainerItemLanguages.ImageOptions.LargeImage = My.Resources.International_Setting_32
        Me.BarLinkContainerItemLanguages.Name = "BarLinkContainerItemLanguages"
        Me.BarLinkContainerItemLanguages.Tag = "LanguageSettings"
        Me.BarStaticItemConnection.Alignment = BarItemLinkAlignment.Right
        Me.BarStaticItemConnection.Id = 71
        Me.BarStaticItemConnection.Name = "BarStaticItemConnection"
        Me.BarStaticItemConnection.Tag = "ConnectionLink"
        Me.BarStaticItemVersion.Alignment = BarItemLinkAlignment.Right
        Me.BarStaticItemVersion.Id = 72
        Me.BarStaticItemVersion.Name = "BarStaticItemVersion"
        Me.BarStaticItemTestMode.Alignment = BarItemLinkAlignment.Right
        Me.BarStaticItemTestMode.Id = 73
        Me.BarStaticItemTestMode.Name = "BarStaticItemTestMode"
        Me.BarStaticItemTestMode.Tag = "ApplicationMode"
        Me.BarLinkContainerItemLayouts.AllowRightClickInMenu = False
        resources.ApplyResources(Me.BarLinkContainerItemLayouts, "BarLinkContainerItemLayouts")
        Me.BarLinkContainerItemLayouts.Id = 74
        Me.BarLinkContainerItemLayouts.ImageOptions.Image = My.Resources.application_cascade
        Me.BarLinkContainerItemLayouts.ImageOptions.LargeImage = My.Resources.application_cascade
        Me.BarLinkContainerItemLayouts.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New LinkPersistInfo(Me.BarButtonItemArrangeCascade), New LinkPersistInfo(Me.BarButtonItemArrangeTileHorizontal), New LinkPersistInfo(Me.BarButtonItemArrangeTileVertical), New LinkPersistInfo(Me.BarButtonItemFill)})
        Me.BarLinkContainerItemLayouts.Name = "BarLinkContainerItemLayouts"
        Me.BarLinkContainerItemLayouts.Tag = "Permanent"
        resources.ApplyResources(Me.BarButtonItemArrangeCascade, "BarButtonItemArrangeCascade")
        Me.BarButtonItemArrangeCascade.Id = 75
        Me.BarButtonItemArrangeCascade.ImageOptions.Image = My.Resources.application_cascade
        Me.BarButtonItemArrangeCascade.Name = "BarButtonItemArrangeCascade"
        Me.BarButtonItemArrangeCascade.Tag = "Permanent"
        resources.ApplyResources(Me.BarButtonItemArrangeTileHorizontal, "BarButtonItemArrangeTileHorizontal")
        Me.BarButtonItemArrangeTileHorizontal.Id = 76
        Me.BarButtonItemArrangeTileHorizontal.ImageOptions.Image = My.Resources.TileHorz_16x16
        Me.BarButtonItemArrangeTileHorizontal.Name = "BarButtonItemArrangeTileHorizontal"
        Me.BarButtonItemArrangeTileHorizontal.Tag = "Permanent"
        resources.ApplyResources(Me.BarButtonItemArrangeTileVertical, "BarButtonItemArrangeTileVertical")
        Me.BarButtonItemArrangeTileVertical.Id = 77
        Me.BarButtonItemArrangeTileVertical.ImageOptions.Image = My.Resources.TileVert_16x16
        Me.BarButtonItemArrangeTileVertical.Name = "BarButtonItemArrangeTileVertical"
        Me.BarButtonItemArrangeTileVertical.Tag = "Permanent"
        resources.ApplyResources(Me.BarButtonItemFill, "BarButtonItemFill")
        Me.BarButtonItemFill.Id = 90
        Me.BarButtonItemFill.ImageOptions.Image = My.Resources.Cascade_16x16
        Me.BarButtonItemFill.Name = "BarButtonItemFill"
        Me.BarButtonItemFill.Tag = "Permanent"
        resources.ApplyResources(Me.BarButtonItemQuickPatientRecord, "BarButtonItemQuickPatientRecord")
        Me.BarButtonItemQuickPatientRecord.Id = 79
        Me.BarButtonItemQuickPatientRecord.ImageOptions.Image = My.Resources.realvista_medical_patient_information_161
        Me.BarButtonItemQuickPatientRecord.Name = "BarButtonItemQuickPatientRecord"
        resources.ApplyResources(Me.BarButtonItemSales, "BarButtonItemSales")
        Me.BarButtonItemSales.Id = 80
        Me.BarButtonItemSales.ImageOptions.Image = My.Resources.realvista_business_shopping_cart_16
        Me.BarButtonItemSales.Name = "BarButtonItemSales"
        resources.ApplyResources(Me.BarButtonItemQuickAppointments, "BarButtonItemQuickAppointments")
        Me.BarButtonItemQuickAppointments.Id = 81
        Me.BarButtonItemQuickAppointments.ImageOptions.Image = My.Resources.realvista_accounting_calendar_month_16
        Me.BarButtonItemQuickAppointments.Name = "BarButtonItemQuickAppointments"
        resources.ApplyResources(Me.BarSubItem1, "BarSubItem1")
        Me.BarSubItem1.Id = 91
        Me.BarSubItem1.Name = "BarSubItem1"
        resources.ApplyResources(Me.BarLinkContainerItem2, "BarLinkContainerItem2")
        Me.BarLinkContainerItem2.Id = 92
        Me.BarLinkContainerItem2.Name = "BarLinkContainerItem2"
        resources.ApplyResources(Me.BarLinkContainerItem3, "BarLinkContainerItem3")
        Me.BarLinkContainerItem3.Id = 93
        Me.BarLinkContainerItem3.Name = "BarLinkContainerItem3"
        resources.ApplyResources(Me.BarButtonItemBilling, "BarButtonItemBilling")
        Me.BarButtonItemBilling.Id = 94
        Me.BarButtonItemBilling.ImageOptions.Image = My.Resources.realvista_accounting_cashbox_32
        Me.BarButtonItemBilling.ImageOptions.LargeImage = My.Resources.realvista_accounting_cashbox_32
        Me.BarButtonItemBilling.Name = "BarButtonItemBilling"
        Me.BarButtonItemBilling.Tag = "BillingForm"
        resources.ApplyResources(Me.BarButtonItemDefaultIntervals, "BarButtonItemDefaultIntervals")
        Me.BarButtonItemDefaultIntervals.Id = 95
        Me.BarButtonItemDefaultIntervals.ImageOptions.Image = My.Resources.time_16x16
        Me.BarButtonItemDefaultIntervals.ImageOptions.LargeImage = My.Resources.time_32x32
        Me.BarButtonItemDefaultIntervals.Name = "BarButtonItemDefaultIntervals"
        Me.BarButtonItemDefaultIntervals.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemDefaultIntervals.Tag = "StandardIntervalsForm"
        resources.ApplyResources(Me.BarButtonItemPaymentsFromCustomers, "BarButtonItemPaymentsFromCustomers")
        Me.BarButtonItemPaymentsFromCustomers.Id = 98
        Me.BarButtonItemPaymentsFromCustomers.ImageOptions.Image = My.Resources.realvista_accounting_check_16
        Me.BarButtonItemPaymentsFromCustomers.ImageOptions.LargeImage = My.Resources.realvista_accounting_check_32
        Me.BarButtonItemPaymentsFromCustomers.Name = "BarButtonItemPaymentsFromCustomers"
        Me.BarButtonItemPaymentsFromCustomers.Tag = "BillingSearchForm"
        resources.ApplyResources(Me.BarButtonItemAccountsReceivable, "BarButtonItemAccountsReceivable")
        Me.BarButtonItemAccountsReceivable.Id = 99
        Me.BarButtonItemAccountsReceivable.ImageOptions.Image = My.Resources.realvista_accounting_loan_16
        Me.BarButtonItemAccountsReceivable.ImageOptions.LargeImage = My.Resources.realvista_accounting_loan_32
        Me.BarButtonItemAccountsReceivable.Name = "BarButtonItemAccountsReceivable"
        Me.BarButtonItemAccountsReceivable.Tag = "AccountsReceivablesForm"
        resources.ApplyResources(Me.BarButtonItemPaymentReminders, "BarButtonItemPaymentReminders")
        Me.BarButtonItemPaymentReminders.Id = 100
        Me.BarButtonItemPaymentReminders.ImageOptions.Image = My.Resources.realvista_accounting_stamped_paper_16
        Me.BarButtonItemPaymentReminders.ImageOptions.LargeImage = My.Resources.realvista_accounting_stamped_paper_32
        Me.BarButtonItemPaymentReminders.Name = "BarButtonItemPaymentReminders"
        Me.BarButtonItemPaymentReminders.Tag = "BillRemindSurveyForm"
        resources.ApplyResources(Me.BarButtonItemCashRegistryReconciliation, "BarButtonItemCashRegistryReconciliation")
        Me.BarButtonItemCashRegistryReconciliation.Id = 101
        Me.BarButtonItemCashRegistryReconciliation.ImageOptions.Image = My.Resources.vista_projectmanagment_cash_flow_analysis_16
        Me.BarButtonItemCashRegistryReconciliation.ImageOptions.LargeImage = My.Resources.vista_projectmanagment_cash_flow_analysis_32
        Me.BarButtonItemCashRegistryReconciliation.Name = "BarButtonItemCashRegistryReconciliation"
        Me.BarButtonItemCashRegistryReconciliation.Tag = "CashSettlementSearchForm"
        resources.ApplyResources(Me.BarButtonItemPrintInvoices, "BarButtonItemPrintInvoices")
        Me.BarButtonItemPrintInvoices.Id = 102
        Me.BarButtonItemPrintInvoices.ImageOptions.Image = My.Resources.realvista_computergadgets_dot_matrix_printer_invoice_16
        Me.BarButtonItemPrintInvoices.ImageOptions.LargeImage = My.Resources.realvista_computergadgets_dot_matrix_printer_invoice_32
        Me.BarButtonItemPrintInvoices.Name = "BarButtonItemPrintInvoices"
        Me.BarButtonItemPrintInvoices.Tag = "InvoiceGenerateForm"
        resources.ApplyResources(Me.BarButtonItemPaymentTerminal, "BarButtonItemPaymentTerminal")
        Me.BarButtonItemPaymentTerminal.Id = 104
        Me.BarButtonItemPaymentTerminal.ImageOptions.Image = My.Resources.realvista_computergadgets_card_terminal_16
        Me.BarButtonItemPaymentTerminal.ImageOptions.LargeImage = My.Resources.realvista_computergadgets_card_terminal_32
        Me.BarButtonItemPaymentTerminal.Name = "BarButtonItemPaymentTerminal"
        Me.BarButtonItemPaymentTerminal.Tag = "TerminalTest"
        resources.ApplyResources(Me.BarButtonItemAccountLedger, "BarButtonItemAccountLedger")
        Me.BarButtonItemAccountLedger.Id = 105
        Me.BarButtonItemAccountLedger.ImageOptions.Image = My.Resources.clean_accounting_company_transaction_16
        Me.BarButtonItemAccountLedger.ImageOptions.LargeImage = My.Resources.clean_accounting_company_transaction_32
        Me.BarButtonItemAccountLedger.Name = "BarButtonItemAccountLedger"
        Me.BarButtonItemAccountLedger.Tag = "AccountBalancingForm"
        resources.ApplyResources(Me.BarButtonItemAccounts, "BarButtonItemAccounts")
        Me.BarButtonItemAccounts.Id = 106
        Me.BarButtonItemAccounts.ImageOptions.Image = My.Resources.realvista_videoproduction_info_of_media_16
        Me.BarButtonItemAccounts.ImageOptions.LargeImage = My.Resources.realvista_videoproduction_info_of_media_32
        Me.BarButtonItemAccounts.Name = "BarButtonItemAccounts"
        Me.BarButtonItemAccounts.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemAccounts.Tag = "AccountForm"
        resources.ApplyResources(Me.BarButtonItemCreditcard, "BarButtonItemCreditcard")
        Me.BarButtonItemCreditcard.Id = 107
        Me.BarButtonItemCreditcard.ImageOptions.Image = My.Resources.realvista_accounting_credit_cards_16
        Me.BarButtonItemCreditcard.ImageOptions.LargeImage = My.Resources.realvista_accounting_credit_cards_32
        Me.BarButtonItemCreditcard.Name = "BarButtonItemCreditcard"
        Me.BarButtonItemCreditcard.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemCreditcard.Tag = "CreditCardForm"
        resources.ApplyResources(Me.BarButtonItemOnReceiptInfo, "BarButtonItemOnReceiptInfo")
        Me.BarButtonItemOnReceiptInfo.Id = 109
        Me.BarButtonItemOnReceiptInfo.ImageOptions.Image = My.Resources.vista_general_info_16
        Me.BarButtonItemOnReceiptInfo.ImageOptions.LargeImage = My.Resources.sigma_general_info_32
        Me.BarButtonItemOnReceiptInfo.Name = "BarButtonItemOnReceiptInfo"
        Me.BarButtonItemOnReceiptInfo.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemOnReceiptInfo.Tag = "ReceiptStdInfoForm"
        resources.ApplyResources(Me.BarButtonItemVATGroups, "BarButtonItemVATGroups")
        Me.BarButtonItemVATGroups.Id = 110
        Me.BarButtonItemVATGroups.ImageOptions.Image = My.Resources.realvista_accounting_sign_percent_16
        Me.BarButtonItemVATGroups.ImageOptions.LargeImage = My.Resources.plasticxp_accounting_sign_percent_32
        Me.BarButtonItemVATGroups.Name = "BarButtonItemVATGroups"
        Me.BarButtonItemVATGroups.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemVATGroups.Tag = "TaxGroupForm"
        resources.ApplyResources(Me.BarButtonItemAccountRelatedExport, "BarButtonItemAccountRelatedExport")
        Me.BarButtonItemAccountRelatedExport.Id = 111
        Me.BarButtonItemAccountRelatedExport.ImageOptions.Image = My.Resources.brilliant_database_relationship_16
        Me.BarButtonItemAccountRelatedExport.ImageOptions.LargeImage = My.Resources.brilliant_database_relationship_32
        Me.BarButtonItemAccountRelatedExport.Name = "BarButtonItemAccountRelatedExport"
        Me.BarButtonItemAccountRelatedExport.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemAccountRelatedExport.Tag = "AccountClientAccountDeviationsForm"
        resources.ApplyResources(Me.BarButtonItemMRPrices, "BarButtonItemMRPrices")
        Me.BarButtonItemMRPrices.Id = 112
        Me.BarButtonItemMRPrices.ImageOptions.Image = My.Resources.realvista_accounting_collection_account_16
        Me.BarButtonItemMRPrices.ImageOptions.LargeImage = My.Resources.realvista_accounting_collection_account_32
        Me.BarButtonItemMRPrices.Name = "BarButtonItemMRPrices"
        Me.BarButtonItemMRPrices.Tag = "PriceListForm"
        resources.ApplyResources(Me.BarButtonItemMRPriceCollections, "BarButtonItemMRPriceCollections")
        Me.BarButtonItemMRPriceCollections.Id = 113
        Me.BarButtonItemMRPriceCollections.ImageOptions.Image = My.Resources.xmac_mailicons_template_16
        Me.BarButtonItemMRPriceCollections.ImageOptions.LargeImage = My.Resources.realvista_accounting_product_in_process_32
        Me.BarButtonItemMRPriceCollections.Name = "BarButtonItemMRPriceCollections"
        Me.BarButtonItemMRPriceCollections.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemMRPriceCollections.Tag = "CollectionJournalForm"
        resources.ApplyResources(Me.BarButtonItemPriceGroups, "BarButtonItemPriceGroups")
        Me.BarButtonItemPriceGroups.Id = 114
        Me.BarButtonItemPriceGroups.ImageOptions.Image = My.Resources.realvista_videoproduction_batch_convert_16
        Me.BarButtonItemPriceGroups.ImageOptions.LargeImage = My.Resources.realvista_videoproduction_batch_convert_32
        Me.BarButtonItemPriceGroups.Name = "BarButtonItemPriceGroups"
        Me.BarButtonItemPriceGroups.Tag = "PriceGroupForm"
        resources.ApplyResources(Me.BarButtonItemDailyOverview, "BarButtonItemDailyOverview")
        Me.BarButtonItemDailyOverview.Id = 117
        Me.BarButtonItemDailyOverview.ImageOptions.Image = My.Resources.clean_business_summary_16
        Me.BarButtonItemDailyOverview.ImageOptions.LargeImage = My.Resources.clean_business_summary_32
        Me.BarButtonItemDailyOverview.Name = "BarButtonItemDailyOverview"
        Me.BarButtonItemDailyOverview.Tag = "DailyOverviewForm"
        resources.ApplyResources(Me.BarButtonItemExportToAccounting, "BarButtonItemExportToAccounting")
        Me.BarButtonItemExportToAccounting.Id = 118
        Me.BarButtonItemExportToAccounting.ImageOptions.Image = My.Resources.diamond_accounting_company_transaction_16
        Me.BarButtonItemExportToAccounting.ImageOptions.LargeImage = My.Resources.realvista_mobile_data_transfer_321
        Me.BarButtonItemExportToAccounting.Name = "BarButtonItemExportToAccounting"
        Me.BarButtonItemExportToAccounting.Tag = "ExportForm"
        resources.ApplyResources(Me.BarButtonItemAccountingQueries, "BarButtonItemAccountingQueries")
        Me.BarButtonItemAccountingQueries.Id = 119
        Me.BarButtonItemAccountingQueries.ImageOptions.Image = My.Resources.sunnyday_database_sql_query_16
        Me.BarButtonItemAccountingQueries.ImageOptions.LargeImage = My.Resources.sunnyday_database_sql_query_32
        Me.BarButtonItemAccountingQueries.Name = "BarButtonItemAccountingQueries"
        Me.BarButtonItemAccountingQueries.Tag = "EconomySearchForm"
        resources.ApplyResources(Me.BarButtonItemUsers, "BarButtonItemUsers")
        Me.BarButtonItemUsers.Id = 121
        Me.BarButtonItemUsers.ImageOptions.Image = My.Resources.realvista_networking_id_16
        Me.BarButtonItemUsers.ImageOptions.LargeImage = My.Resources.realvista_networking_id_321
        Me.BarButtonItemUsers.Name = "BarButtonItemUsers"
        Me.BarButtonItemUsers.Tag = "UserAccountForm"
        resources.ApplyResources(Me.BarButtonItemSummonsTypes, "BarButtonItemSummonsTypes")
        Me.BarButtonItemSummonsTypes.Id = 122
        Me.BarButtonItemSummonsTypes.ImageOptions.Image = My.Resources.realvista_projectmanagment_task_types_16
        Me.BarButtonItemSummonsTypes.ImageOptions.LargeImage = My.Resources.realvista_projectmanagment_task_types_32
        Me.BarButtonItemSummonsTypes.Name = "BarButtonItemSummonsTypes"
        Me.BarButtonItemSummonsTypes.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemSummonsTypes.Tag = "ReminderTypeForm"
        resources.ApplyResources(Me.BarButtonItemSummonsLetters, "BarButtonItemSummonsLetters")
        Me.BarButtonItemSummonsLetters.Id = 123
        Me.BarButtonItemSummonsLetters.ImageOptions.Image = My.Resources.sigma_text_envelop_16
        Me.BarButtonItemSummonsLetters.ImageOptions.LargeImage = My.Resources.sigma_text_envelop_32
        Me.BarButtonItemSummonsLetters.Name = "BarButtonItemSummonsLetters"
        Me.BarButtonItemSummonsLetters.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemSummonsLetters.Tag = "ReminderLetterForm"
        resources.ApplyResources(Me.BarButtonItemOrganizationStructure, "BarButtonItemOrganizationStructure")
        Me.BarButtonItemOrganizationStructure.CausesValidation = True
        Me.BarButtonItemOrganizationStructure.Id = 125
        Me.BarButtonItemOrganizationStructure.ImageOptions.Image = My.Resources.realvista_business_organigram_161
        Me.BarButtonItemOrganizationStructure.ImageOptions.LargeImage = My.Resources.realvista_business_organigram_32
        Me.BarButtonItemOrganizationStructure.Name = "BarButtonItemOrganizationStructure"
        Me.BarButtonItemOrganizationStructure.Tag = "OrganisationMapForm"
        resources.ApplyResources(Me.BarButtonItemAccessLog, "BarButtonItemAccessLog")
        Me.BarButtonItemAccessLog.Id = 126
        Me.BarButtonItemAccessLog.ImageOptions.Image = My.Resources.realvista_communications_log_file_16
        Me.BarButtonItemAccessLog.ImageOptions.LargeImage = My.Resources.realvista_communications_log_file_32
        Me.BarButtonItemAccessLog.Name = "BarButtonItemAccessLog"
        Me.BarButtonItemAccessLog.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemAccessLog.Tag = "UserLoginLogForm"
        resources.ApplyResources(Me.BarButtonItemTablesAndForms, "BarButtonItemTablesAndForms")
        Me.BarButtonItemTablesAndForms.Id = 129
        Me.BarButtonItemTablesAndForms.ImageOptions.Image = My.Resources.realvista_database_table_properties_16
        Me.BarButtonItemTablesAndForms.ImageOptions.LargeImage = My.Resources.realvista_database_table_properties_32
        Me.BarButtonItemTablesAndForms.Name = "BarButtonItemTablesAndForms"
        Me.BarButtonItemTablesAndForms.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemTablesAndForms.Tag = "DebugForm"
        resources.ApplyResources(Me.BarButtonItemChangelog, "BarButtonItemChangelog")
        Me.BarButtonItemChangelog.Id = 130
        Me.BarButtonItemChangelog.ImageOptions.Image = My.Resources.realvista_database_insert_table_16
        Me.BarButtonItemChangelog.ImageOptions.LargeImage = My.Resources.realvista_database_insert_table_32
        Me.BarButtonItemChangelog.Name = "BarButtonItemChangelog"
        Me.BarButtonItemChangelog.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemChangelog.Tag = "ChangeLogForm"
        resources.ApplyResources(Me.BarButtonItemInternetLog, "BarButtonItemInternetLog")
        Me.BarButtonItemInternetLog.Id = 131
        Me.BarButtonItemInternetLog.ImageOptions.Image = My.Resources.golden_networking_internet_16
        Me.BarButtonItemInternetLog.ImageOptions.LargeImage = My.Resources.golden_networking_internet_32
        Me.BarButtonItemInternetLog.Name = "BarButtonItemInternetLog"
        Me.BarButtonItemInternetLog.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BarButtonItemInternetLog.Tag = "InternetLogForm"
        Me.BarSubItem2.Id = 132
        Me.BarSubItem2.Name = "BarSubItem2"
        resources.ApplyResources(Me.BarButtonItem5, "BarButtonItem5")
        Me.BarButtonItem5.Id = 138
        Me.BarButtonItem5.ImageOptions.Image = My.Resources.realvista_business_filter_data_16
        Me.BarButtonItem5.Name = "BarButtonItem5"
        resources.ApplyResources(Me.BarButtonItemSearchPrice, "BarButtonItemSearchPrice")
        Me.BarButtonItemSearchPrice.Id = 144
        Me.BarButtonItemSearchPrice.ImageOptions.Image = My.Resources.clean_accounting_barcode_search_16
        Me.BarButtonItemSearchPrice.ImageOptions.LargeImage = My.Resources.clean_accounting_barcode_search_32
        Me.BarButtonItemSearchPrice.Name = "BarButtonItemSearchPrice"
        Me.BarButtonItemSearchPrice.Tag = "PriceSearchForm"
        Me.BarButtonItem1.Id = 145
        Me.BarButtonItem1.Name = "BarButtonItem1"
        resources.ApplyResources(Me.BarButtonItemArrangeCloseAllButActive, "BarButtonItemArrangeCloseAllButActive")
        Me.BarButtonItemArrangeCloseAllButActive.Id = 146
        Me.BarButtonItemArrangeCloseAllButActive.ImageOptions.Image = My.Resources.realvista_general_close_161
        Me.BarButtonItemArrangeCloseAllButActive.Name = "BarButtonItemArrangeCloseAllButActive"
        Me.BarButtonItemArrangeCloseAllButActive.Tag = "Permanent"
        resources.ApplyResources(Me.BarButtonItemBillSearch, "BarButtonItemBillSearch")
        Me.BarButtonItemBillSearch.Id = 147
        Me.BarButtonItemBillSearch.ImageOptions.Image = My.Resources.xmac_accounting_search_invoice_32
        Me.BarButtonItemBillSearch.MergeType = DevExpress.XtraBars.BarMenuMerge.Replace
        Me.BarButtonItemBillSearch.Name = "BarButtonItemBillSearch"
        Me.BarButtonItemBillSearch.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        Me.BarButtonItemBillSearch.Tag = "BillingSearchForm"
        resources.ApplyResources(Me.BarButtonItemSaveCustomLayout, "BarButtonItemSaveCustomLayout")
        Me.BarButtonItemSaveCustomLayout.Id = 150
        Me.BarButtonItemSaveCustomLayout.ImageOptions.LargeImage = My.Resources.supervista_networking_save_form_32
        Me.BarButtonItemSaveCustomLayout.Name = "BarButtonItemSaveCustomLayout"
        Me.BarButtonItemSaveCustomLayout.Tag = "SaveUserSettings"

    End Sub

End Class
