Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
Imports Torritix.Utility




Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext
    
    Public ReadOnly Property tbl_Accounts() As System.Data.Linq.Table(Of tbl_Account)
        Get
            Return Me.GetTable(Of tbl_Account)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AccountClientTaxGroupDeviations() As System.Data.Linq.Table(Of tbl_AccountClientTaxGroupDeviation)
        Get
            Return Me.GetTable(Of tbl_AccountClientTaxGroupDeviation)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AccountClientAccountDeviations() As System.Data.Linq.Table(Of tbl_AccountClientAccountDeviation)
        Get
            Return Me.GetTable(Of tbl_AccountClientAccountDeviation)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AccountClientBankAccounts() As System.Data.Linq.Table(Of tbl_AccountClientBankAccount)
        Get
            Return Me.GetTable(Of tbl_AccountClientBankAccount)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AccountClientLedgerExports() As System.Data.Linq.Table(Of tbl_AccountClientLedgerExport)
        Get
            Return Me.GetTable(Of tbl_AccountClientLedgerExport)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AccountsExports() As System.Data.Linq.Table(Of tbl_AccountsExport)
        Get
            Return Me.GetTable(Of tbl_AccountsExport)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AccountsExportSubs() As System.Data.Linq.Table(Of tbl_AccountsExportSub)
        Get
            Return Me.GetTable(Of tbl_AccountsExportSub)
        End Get
    End Property
    
    Public ReadOnly Property tbl_ADSecurityGroups() As System.Data.Linq.Table(Of tbl_ADSecurityGroup)
        Get
            Return Me.GetTable(Of tbl_ADSecurityGroup)
        End Get
    End Property
    
    Public ReadOnly Property tbl_Agents() As System.Data.Linq.Table(Of tbl_Agent)
        Get
            Return Me.GetTable(Of tbl_Agent)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AgentHistories() As System.Data.Linq.Table(Of tbl_AgentHistory)
        Get
            Return Me.GetTable(Of tbl_AgentHistory)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AgentInfos() As System.Data.Linq.Table(Of tbl_AgentInfo)
        Get
            Return Me.GetTable(Of tbl_AgentInfo)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AgentLogs() As System.Data.Linq.Table(Of tbl_AgentLog)
        Get
            Return Me.GetTable(Of tbl_AgentLog)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AgentStatus() As System.Data.Linq.Table(Of tbl_AgentStatus)
        Get
            Return Me.GetTable(Of tbl_AgentStatus)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AgriaClaims() As System.Data.Linq.Table(Of tbl_AgriaClaim)
        Get
            Return Me.GetTable(Of tbl_AgriaClaim)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AnimalBreeds() As System.Data.Linq.Table(Of tbl_AnimalBreed)
        Get
            Return Me.GetTable(Of tbl_AnimalBreed)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AnimalBreedTranslations() As System.Data.Linq.Table(Of tbl_AnimalBreedTranslation)
        Get
            Return Me.GetTable(Of tbl_AnimalBreedTranslation)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AnimalColors() As System.Data.Linq.Table(Of tbl_AnimalColor)
        Get
            Return Me.GetTable(Of tbl_AnimalColor)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AnimalColorTranslations() As System.Data.Linq.Table(Of tbl_AnimalColorTranslation)
        Get
            Return Me.GetTable(Of tbl_AnimalColorTranslation)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AnimalFjosloggs() As System.Data.Linq.Table(Of tbl_AnimalFjoslogg)
        Get
            Return Me.GetTable(Of tbl_AnimalFjoslogg)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AnimalGenders() As System.Data.Linq.Table(Of tbl_AnimalGender)
        Get
            Return Me.GetTable(Of tbl_AnimalGender)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AnimalInactives() As System.Data.Linq.Table(Of tbl_AnimalInactive)
        Get
            Return Me.GetTable(Of tbl_AnimalInactive)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AnimalInactiveTranslations() As System.Data.Linq.Table(Of tbl_AnimalInactiveTranslation)
        Get
            Return Me.GetTable(Of tbl_AnimalInactiveTranslation)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AnimalMetaIconRelations() As System.Data.Linq.Table(Of tbl_AnimalMetaIconRelation)
        Get
            Return Me.GetTable(Of tbl_AnimalMetaIconRelation)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AnimalMetaIcons() As System.Data.Linq.Table(Of tbl_AnimalMetaIcon)
        Get
            Return Me.GetTable(Of tbl_AnimalMetaIcon)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AnimalOwnerChanges() As System.Data.Linq.Table(Of tbl_AnimalOwnerChange)
        Get
            Return Me.GetTable(Of tbl_AnimalOwnerChange)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AnimalSexes() As System.Data.Linq.Table(Of tbl_AnimalSex)
        Get
            Return Me.GetTable(Of tbl_AnimalSex)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AnimalSexTranslations() As System.Data.Linq.Table(Of tbl_AnimalSexTranslation)
        Get
            Return Me.GetTable(Of tbl_AnimalSexTranslation)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AnimalSpecies() As System.Data.Linq.Table(Of tbl_AnimalSpecy)
        Get
            Return Me.GetTable(Of tbl_AnimalSpecy)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AnimalSpeciesTranslations() As System.Data.Linq.Table(Of tbl_AnimalSpeciesTranslation)
        Get
            Return Me.GetTable(Of tbl_AnimalSpeciesTranslation)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AnimalStatus() As System.Data.Linq.Table(Of tbl_AnimalStatus)
        Get
            Return Me.GetTable(Of tbl_AnimalStatus)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AnimalStatusTranslations() As System.Data.Linq.Table(Of tbl_AnimalStatusTranslation)
        Get
            Return Me.GetTable(Of tbl_AnimalStatusTranslation)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AnimalWeights() As System.Data.Linq.Table(Of tbl_AnimalWeight)
        Get
            Return Me.GetTable(Of tbl_AnimalWeight)
        End Get
    End Property
    
    Public ReadOnly Property tbl_ApplicationSettings() As System.Data.Linq.Table(Of tbl_ApplicationSetting)
        Get
            Return Me.GetTable(Of tbl_ApplicationSetting)
        End Get
    End Property
    
    Public ReadOnly Property tbl_Appointments() As System.Data.Linq.Table(Of tbl_Appointment)
        Get
            Return Me.GetTable(Of tbl_Appointment)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AppointmentColors() As System.Data.Linq.Table(Of tbl_AppointmentColor)
        Get
            Return Me.GetTable(Of tbl_AppointmentColor)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AppointmentVisits() As System.Data.Linq.Table(Of tbl_AppointmentVisit)
        Get
            Return Me.GetTable(Of tbl_AppointmentVisit)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AttachmentDatas() As System.Data.Linq.Table(Of tbl_AttachmentData)
        Get
            Return Me.GetTable(Of tbl_AttachmentData)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AutomaticDebitationControls() As System.Data.Linq.Table(Of tbl_AutomaticDebitationControl)
        Get
            Return Me.GetTable(Of tbl_AutomaticDebitationControl)
        End Get
    End Property
    
    Public ReadOnly Property tbl_AutomaticDebitationPriceJournals() As System.Data.Linq.Table(Of tbl_AutomaticDebitationPriceJournal)
        Get
            Return Me.GetTable(Of tbl_AutomaticDebitationPriceJournal)
        End Get
    End Property
    
    Public ReadOnly Property tbl_BillNumberings() As System.Data.Linq.Table(Of tbl_BillNumbering)
        Get
            Return Me.GetTable(Of tbl_BillNumbering)
        End Get
    End Property
    
    Public ReadOnly Property tbl_BillReminders() As System.Data.Linq.Table(Of tbl_BillReminder)
        Get
            Return Me.GetTable(Of tbl_BillReminder)
        End Get
    End Property
    
    Public ReadOnly Property tbl_BillStandardCustomerInfos() As System.Data.Linq.Table(Of tbl_BillStandardCustomerInfo)
        Get
            Return Me.GetTable(Of tbl_BillStandardCustomerInfo)
        End Get
    End Property
    
    Public ReadOnly Property tbl_BillStatus() As System.Data.Linq.Table(Of tbl_BillStatus)
        Get
            Return Me.GetTable(Of tbl_BillStatus)
        End Get
    End Property
    
    Public ReadOnly Property tbl_BillSubExports() As System.Data.Linq.Table(Of tbl_BillSubExport)
        Get
            Return Me.GetTable(Of tbl_BillSubExport)
        End Get
    End Property
    
    Public ReadOnly Property tbl_BillSubExportCancelLogs() As System.Data.Linq.Table(Of tbl_BillSubExportCancelLog)
        Get
            Return Me.GetTable(Of tbl_BillSubExportCancelLog)
        End Get
    End Property
    
    Public ReadOnly Property tbl_Boars() As System.Data.Linq.Table(Of tbl_Boar)
        Get
            Return Me.GetTable(Of tbl_Boar)
        End Get
    End Property
    
    Public ReadOnly Property tbl_Budgets() As System.Data.Linq.Table(Of tbl_Budget)
        Get
            Return Me.GetTable(Of tbl_Budget)
        End Get
    End Property
    
    Public ReadOnly Property tbl_CashPayTermLogs() As System.Data.Linq.Table(Of tbl_CashPayTermLog)
        Get
            Return Me.GetTable(Of tbl_CashPayTermLog)
        End Get
    End Property
    
    Public ReadOnly Property tbl_CashWithdraws() As System.Data.Linq.Table(Of tbl_CashWithdraw)
        Get
            Return Me.GetTable(Of tbl_CashWithdraw)
        End Get
    End Property
    
    Public ReadOnly Property tbl_Certificates() As System.Data.Linq.Table(Of tbl_Certificate)
        Get
            Return Me.GetTable(Of tbl_Certificate)
        End Get
    End Property
    
    Public ReadOnly Property tbl_CertificateStds() As System.Data.Linq.Table(Of tbl_CertificateStd)
        Get
            Return Me.GetTable(Of tbl_CertificateStd)
        End Get
    End Property
    
    Public ReadOnly Property tbl_CertificateStdTexts() As System.Data.Linq.Table(Of tbl_CertificateStdText)
        Get
            Return Me.GetTable(Of tbl_CertificateStdText)
        End Get
    End Property
    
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
    
    Public ReadOnly Property tbl_ContactClinics() As System.Data.Linq.Table(Of tbl_ContactClinic)
        Get
            Return Me.GetTable(Of tbl_ContactClinic)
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
    
    Public ReadOnly Property tbl_HospitaliseObservations() As System.Data.Linq.Table(Of tbl_HospitaliseObservation)
        Get
            Return Me.GetTable(Of tbl_HospitaliseObservation)
        End Get
    End Property
    
    Public ReadOnly Property tbl_IfInjuries() As System.Data.Linq.Table(Of tbl_IfInjury)
        Get
            Return Me.GetTable(Of tbl_IfInjury)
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
    
    Public ReadOnly Property tbl_MailMerge2s() As System.Data.Linq.Table(Of tbl_MailMerge2)
        Get
            Return Me.GetTable(Of tbl_MailMerge2)
        End Get
    End Property
    
    Public ReadOnly Property tbl_MailMergeCustomer2s() As System.Data.Linq.Table(Of tbl_MailMergeCustomer2)
        Get
            Return Me.GetTable(Of tbl_MailMergeCustomer2)
        End Get
    End Property
    
    Public ReadOnly Property tbl_MailMergeSendMethods() As System.Data.Linq.Table(Of tbl_MailMergeSendMethod)
        Get
            Return Me.GetTable(Of tbl_MailMergeSendMethod)
        End Get
    End Property
    
    Public ReadOnly Property tbl_Medias() As System.Data.Linq.Table(Of tbl_Media)
        Get
            Return Me.GetTable(Of tbl_Media)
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
    
    Public Sub New(ByVal connection As System.Data.IDbConnection, ByVal mappingSource As System.Data.Linq.Mapping.MappingSource)
        MyBase.New(connection, mappingSource)
        OnCreated()
    End Sub
    
End Class
