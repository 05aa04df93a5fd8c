Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


Partial Public Class TorriTixDataContext
	Inherits System.Data.Linq.DataContext
	
#If False Then
	Public ReadOnly Property tbl_ChangeLogs() As System.Data.Linq.Table(Of tbl_ChangeLog)
		Get
			Return Me.GetTable(Of tbl_ChangeLog)
		End Get
	End Property
	
	Public ReadOnly Property tbl_ChangeLogHelps() As System.Data.Linq.Table(Of tbl_ChangeLogHelp)
		Get
			Return Me.GetTable(Of tbl_ChangeLogHelp)
		End Get
	End Property
	
	Public ReadOnly Property tbl_ChangeNotificationSubscriptions() As System.Data.Linq.Table(Of tbl_ChangeNotificationSubscription)
		Get
			Return Me.GetTable(Of tbl_ChangeNotificationSubscription)
		End Get
	End Property
	
	Public ReadOnly Property tbl_CleanCashSettings() As System.Data.Linq.Table(Of tbl_CleanCashSetting)
		Get
			Return Me.GetTable(Of tbl_CleanCashSetting)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Clinics() As System.Data.Linq.Table(Of tbl_Clinic)
		Get
			Return Me.GetTable(Of tbl_Clinic)
		End Get
	End Property
	
	Public ReadOnly Property tbl_ClinicalJournals() As System.Data.Linq.Table(Of tbl_ClinicalJournal)
		Get
			Return Me.GetTable(Of tbl_ClinicalJournal)
		End Get
	End Property
	
	Public ReadOnly Property tbl_CollectionJournals() As System.Data.Linq.Table(Of tbl_CollectionJournal)
		Get
			Return Me.GetTable(Of tbl_CollectionJournal)
		End Get
	End Property
	
	Public ReadOnly Property tbl_CollectionJournalMedicines() As System.Data.Linq.Table(Of tbl_CollectionJournalMedicine)
		Get
			Return Me.GetTable(Of tbl_CollectionJournalMedicine)
		End Get
	End Property
	
	Public ReadOnly Property tbl_CollectionJournalPrices() As System.Data.Linq.Table(Of tbl_CollectionJournalPrice)
		Get
			Return Me.GetTable(Of tbl_CollectionJournalPrice)
		End Get
	End Property
	
	Public ReadOnly Property tbl_CollectionJournalProcedures() As System.Data.Linq.Table(Of tbl_CollectionJournalProcedure)
		Get
			Return Me.GetTable(Of tbl_CollectionJournalProcedure)
		End Get
	End Property
	
	Public ReadOnly Property tbl_CollectionJournalReminders() As System.Data.Linq.Table(Of tbl_CollectionJournalReminder)
		Get
			Return Me.GetTable(Of tbl_CollectionJournalReminder)
		End Get
	End Property
	
	Public ReadOnly Property tbl_CollectionJournalTerminateReminderGroups() As System.Data.Linq.Table(Of tbl_CollectionJournalTerminateReminderGroup)
		Get
			Return Me.GetTable(Of tbl_CollectionJournalTerminateReminderGroup)
		End Get
	End Property
	
	Public ReadOnly Property tbl_CollectionJournalVarForms() As System.Data.Linq.Table(Of tbl_CollectionJournalVarForm)
		Get
			Return Me.GetTable(Of tbl_CollectionJournalVarForm)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Conserns() As System.Data.Linq.Table(Of tbl_Consern)
		Get
			Return Me.GetTable(Of tbl_Consern)
		End Get
	End Property
	
	Public ReadOnly Property tbl_ContactAccountClients() As System.Data.Linq.Table(Of tbl_ContactAccountClient)
		Get
			Return Me.GetTable(Of tbl_ContactAccountClient)
		End Get
	End Property
	
	Public ReadOnly Property tbl_ContactAddresses() As System.Data.Linq.Table(Of tbl_ContactAddress)
		Get
			Return Me.GetTable(Of tbl_ContactAddress)
		End Get
	End Property
	
	Public ReadOnly Property tbl_ContactClinics() As System.Data.Linq.Table(Of tbl_ContactClinic)
		Get
			Return Me.GetTable(Of tbl_ContactClinic)
		End Get
	End Property
	
	Public ReadOnly Property tbl_ContactCustomers() As System.Data.Linq.Table(Of tbl_ContactCustomer)
		Get
			Return Me.GetTable(Of tbl_ContactCustomer)
		End Get
	End Property
	
	Public ReadOnly Property tbl_ContactDepartments() As System.Data.Linq.Table(Of tbl_ContactDepartment)
		Get
			Return Me.GetTable(Of tbl_ContactDepartment)
		End Get
	End Property
	
	Public ReadOnly Property tbl_ContactStoreSuppliers() As System.Data.Linq.Table(Of tbl_ContactStoreSupplier)
		Get
			Return Me.GetTable(Of tbl_ContactStoreSupplier)
		End Get
	End Property
	
	Public ReadOnly Property tbl_ContactTypes() As System.Data.Linq.Table(Of tbl_ContactType)
		Get
			Return Me.GetTable(Of tbl_ContactType)
		End Get
	End Property
	
	Public ReadOnly Property tbl_ContactTypeTranslations() As System.Data.Linq.Table(Of tbl_ContactTypeTranslation)
		Get
			Return Me.GetTable(Of tbl_ContactTypeTranslation)
		End Get
	End Property
	
	Public ReadOnly Property tbl_ContactUsers() As System.Data.Linq.Table(Of tbl_ContactUser)
		Get
			Return Me.GetTable(Of tbl_ContactUser)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Countries() As System.Data.Linq.Table(Of tbl_Country)
		Get
			Return Me.GetTable(Of tbl_Country)
		End Get
	End Property
	
	Public ReadOnly Property tbl_CreditCards() As System.Data.Linq.Table(Of tbl_CreditCard)
		Get
			Return Me.GetTable(Of tbl_CreditCard)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Customers() As System.Data.Linq.Table(Of tbl_Customer)
		Get
			Return Me.GetTable(Of tbl_Customer)
		End Get
	End Property
	
	Public ReadOnly Property tbl_CustomerContactLogs() As System.Data.Linq.Table(Of tbl_CustomerContactLog)
		Get
			Return Me.GetTable(Of tbl_CustomerContactLog)
		End Get
	End Property
	
	Public ReadOnly Property tbl_CustomerTypes() As System.Data.Linq.Table(Of tbl_CustomerType)
		Get
			Return Me.GetTable(Of tbl_CustomerType)
		End Get
	End Property
	
	Public ReadOnly Property tbl_CustomerTypeTranslations() As System.Data.Linq.Table(Of tbl_CustomerTypeTranslation)
		Get
			Return Me.GetTable(Of tbl_CustomerTypeTranslation)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Departments() As System.Data.Linq.Table(Of tbl_Department)
		Get
			Return Me.GetTable(Of tbl_Department)
		End Get
	End Property
	
	Public ReadOnly Property tbl_DepartmentComputerNames() As System.Data.Linq.Table(Of tbl_DepartmentComputerName)
		Get
			Return Me.GetTable(Of tbl_DepartmentComputerName)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Diagnosis() As System.Data.Linq.Table(Of tbl_Diagnosi)
		Get
			Return Me.GetTable(Of tbl_Diagnosi)
		End Get
	End Property
	
	Public ReadOnly Property tbl_DicomWorkInfos() As System.Data.Linq.Table(Of tbl_DicomWorkInfo)
		Get
			Return Me.GetTable(Of tbl_DicomWorkInfo)
		End Get
	End Property
	
	Public ReadOnly Property tbl_DicomWorklistFiles() As System.Data.Linq.Table(Of tbl_DicomWorklistFile)
		Get
			Return Me.GetTable(Of tbl_DicomWorklistFile)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Dietings() As System.Data.Linq.Table(Of tbl_Dieting)
		Get
			Return Me.GetTable(Of tbl_Dieting)
		End Get
	End Property
	
	Public ReadOnly Property tbl_DietingFoods() As System.Data.Linq.Table(Of tbl_DietingFood)
		Get
			Return Me.GetTable(Of tbl_DietingFood)
		End Get
	End Property
	
	Public ReadOnly Property tbl_DietingFoodActivities() As System.Data.Linq.Table(Of tbl_DietingFoodActivity)
		Get
			Return Me.GetTable(Of tbl_DietingFoodActivity)
		End Get
	End Property
	
	Public ReadOnly Property tbl_DietingFoodSuppliers() As System.Data.Linq.Table(Of tbl_DietingFoodSupplier)
		Get
			Return Me.GetTable(Of tbl_DietingFoodSupplier)
		End Get
	End Property
	
	Public ReadOnly Property tbl_DietingWeightReductions() As System.Data.Linq.Table(Of tbl_DietingWeightReduction)
		Get
			Return Me.GetTable(Of tbl_DietingWeightReduction)
		End Get
	End Property
	
	Public ReadOnly Property tbl_DiseaseHistories() As System.Data.Linq.Table(Of tbl_DiseaseHistory)
		Get
			Return Me.GetTable(Of tbl_DiseaseHistory)
		End Get
	End Property
	
	Public ReadOnly Property tbl_DrivingRegions() As System.Data.Linq.Table(Of tbl_DrivingRegion)
		Get
			Return Me.GetTable(Of tbl_DrivingRegion)
		End Get
	End Property
	
	Public ReadOnly Property tbl_EnumValues() As System.Data.Linq.Table(Of tbl_EnumValue)
		Get
			Return Me.GetTable(Of tbl_EnumValue)
		End Get
	End Property
	
	Public ReadOnly Property tbl_EnumValueTranslations() As System.Data.Linq.Table(Of tbl_EnumValueTranslation)
		Get
			Return Me.GetTable(Of tbl_EnumValueTranslation)
		End Get
	End Property
	
	Public ReadOnly Property tbl_ErrLogs() As System.Data.Linq.Table(Of tbl_ErrLog)
		Get
			Return Me.GetTable(Of tbl_ErrLog)
		End Get
	End Property
	
	Public ReadOnly Property tbl_ExtraModules() As System.Data.Linq.Table(Of tbl_ExtraModule)
		Get
			Return Me.GetTable(Of tbl_ExtraModule)
		End Get
	End Property
	
	Public ReadOnly Property tbl_ExtraModuleSubs() As System.Data.Linq.Table(Of tbl_ExtraModuleSub)
		Get
			Return Me.GetTable(Of tbl_ExtraModuleSub)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Fixedtables() As System.Data.Linq.Table(Of tbl_Fixedtable)
		Get
			Return Me.GetTable(Of tbl_Fixedtable)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Flags() As System.Data.Linq.Table(Of tbl_Flag)
		Get
			Return Me.GetTable(Of tbl_Flag)
		End Get
	End Property
	
	Public ReadOnly Property tbl_FormNames() As System.Data.Linq.Table(Of tbl_FormName)
		Get
			Return Me.GetTable(Of tbl_FormName)
		End Get
	End Property
	
	Public ReadOnly Property tbl_FormNameChangeLogs() As System.Data.Linq.Table(Of tbl_FormNameChangeLog)
		Get
			Return Me.GetTable(Of tbl_FormNameChangeLog)
		End Get
	End Property
	
	Public ReadOnly Property tbl_FormNameTranslations() As System.Data.Linq.Table(Of tbl_FormNameTranslation)
		Get
			Return Me.GetTable(Of tbl_FormNameTranslation)
		End Get
	End Property
	
	Public ReadOnly Property tbl_GeneralLetters() As System.Data.Linq.Table(Of tbl_GeneralLetter)
		Get
			Return Me.GetTable(Of tbl_GeneralLetter)
		End Get
	End Property
	
	Public ReadOnly Property tbl_GraphicsDistributeds() As System.Data.Linq.Table(Of tbl_GraphicsDistributed)
		Get
			Return Me.GetTable(Of tbl_GraphicsDistributed)
		End Get
	End Property
	
	Public ReadOnly Property tbl_GroupJournalHelps() As System.Data.Linq.Table(Of tbl_GroupJournalHelp)
		Get
			Return Me.GetTable(Of tbl_GroupJournalHelp)
		End Get
	End Property
	
	Public ReadOnly Property tbl_GroupJournalHelpTranslations() As System.Data.Linq.Table(Of tbl_GroupJournalHelpTranslation)
		Get
			Return Me.GetTable(Of tbl_GroupJournalHelpTranslation)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Hospitalises() As System.Data.Linq.Table(Of tbl_Hospitalise)
		Get
			Return Me.GetTable(Of tbl_Hospitalise)
		End Get
	End Property
	
	Public ReadOnly Property tbl_HospitaliseBoxes() As System.Data.Linq.Table(Of tbl_HospitaliseBox)
		Get
			Return Me.GetTable(Of tbl_HospitaliseBox)
		End Get
	End Property
#End If
	
	Public ReadOnly Property tbl_HospitaliseDailyFeePlans() As System.Data.Linq.Table(Of tbl_HospitaliseDailyFeePlan)
		Get
			Return Me.GetTable(Of tbl_HospitaliseDailyFeePlan)
		End Get
	End Property
	
#If False Then
	Public ReadOnly Property tbl_HospitaliseDailyNotes() As System.Data.Linq.Table(Of tbl_HospitaliseDailyNote)
		Get
			Return Me.GetTable(Of tbl_HospitaliseDailyNote)
		End Get
	End Property
	
	Public ReadOnly Property tbl_HospitaliseDefaultIntervalTimes() As System.Data.Linq.Table(Of tbl_HospitaliseDefaultIntervalTime)
		Get
			Return Me.GetTable(Of tbl_HospitaliseDefaultIntervalTime)
		End Get
	End Property
	
	Public ReadOnly Property tbl_HospitaliseMedicinePlans() As System.Data.Linq.Table(Of tbl_HospitaliseMedicinePlan)
		Get
			Return Me.GetTable(Of tbl_HospitaliseMedicinePlan)
		End Get
	End Property
	
	Public ReadOnly Property tbl_HospitaliseMedicineWorklists() As System.Data.Linq.Table(Of tbl_HospitaliseMedicineWorklist)
		Get
			Return Me.GetTable(Of tbl_HospitaliseMedicineWorklist)
		End Get
	End Property
	
	Public ReadOnly Property tbl_HospitaliseObservations() As System.Data.Linq.Table(Of tbl_HospitaliseObservation)
		Get
			Return Me.GetTable(Of tbl_HospitaliseObservation)
		End Get
	End Property
	
	Public ReadOnly Property tbl_HospitaliseStables() As System.Data.Linq.Table(Of tbl_HospitaliseStable)
		Get
			Return Me.GetTable(Of tbl_HospitaliseStable)
		End Get
	End Property
	
	Public ReadOnly Property tbl_HospitaliseTreatmentPlans() As System.Data.Linq.Table(Of tbl_HospitaliseTreatmentPlan)
		Get
			Return Me.GetTable(Of tbl_HospitaliseTreatmentPlan)
		End Get
	End Property
	
	Public ReadOnly Property tbl_HospitaliseTreatmentWorklists() As System.Data.Linq.Table(Of tbl_HospitaliseTreatmentWorklist)
		Get
			Return Me.GetTable(Of tbl_HospitaliseTreatmentWorklist)
		End Get
	End Property
	
	Public ReadOnly Property tbl_IfInjuries() As System.Data.Linq.Table(Of tbl_IfInjury)
		Get
			Return Me.GetTable(Of tbl_IfInjury)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Inseminations() As System.Data.Linq.Table(Of tbl_Insemination)
		Get
			Return Me.GetTable(Of tbl_Insemination)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InsuranceClaimAnswers() As System.Data.Linq.Table(Of tbl_InsuranceClaimAnswer)
		Get
			Return Me.GetTable(Of tbl_InsuranceClaimAnswer)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InsuranceClaimCertificateExporteds() As System.Data.Linq.Table(Of tbl_InsuranceClaimCertificateExported)
		Get
			Return Me.GetTable(Of tbl_InsuranceClaimCertificateExported)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InsuranceClaimConnectedBillRows() As System.Data.Linq.Table(Of tbl_InsuranceClaimConnectedBillRow)
		Get
			Return Me.GetTable(Of tbl_InsuranceClaimConnectedBillRow)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InsuranceClaimConnectedDiagnosis() As System.Data.Linq.Table(Of tbl_InsuranceClaimConnectedDiagnosi)
		Get
			Return Me.GetTable(Of tbl_InsuranceClaimConnectedDiagnosi)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InsuranceCompanies() As System.Data.Linq.Table(Of tbl_InsuranceCompany)
		Get
			Return Me.GetTable(Of tbl_InsuranceCompany)
		End Get
	End Property
#End If
	
	Public ReadOnly Property tbl_InventoryAssemblies() As System.Data.Linq.Table(Of tbl_InventoryAssembly)
		Get
			Return Me.GetTable(Of tbl_InventoryAssembly)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InventoryItems() As System.Data.Linq.Table(Of tbl_InventoryItem)
		Get
			Return Me.GetTable(Of tbl_InventoryItem)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InventoryItemCategories() As System.Data.Linq.Table(Of tbl_InventoryItemCategory)
		Get
			Return Me.GetTable(Of tbl_InventoryItemCategory)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InventoryItemGroups() As System.Data.Linq.Table(Of tbl_InventoryItemGroup)
		Get
			Return Me.GetTable(Of tbl_InventoryItemGroup)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InventoryItemPriceSettingMethods() As System.Data.Linq.Table(Of tbl_InventoryItemPriceSettingMethod)
		Get
			Return Me.GetTable(Of tbl_InventoryItemPriceSettingMethod)
		End Get
	End Property
	
#If False Then
	Public ReadOnly Property tbl_InventoryMovements() As System.Data.Linq.Table(Of tbl_InventoryMovement)
		Get
			Return Me.GetTable(Of tbl_InventoryMovement)
		End Get
	End Property
#End If
	
	Public ReadOnly Property tbl_InventoryMovementDetails() As System.Data.Linq.Table(Of tbl_inventoryMovementDetail)
		Get
			Return Me.GetTable(Of tbl_inventoryMovementDetail)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InventoryMovementTypes() As System.Data.Linq.Table(Of tbl_InventoryMovementType)
		Get
			Return Me.GetTable(Of tbl_InventoryMovementType)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InventoryPurchaseOrders() As System.Data.Linq.Table(Of tbl_InventoryPurchaseOrder)
		Get
			Return Me.GetTable(Of tbl_InventoryPurchaseOrder)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InventoryPurchaseOrderDetails() As System.Data.Linq.Table(Of tbl_InventoryPurchaseOrderDetail)
		Get
			Return Me.GetTable(Of tbl_InventoryPurchaseOrderDetail)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InventorySettingsByAccountingEntities() As System.Data.Linq.Table(Of tbl_InventorySettingsByAccountingEntity)
		Get
			Return Me.GetTable(Of tbl_InventorySettingsByAccountingEntity)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InventorySettingsCalculationMethods() As System.Data.Linq.Table(Of tbl_InventorySettingsCalculationMethod)
		Get
			Return Me.GetTable(Of tbl_InventorySettingsCalculationMethod)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InventoryShippingTypes() As System.Data.Linq.Table(Of tbl_InventoryShippingType)
		Get
			Return Me.GetTable(Of tbl_InventoryShippingType)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InventorySupplierItems() As System.Data.Linq.Table(Of tbl_InventorySupplierItem)
		Get
			Return Me.GetTable(Of tbl_InventorySupplierItem)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InventoryTypes() As System.Data.Linq.Table(Of tbl_InventoryType)
		Get
			Return Me.GetTable(Of tbl_InventoryType)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InventoryWarehouses() As System.Data.Linq.Table(Of tbl_InventoryWarehouse)
		Get
			Return Me.GetTable(Of tbl_InventoryWarehouse)
		End Get
	End Property
	
	Public ReadOnly Property tbl_InventoryWarehouseShelfs() As System.Data.Linq.Table(Of tbl_InventoryWarehouseShelf)
		Get
			Return Me.GetTable(Of tbl_InventoryWarehouseShelf)
		End Get
	End Property
	
#If False Then
	Public ReadOnly Property tbl_Journals() As System.Data.Linq.Table(Of tbl_Journal)
		Get
			Return Me.GetTable(Of tbl_Journal)
		End Get
	End Property
	
	Public ReadOnly Property tbl_JournalAnamnesis() As System.Data.Linq.Table(Of tbl_JournalAnamnesi)
		Get
			Return Me.GetTable(Of tbl_JournalAnamnesi)
		End Get
	End Property
	
	Public ReadOnly Property tbl_JournalAttachments() As System.Data.Linq.Table(Of tbl_JournalAttachment)
		Get
			Return Me.GetTable(Of tbl_JournalAttachment)
		End Get
	End Property
	
	Public ReadOnly Property tbl_JournalAttachmentTypes() As System.Data.Linq.Table(Of tbl_JournalAttachmentType)
		Get
			Return Me.GetTable(Of tbl_JournalAttachmentType)
		End Get
	End Property
	
	Public ReadOnly Property tbl_JournalAttachmentTypeReportDefinitions() As System.Data.Linq.Table(Of tbl_JournalAttachmentTypeReportDefinition)
		Get
			Return Me.GetTable(Of tbl_JournalAttachmentTypeReportDefinition)
		End Get
	End Property
	
	Public ReadOnly Property tbl_JournalAttachmentTypeTranslations() As System.Data.Linq.Table(Of tbl_JournalAttachmentTypeTranslation)
		Get
			Return Me.GetTable(Of tbl_JournalAttachmentTypeTranslation)
		End Get
	End Property
#End If
	
	Public ReadOnly Property tbl_JournalCurrentControlLayouts() As System.Data.Linq.Table(Of tbl_JournalCurrentControlLayout)
		Get
			Return Me.GetTable(Of tbl_JournalCurrentControlLayout)
		End Get
	End Property
	
#If False Then
	Public ReadOnly Property tbl_JournalDiagnosis() As System.Data.Linq.Table(Of tbl_JournalDiagnosi)
		Get
			Return Me.GetTable(Of tbl_JournalDiagnosi)
		End Get
	End Property
	
	Public ReadOnly Property tbl_JournalFreeTexts() As System.Data.Linq.Table(Of tbl_JournalFreeText)
		Get
			Return Me.GetTable(Of tbl_JournalFreeText)
		End Get
	End Property
	
	Public ReadOnly Property tbl_JournalFreetextTypes() As System.Data.Linq.Table(Of tbl_JournalFreetextType)
		Get
			Return Me.GetTable(Of tbl_JournalFreetextType)
		End Get
	End Property
	
	Public ReadOnly Property tbl_JournalInvestigates() As System.Data.Linq.Table(Of tbl_JournalInvestigate)
		Get
			Return Me.GetTable(Of tbl_JournalInvestigate)
		End Get
	End Property
	
	Public ReadOnly Property tbl_JournalSectionTypes() As System.Data.Linq.Table(Of tbl_JournalSectionType)
		Get
			Return Me.GetTable(Of tbl_JournalSectionType)
		End Get
	End Property
	
	Public ReadOnly Property tbl_JournalStatus() As System.Data.Linq.Table(Of tbl_JournalStatus)
		Get
			Return Me.GetTable(Of tbl_JournalStatus)
		End Get
	End Property
	
	Public ReadOnly Property tbl_JournalStatusTranslations() As System.Data.Linq.Table(Of tbl_JournalStatusTranslation)
		Get
			Return Me.GetTable(Of tbl_JournalStatusTranslation)
		End Get
	End Property
	
	Public ReadOnly Property tbl_JournalStdTexts() As System.Data.Linq.Table(Of tbl_JournalStdText)
		Get
			Return Me.GetTable(Of tbl_JournalStdText)
		End Get
	End Property
	
	Public ReadOnly Property tbl_JournalStructureAttachmentTypes() As System.Data.Linq.Table(Of tbl_JournalStructureAttachmentType)
		Get
			Return Me.GetTable(Of tbl_JournalStructureAttachmentType)
		End Get
	End Property
	
	Public ReadOnly Property tbl_JournalStructureDepartments() As System.Data.Linq.Table(Of tbl_JournalStructureDepartment)
		Get
			Return Me.GetTable(Of tbl_JournalStructureDepartment)
		End Get
	End Property
	
	Public ReadOnly Property tbl_JournalStructureNodes() As System.Data.Linq.Table(Of tbl_JournalStructureNode)
		Get
			Return Me.GetTable(Of tbl_JournalStructureNode)
		End Get
	End Property
	
	Public ReadOnly Property tbl_JournalStructureNodeRTFTemplateFolders() As System.Data.Linq.Table(Of tbl_JournalStructureNodeRTFTemplateFolder)
		Get
			Return Me.GetTable(Of tbl_JournalStructureNodeRTFTemplateFolder)
		End Get
	End Property
	
	Public ReadOnly Property tbl_JournalStructureSchemas() As System.Data.Linq.Table(Of tbl_JournalStructureSchema)
		Get
			Return Me.GetTable(Of tbl_JournalStructureSchema)
		End Get
	End Property
	
	Public ReadOnly Property tbl_JournalSummaries() As System.Data.Linq.Table(Of tbl_JournalSummary)
		Get
			Return Me.GetTable(Of tbl_JournalSummary)
		End Get
	End Property
	
	Public ReadOnly Property tbl_JournalTreatments() As System.Data.Linq.Table(Of tbl_JournalTreatment)
		Get
			Return Me.GetTable(Of tbl_JournalTreatment)
		End Get
	End Property
	
	Public ReadOnly Property tbl_KnowledgeBases() As System.Data.Linq.Table(Of tbl_KnowledgeBase)
		Get
			Return Me.GetTable(Of tbl_KnowledgeBase)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Labs() As System.Data.Linq.Table(Of tbl_Lab)
		Get
			Return Me.GetTable(Of tbl_Lab)
		End Get
	End Property
	
	Public ReadOnly Property tbl_LabAnalysis() As System.Data.Linq.Table(Of tbl_LabAnalysi)
		Get
			Return Me.GetTable(Of tbl_LabAnalysi)
		End Get
	End Property
	
	Public ReadOnly Property tbl_LabAnalysisAvailables() As System.Data.Linq.Table(Of tbl_LabAnalysisAvailable)
		Get
			Return Me.GetTable(Of tbl_LabAnalysisAvailable)
		End Get
	End Property
	
	Public ReadOnly Property tbl_LabAnalysisProfiles() As System.Data.Linq.Table(Of tbl_LabAnalysisProfile)
		Get
			Return Me.GetTable(Of tbl_LabAnalysisProfile)
		End Get
	End Property
	
	Public ReadOnly Property tbl_LabAnalysisReferenceValues() As System.Data.Linq.Table(Of tbl_LabAnalysisReferenceValue)
		Get
			Return Me.GetTable(Of tbl_LabAnalysisReferenceValue)
		End Get
	End Property
	
	Public ReadOnly Property tbl_LabBasicCharges() As System.Data.Linq.Table(Of tbl_LabBasicCharge)
		Get
			Return Me.GetTable(Of tbl_LabBasicCharge)
		End Get
	End Property
	
	Public ReadOnly Property tbl_LabDepartments() As System.Data.Linq.Table(Of tbl_LabDepartment)
		Get
			Return Me.GetTable(Of tbl_LabDepartment)
		End Get
	End Property
	
	Public ReadOnly Property tbl_LabDevices() As System.Data.Linq.Table(Of tbl_LabDevice)
		Get
			Return Me.GetTable(Of tbl_LabDevice)
		End Get
	End Property
	
	Public ReadOnly Property tbl_LabOrders() As System.Data.Linq.Table(Of tbl_LabOrder)
		Get
			Return Me.GetTable(Of tbl_LabOrder)
		End Get
	End Property
	
	Public ReadOnly Property tbl_LabOrderSubs() As System.Data.Linq.Table(Of tbl_LabOrderSub)
		Get
			Return Me.GetTable(Of tbl_LabOrderSub)
		End Get
	End Property
	
	Public ReadOnly Property tbl_LabProfiles() As System.Data.Linq.Table(Of tbl_LabProfile)
		Get
			Return Me.GetTable(Of tbl_LabProfile)
		End Get
	End Property
	
	Public ReadOnly Property tbl_LabProfileAnimalSpecies() As System.Data.Linq.Table(Of tbl_LabProfileAnimalSpecy)
		Get
			Return Me.GetTable(Of tbl_LabProfileAnimalSpecy)
		End Get
	End Property
	
	Public ReadOnly Property tbl_LabResults() As System.Data.Linq.Table(Of tbl_LabResult)
		Get
			Return Me.GetTable(Of tbl_LabResult)
		End Get
	End Property
	
	Public ReadOnly Property tbl_LabResultSubs() As System.Data.Linq.Table(Of tbl_LabResultSub)
		Get
			Return Me.GetTable(Of tbl_LabResultSub)
		End Get
	End Property
	
	Public ReadOnly Property tbl_LabSampleTypes() As System.Data.Linq.Table(Of tbl_LabSampleType)
		Get
			Return Me.GetTable(Of tbl_LabSampleType)
		End Get
	End Property
	
	Public ReadOnly Property tbl_LabTypeDevices() As System.Data.Linq.Table(Of tbl_LabTypeDevice)
		Get
			Return Me.GetTable(Of tbl_LabTypeDevice)
		End Get
	End Property
	
	Public ReadOnly Property tbl_LockIndexes() As System.Data.Linq.Table(Of tbl_LockIndex)
		Get
			Return Me.GetTable(Of tbl_LockIndex)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MailMerges() As System.Data.Linq.Table(Of tbl_MailMerge)
		Get
			Return Me.GetTable(Of tbl_MailMerge)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Medias() As System.Data.Linq.Table(Of tbl_Media)
		Get
			Return Me.GetTable(Of tbl_Media)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Medicines() As System.Data.Linq.Table(Of tbl_Medicine)
		Get
			Return Me.GetTable(Of tbl_Medicine)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MedicineAdmins() As System.Data.Linq.Table(Of tbl_MedicineAdmin)
		Get
			Return Me.GetTable(Of tbl_MedicineAdmin)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MedicineATCs() As System.Data.Linq.Table(Of tbl_MedicineATC)
		Get
			Return Me.GetTable(Of tbl_MedicineATC)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MedicineDosages() As System.Data.Linq.Table(Of tbl_MedicineDosage)
		Get
			Return Me.GetTable(Of tbl_MedicineDosage)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MedicineMedicineSubstanceStrengths() As System.Data.Linq.Table(Of tbl_MedicineMedicineSubstanceStrength)
		Get
			Return Me.GetTable(Of tbl_MedicineMedicineSubstanceStrength)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MedicineOldDatas() As System.Data.Linq.Table(Of tbl_MedicineOldData)
		Get
			Return Me.GetTable(Of tbl_MedicineOldData)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MedicineOldDosages() As System.Data.Linq.Table(Of tbl_MedicineOldDosage)
		Get
			Return Me.GetTable(Of tbl_MedicineOldDosage)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MedicineOldPrices() As System.Data.Linq.Table(Of tbl_MedicineOldPrice)
		Get
			Return Me.GetTable(Of tbl_MedicineOldPrice)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MedicinePackages() As System.Data.Linq.Table(Of tbl_MedicinePackage)
		Get
			Return Me.GetTable(Of tbl_MedicinePackage)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MedicinePackageTypes() As System.Data.Linq.Table(Of tbl_MedicinePackageType)
		Get
			Return Me.GetTable(Of tbl_MedicinePackageType)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MedicinePreparations() As System.Data.Linq.Table(Of tbl_MedicinePreparation)
		Get
			Return Me.GetTable(Of tbl_MedicinePreparation)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MedicinePrescriptionCategories() As System.Data.Linq.Table(Of tbl_MedicinePrescriptionCategory)
		Get
			Return Me.GetTable(Of tbl_MedicinePrescriptionCategory)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MedicinePrescriptionDurations() As System.Data.Linq.Table(Of tbl_MedicinePrescriptionDuration)
		Get
			Return Me.GetTable(Of tbl_MedicinePrescriptionDuration)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MedicinePrices() As System.Data.Linq.Table(Of tbl_MedicinePrice)
		Get
			Return Me.GetTable(Of tbl_MedicinePrice)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MedicineProducers() As System.Data.Linq.Table(Of tbl_MedicineProducer)
		Get
			Return Me.GetTable(Of tbl_MedicineProducer)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MedicineSPCs() As System.Data.Linq.Table(Of tbl_MedicineSPC)
		Get
			Return Me.GetTable(Of tbl_MedicineSPC)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MedicineSubstances() As System.Data.Linq.Table(Of tbl_MedicineSubstance)
		Get
			Return Me.GetTable(Of tbl_MedicineSubstance)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MedicineSubstanceRefs() As System.Data.Linq.Table(Of tbl_MedicineSubstanceRef)
		Get
			Return Me.GetTable(Of tbl_MedicineSubstanceRef)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MedicineSubstanceStrengths() As System.Data.Linq.Table(Of tbl_MedicineSubstanceStrength)
		Get
			Return Me.GetTable(Of tbl_MedicineSubstanceStrength)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MedicineTypes() As System.Data.Linq.Table(Of tbl_MedicineType)
		Get
			Return Me.GetTable(Of tbl_MedicineType)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MedicineUnits() As System.Data.Linq.Table(Of tbl_MedicineUnit)
		Get
			Return Me.GetTable(Of tbl_MedicineUnit)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MedicineVaccineInfos() As System.Data.Linq.Table(Of tbl_MedicineVaccineInfo)
		Get
			Return Me.GetTable(Of tbl_MedicineVaccineInfo)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MedicineWithdrawalPeriods() As System.Data.Linq.Table(Of tbl_MedicineWithdrawalPeriod)
		Get
			Return Me.GetTable(Of tbl_MedicineWithdrawalPeriod)
		End Get
	End Property
	
	Public ReadOnly Property tbl_MedicineWithdrawalPeriodTypes() As System.Data.Linq.Table(Of tbl_MedicineWithdrawalPeriodType)
		Get
			Return Me.GetTable(Of tbl_MedicineWithdrawalPeriodType)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Offers() As System.Data.Linq.Table(Of tbl_Offer)
		Get
			Return Me.GetTable(Of tbl_Offer)
		End Get
	End Property
	
	Public ReadOnly Property tbl_OfferBillSubs() As System.Data.Linq.Table(Of tbl_OfferBillSub)
		Get
			Return Me.GetTable(Of tbl_OfferBillSub)
		End Get
	End Property
	
	Public ReadOnly Property tbl_OfferMedicines() As System.Data.Linq.Table(Of tbl_OfferMedicine)
		Get
			Return Me.GetTable(Of tbl_OfferMedicine)
		End Get
	End Property
	
	Public ReadOnly Property tbl_OfferSaleLines() As System.Data.Linq.Table(Of tbl_OfferSaleLine)
		Get
			Return Me.GetTable(Of tbl_OfferSaleLine)
		End Get
	End Property
	
	Public ReadOnly Property tbl_OpeningVetStds() As System.Data.Linq.Table(Of tbl_OpeningVetStd)
		Get
			Return Me.GetTable(Of tbl_OpeningVetStd)
		End Get
	End Property
	
	Public ReadOnly Property tbl_Partners() As System.Data.Linq.Table(Of tbl_Partner)
		Get
			Return Me.GetTable(Of tbl_Partner)
		End Get
	End Property
	
	Public ReadOnly Property tbl_PartnerMessages() As System.Data.Linq.Table(Of tbl_PartnerMessage)
		Get
			Return Me.GetTable(Of tbl_PartnerMessage)
		End Get
	End Property
	
	Public ReadOnly Property tbl_PartnerOrders() As System.Data.Linq.Table(Of tbl_PartnerOrder)
		Get
			Return Me.GetTable(Of tbl_PartnerOrder)
		End Get
	End Property
	
	Public ReadOnly Property tbl_PartnerOrderInfos() As System.Data.Linq.Table(Of tbl_PartnerOrderInfo)
		Get
			Return Me.GetTable(Of tbl_PartnerOrderInfo)
		End Get
	End Property
	
	Public ReadOnly Property tbl_PartnerSubs() As System.Data.Linq.Table(Of tbl_PartnerSub)
		Get
			Return Me.GetTable(Of tbl_PartnerSub)
		End Get
	End Property
	
	Public ReadOnly Property tbl_PaymentImports() As System.Data.Linq.Table(Of tbl_PaymentImport)
		Get
			Return Me.GetTable(Of tbl_PaymentImport)
		End Get
	End Property
	
	Public ReadOnly Property tbl_PayTerminalAdminLogs() As System.Data.Linq.Table(Of tbl_PayTerminalAdminLog)
		Get
			Return Me.GetTable(Of tbl_PayTerminalAdminLog)
		End Get
	End Property
	
	Public ReadOnly Property tbl_PayTerminalTransactionLogs() As System.Data.Linq.Table(Of tbl_PayTerminalTransactionLog)
		Get
			Return Me.GetTable(Of tbl_PayTerminalTransactionLog)
		End Get
	End Property
	
	Public ReadOnly Property tbl_PensionBookings() As System.Data.Linq.Table(Of tbl_PensionBooking)
		Get
			Return Me.GetTable(Of tbl_PensionBooking)
		End Get
	End Property
	
	Public ReadOnly Property tbl_PensionJournals() As System.Data.Linq.Table(Of tbl_PensionJournal)
		Get
			Return Me.GetTable(Of tbl_PensionJournal)
		End Get
	End Property
#End If
End Class
