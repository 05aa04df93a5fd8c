' Adds read-only properties to the LINQ to SQL data context, each returning the Table(Of T) that
' the base class GetTable gives for one mapped row type, so callers can run LINQ queries and queue
' inserts and deletes through one shared context instance. Most properties sit inside #If False
' Then blocks, which the compiler discards, so only the eight properties outside those blocks are
' part of the built class. No property keeps state of its own, and each read goes straight to the
' base class. All tables taken from one context instance therefore share that instance's
' connection, change tracker and pending changes, and a later SubmitChanges on that instance
' writes them together. Option Strict Off would allow late binding and implicit narrowing in this
' file, but every call here is fully typed.
Option Strict Off
Option Explicit On

Imports System.Data.Linq
Imports System.Data.Linq.Mapping

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext
#If False Then
    ''' <summary>
    ''' Because of the #If False Then above, this property and every one down to the matching #End
    ''' If are never compiled, and the row types they name need not exist for the project to build.
    ''' Removing the guard makes the build require each of those types. At run time each type would
    ''' also need a LINQ to SQL table mapping, because GetTable throws when asked for a type that is
    ''' not mapped.
    ''' </summary>
    Public ReadOnly Property tbl_PentionEMailTemps() As System.Data.Linq.Table(Of tbl_PentionEMailTemp)
        Get
            Return Me.GetTable(Of tbl_PentionEMailTemp)
        End Get
    End Property
    Public ReadOnly Property tbl_PentionSystems() As System.Data.Linq.Table(Of tbl_PentionSystem)
        Get
            Return Me.GetTable(Of tbl_PentionSystem)
        End Get
    End Property
    Public ReadOnly Property tbl_PentionTreatments() As System.Data.Linq.Table(Of tbl_PentionTreatment)
        Get
            Return Me.GetTable(Of tbl_PentionTreatment)
        End Get
    End Property
    ''' <summary>
    ''' tbl_PLSies is a plural form of tbl_PLSY. GetTable uses only the type in the Of clause, so
    ''' the property name plays no part in which table is returned.
    ''' </summary>
    Public ReadOnly Property tbl_PLSies() As System.Data.Linq.Table(Of tbl_PLSY)
        Get
            Return Me.GetTable(Of tbl_PLSY)
        End Get
    End Property
    Public ReadOnly Property tbl_Prescriptions() As System.Data.Linq.Table(Of tbl_Prescription)
        Get
            Return Me.GetTable(Of tbl_Prescription)
        End Get
    End Property
    Public ReadOnly Property tbl_PriceGroups() As System.Data.Linq.Table(Of tbl_PriceGroup)
        Get
            Return Me.GetTable(Of tbl_PriceGroup)
        End Get
    End Property
    Public ReadOnly Property tbl_PriceJournals() As System.Data.Linq.Table(Of tbl_PriceJournal)
        Get
            Return Me.GetTable(Of tbl_PriceJournal)
        End Get
    End Property
    Public ReadOnly Property tbl_TelmezoJournals() As System.Data.Linq.Table(Of tbl_TelmezoJournal)
        Get
            Return Me.GetTable(Of tbl_TelmezoJournal)
        End Get
    End Property
    Public ReadOnly Property tbl_TelmezoParodTooths() As System.Data.Linq.Table(Of tbl_TelmezoParodTooth)
        Get
            Return Me.GetTable(Of tbl_TelmezoParodTooth)
        End Get
    End Property
    Public ReadOnly Property tbl_TelmezoRegularTooths() As System.Data.Linq.Table(Of tbl_TelmezoRegularTooth)
        Get
            Return Me.GetTable(Of tbl_TelmezoRegularTooth)
        End Get
    End Property
    Public ReadOnly Property tbl_ProgLogs() As System.Data.Linq.Table(Of tbl_ProgLog)
        Get
            Return Me.GetTable(Of tbl_ProgLog)
        End Get
    End Property
    Public ReadOnly Property tbl_Queries() As System.Data.Linq.Table(Of tbl_Query)
        Get
            Return Me.GetTable(Of tbl_Query)
        End Get
    End Property
    Public ReadOnly Property tbl_QueryBuilderViewDefinitions() As System.Data.Linq.Table(Of tbl_QueryBuilderViewDefinition)
        Get
            Return Me.GetTable(Of tbl_QueryBuilderViewDefinition)
        End Get
    End Property
    Public ReadOnly Property tbl_RadAnatomyLevel1s() As System.Data.Linq.Table(Of tbl_RadAnatomyLevel1)
        Get
            Return Me.GetTable(Of tbl_RadAnatomyLevel1)
        End Get
    End Property
    Public ReadOnly Property tbl_RadAnatomyLevel2s() As System.Data.Linq.Table(Of tbl_RadAnatomyLevel2)
        Get
            Return Me.GetTable(Of tbl_RadAnatomyLevel2)
        End Get
    End Property
    Public ReadOnly Property tbl_RadExaminations() As System.Data.Linq.Table(Of tbl_RadExamination)
        Get
            Return Me.GetTable(Of tbl_RadExamination)
        End Get
    End Property
    Public ReadOnly Property tbl_RadExaminationPriceJournals() As System.Data.Linq.Table(Of tbl_RadExaminationPriceJournal)
        Get
            Return Me.GetTable(Of tbl_RadExaminationPriceJournal)
        End Get
    End Property
    Public ReadOnly Property tbl_radiologyAnamnesis() As System.Data.Linq.Table(Of tbl_radiologyAnamnesi)
        Get
            Return Me.GetTable(Of tbl_radiologyAnamnesi)
        End Get
    End Property
    Public ReadOnly Property tbl_RadiologyDiagnosisAndTreatments() As System.Data.Linq.Table(Of tbl_RadiologyDiagnosisAndTreatment)
        Get
            Return Me.GetTable(Of tbl_RadiologyDiagnosisAndTreatment)
        End Get
    End Property
    Public ReadOnly Property tbl_RadiologyJournals() As System.Data.Linq.Table(Of tbl_RadiologyJournal)
        Get
            Return Me.GetTable(Of tbl_RadiologyJournal)
        End Get
    End Property
    Public ReadOnly Property tbl_RadiologyModaleties() As System.Data.Linq.Table(Of tbl_RadiologyModalety)
        Get
            Return Me.GetTable(Of tbl_RadiologyModalety)
        End Get
    End Property
    Public ReadOnly Property tbl_RadiologyModAndSurveyFindings() As System.Data.Linq.Table(Of tbl_RadiologyModAndSurveyFinding)
        Get
            Return Me.GetTable(Of tbl_RadiologyModAndSurveyFinding)
        End Get
    End Property
    Public ReadOnly Property tbl_RadiologyModPros() As System.Data.Linq.Table(Of tbl_RadiologyModPro)
        Get
            Return Me.GetTable(Of tbl_RadiologyModPro)
        End Get
    End Property
    Public ReadOnly Property tbl_RadiologyProjections() As System.Data.Linq.Table(Of tbl_RadiologyProjection)
        Get
            Return Me.GetTable(Of tbl_RadiologyProjection)
        End Get
    End Property
    Public ReadOnly Property tbl_RadiologyVStoreUsernameAndPasswords() As System.Data.Linq.Table(Of tbl_RadiologyVStoreUsernameAndPassword)
        Get
            Return Me.GetTable(Of tbl_RadiologyVStoreUsernameAndPassword)
        End Get
    End Property
    Public ReadOnly Property tbl_RadiologyWorklists() As System.Data.Linq.Table(Of tbl_RadiologyWorklist)
        Get
            Return Me.GetTable(Of tbl_RadiologyWorklist)
        End Get
    End Property
    Public ReadOnly Property tbl_RadModalities() As System.Data.Linq.Table(Of tbl_RadModality)
        Get
            Return Me.GetTable(Of tbl_RadModality)
        End Get
    End Property
    Public ReadOnly Property tbl_RadOrders() As System.Data.Linq.Table(Of tbl_RadOrder)
        Get
            Return Me.GetTable(Of tbl_RadOrder)
        End Get
    End Property
    Public ReadOnly Property tbl_RadOrderSubs() As System.Data.Linq.Table(Of tbl_RadOrderSub)
        Get
            Return Me.GetTable(Of tbl_RadOrderSub)
        End Get
    End Property
    Public ReadOnly Property tbl_RadResults() As System.Data.Linq.Table(Of tbl_RadResult)
        Get
            Return Me.GetTable(Of tbl_RadResult)
        End Get
    End Property
    Public ReadOnly Property tbl_RadResultSubs() As System.Data.Linq.Table(Of tbl_RadResultSub)
        Get
            Return Me.GetTable(Of tbl_RadResultSub)
        End Get
    End Property
    Public ReadOnly Property tbl_Referrals() As System.Data.Linq.Table(Of tbl_Referral)
        Get
            Return Me.GetTable(Of tbl_Referral)
        End Get
    End Property
    Public ReadOnly Property tbl_ReferralSubs() As System.Data.Linq.Table(Of tbl_ReferralSub)
        Get
            Return Me.GetTable(Of tbl_ReferralSub)
        End Get
    End Property
    Public ReadOnly Property tbl_Reminders() As System.Data.Linq.Table(Of tbl_Reminder)
        Get
            Return Me.GetTable(Of tbl_Reminder)
        End Get
    End Property
    Public ReadOnly Property tbl_ReminderGroups() As System.Data.Linq.Table(Of tbl_ReminderGroup)
        Get
            Return Me.GetTable(Of tbl_ReminderGroup)
        End Get
    End Property
    Public ReadOnly Property tbl_ReminderLetters() As System.Data.Linq.Table(Of tbl_ReminderLetter)
        Get
            Return Me.GetTable(Of tbl_ReminderLetter)
        End Get
    End Property
    Public ReadOnly Property tbl_ReminderPriceJournals() As System.Data.Linq.Table(Of tbl_ReminderPriceJournal)
        Get
            Return Me.GetTable(Of tbl_ReminderPriceJournal)
        End Get
    End Property
    Public ReadOnly Property tbl_ReminderTypes() As System.Data.Linq.Table(Of tbl_ReminderType)
        Get
            Return Me.GetTable(Of tbl_ReminderType)
        End Get
    End Property
    Public ReadOnly Property tbl_ReportLayouts() As System.Data.Linq.Table(Of tbl_ReportLayout)
        Get
            Return Me.GetTable(Of tbl_ReportLayout)
        End Get
    End Property
    Public ReadOnly Property tbl_ReportLayoutBands() As System.Data.Linq.Table(Of tbl_ReportLayoutBand)
        Get
            Return Me.GetTable(Of tbl_ReportLayoutBand)
        End Get
    End Property
    Public ReadOnly Property tbl_ReportLayoutBandProperties() As System.Data.Linq.Table(Of tbl_ReportLayoutBandProperty)
        Get
            Return Me.GetTable(Of tbl_ReportLayoutBandProperty)
        End Get
    End Property
    Public ReadOnly Property tbl_ReportLayoutControls() As System.Data.Linq.Table(Of tbl_ReportLayoutControl)
        Get
            Return Me.GetTable(Of tbl_ReportLayoutControl)
        End Get
    End Property
    Public ReadOnly Property tbl_ReportLayoutControlProperties() As System.Data.Linq.Table(Of tbl_ReportLayoutControlProperty)
        Get
            Return Me.GetTable(Of tbl_ReportLayoutControlProperty)
        End Get
    End Property
    Public ReadOnly Property tbl_ReportLayoutControlTypes() As System.Data.Linq.Table(Of tbl_ReportLayoutControlType)
        Get
            Return Me.GetTable(Of tbl_ReportLayoutControlType)
        End Get
    End Property
    Public ReadOnly Property tbl_ReportLayoutProperties() As System.Data.Linq.Table(Of tbl_ReportLayoutProperty)
        Get
            Return Me.GetTable(Of tbl_ReportLayoutProperty)
        End Get
    End Property
    Public ReadOnly Property tbl_ReportLayoutTypes() As System.Data.Linq.Table(Of tbl_ReportLayoutType)
        Get
            Return Me.GetTable(Of tbl_ReportLayoutType)
        End Get
    End Property
    Public ReadOnly Property tbl_ReportSettings() As System.Data.Linq.Table(Of tbl_ReportSetting)
        Get
            Return Me.GetTable(Of tbl_ReportSetting)
        End Get
    End Property
    Public ReadOnly Property tbl_Requisitions() As System.Data.Linq.Table(Of tbl_Requisition)
        Get
            Return Me.GetTable(Of tbl_Requisition)
        End Get
    End Property
    Public ReadOnly Property tbl_Resources() As System.Data.Linq.Table(Of tbl_Resource)
        Get
            Return Me.GetTable(Of tbl_Resource)
        End Get
    End Property
    Public ReadOnly Property tbl_RosterAppointments() As System.Data.Linq.Table(Of tbl_RosterAppointment)
        Get
            Return Me.GetTable(Of tbl_RosterAppointment)
        End Get
    End Property
    Public ReadOnly Property tbl_RosterAppointmentsChangelogs() As System.Data.Linq.Table(Of tbl_RosterAppointmentsChangelog)
        Get
            Return Me.GetTable(Of tbl_RosterAppointmentsChangelog)
        End Get
    End Property
    Public ReadOnly Property tbl_RosterConfigurations() As System.Data.Linq.Table(Of tbl_RosterConfiguration)
        Get
            Return Me.GetTable(Of tbl_RosterConfiguration)
        End Get
    End Property
    Public ReadOnly Property tbl_RosterEmployeeDelegates() As System.Data.Linq.Table(Of tbl_RosterEmployeeDelegate)
        Get
            Return Me.GetTable(Of tbl_RosterEmployeeDelegate)
        End Get
    End Property
    Public ReadOnly Property tbl_RosterEmployeeFunctions() As System.Data.Linq.Table(Of tbl_RosterEmployeeFunction)
        Get
            Return Me.GetTable(Of tbl_RosterEmployeeFunction)
        End Get
    End Property
    Public ReadOnly Property tbl_RosterEmployees() As System.Data.Linq.Table(Of tbl_RosterEmployee)
        Get
            Return Me.GetTable(Of tbl_RosterEmployee)
        End Get
    End Property
    Public ReadOnly Property tbl_RosterFunctionDelegates() As System.Data.Linq.Table(Of tbl_RosterFunctionDelegate)
        Get
            Return Me.GetTable(Of tbl_RosterFunctionDelegate)
        End Get
    End Property
    Public ReadOnly Property tbl_RosterFunctions() As System.Data.Linq.Table(Of tbl_RosterFunction)
        Get
            Return Me.GetTable(Of tbl_RosterFunction)
        End Get
    End Property
    Public ReadOnly Property tbl_RosterLabels() As System.Data.Linq.Table(Of tbl_RosterLabel)
        Get
            Return Me.GetTable(Of tbl_RosterLabel)
        End Get
    End Property
    Public ReadOnly Property tbl_RTFDocumentContents() As System.Data.Linq.Table(Of tbl_RTFDocumentContent)
        Get
            Return Me.GetTable(Of tbl_RTFDocumentContent)
        End Get
    End Property
    Public ReadOnly Property tbl_RTFDocumentMetaDatas() As System.Data.Linq.Table(Of tbl_RTFDocumentMetaData)
        Get
            Return Me.GetTable(Of tbl_RTFDocumentMetaData)
        End Get
    End Property
    Public ReadOnly Property tbl_RTFTemplateContents() As System.Data.Linq.Table(Of tbl_RTFTemplateContent)
        Get
            Return Me.GetTable(Of tbl_RTFTemplateContent)
        End Get
    End Property
    Public ReadOnly Property tbl_RTFTemplateDepartments() As System.Data.Linq.Table(Of tbl_RTFTemplateDepartment)
        Get
            Return Me.GetTable(Of tbl_RTFTemplateDepartment)
        End Get
    End Property
    Public ReadOnly Property tbl_RTFTemplateMetaDatas() As System.Data.Linq.Table(Of tbl_RTFTemplateMetaData)
        Get
            Return Me.GetTable(Of tbl_RTFTemplateMetaData)
        End Get
    End Property
    Public ReadOnly Property tbl_RTFTemplateSpecies() As System.Data.Linq.Table(Of tbl_RTFTemplateSpecy)
        Get
            Return Me.GetTable(Of tbl_RTFTemplateSpecy)
        End Get
    End Property
    Public ReadOnly Property tbl_SalaryCodes() As System.Data.Linq.Table(Of tbl_SalaryCode)
        Get
            Return Me.GetTable(Of tbl_SalaryCode)
        End Get
    End Property
    Public ReadOnly Property tbl_Sales() As System.Data.Linq.Table(Of tbl_Sale)
        Get
            Return Me.GetTable(Of tbl_Sale)
        End Get
    End Property
    Public ReadOnly Property tbl_SaleItems() As System.Data.Linq.Table(Of tbl_SaleItem)
        Get
            Return Me.GetTable(Of tbl_SaleItem)
        End Get
    End Property
    Public ReadOnly Property tbl_SaleItemGroups() As System.Data.Linq.Table(Of tbl_SaleItemGroup)
        Get
            Return Me.GetTable(Of tbl_SaleItemGroup)
        End Get
    End Property
    Public ReadOnly Property tbl_Samples() As System.Data.Linq.Table(Of tbl_Sample)
        Get
            Return Me.GetTable(Of tbl_Sample)
        End Get
    End Property
    Public ReadOnly Property tbl_SampleAreas() As System.Data.Linq.Table(Of tbl_SampleArea)
        Get
            Return Me.GetTable(Of tbl_SampleArea)
        End Get
    End Property
    Public ReadOnly Property tbl_SampleNormalRanges() As System.Data.Linq.Table(Of tbl_SampleNormalRange)
        Get
            Return Me.GetTable(Of tbl_SampleNormalRange)
        End Get
    End Property
    Public ReadOnly Property tbl_SampleSubs() As System.Data.Linq.Table(Of tbl_SampleSub)
        Get
            Return Me.GetTable(Of tbl_SampleSub)
        End Get
    End Property
    Public ReadOnly Property tbl_SampleTempResults() As System.Data.Linq.Table(Of tbl_SampleTempResult)
        Get
            Return Me.GetTable(Of tbl_SampleTempResult)
        End Get
    End Property
    Public ReadOnly Property tbl_SentralLabProjects() As System.Data.Linq.Table(Of tbl_SentralLabProject)
        Get
            Return Me.GetTable(Of tbl_SentralLabProject)
        End Get
    End Property
    Public ReadOnly Property tbl_SettingForms() As System.Data.Linq.Table(Of tbl_SettingForm)
        Get
            Return Me.GetTable(Of tbl_SettingForm)
        End Get
    End Property
    Public ReadOnly Property tbl_SettingLayouts() As System.Data.Linq.Table(Of tbl_SettingLayout)
        Get
            Return Me.GetTable(Of tbl_SettingLayout)
        End Get
    End Property
    Public ReadOnly Property tbl_SettingUsers() As System.Data.Linq.Table(Of tbl_SettingUser)
        Get
            Return Me.GetTable(Of tbl_SettingUser)
        End Get
    End Property
    Public ReadOnly Property tbl_SettingUserControls() As System.Data.Linq.Table(Of tbl_SettingUserControl)
        Get
            Return Me.GetTable(Of tbl_SettingUserControl)
        End Get
    End Property
    Public ReadOnly Property tbl_SettingUserControlProperties() As System.Data.Linq.Table(Of tbl_SettingUserControlProperty)
        Get
            Return Me.GetTable(Of tbl_SettingUserControlProperty)
        End Get
    End Property
    Public ReadOnly Property tbl_SettingUserControlTypes() As System.Data.Linq.Table(Of tbl_SettingUserControlType)
        Get
            Return Me.GetTable(Of tbl_SettingUserControlType)
        End Get
    End Property
    Public ReadOnly Property tbl_Sires() As System.Data.Linq.Table(Of tbl_Sire)
        Get
            Return Me.GetTable(Of tbl_Sire)
        End Get
    End Property
    Public ReadOnly Property tbl_SmsMessages() As System.Data.Linq.Table(Of tbl_SmsMessage)
        Get
            Return Me.GetTable(Of tbl_SmsMessage)
        End Get
    End Property
    Public ReadOnly Property tbl_SmsStatus() As System.Data.Linq.Table(Of tbl_SmsStatus)
        Get
            Return Me.GetTable(Of tbl_SmsStatus)
        End Get
    End Property
    Public ReadOnly Property tbl_SmsTypes() As System.Data.Linq.Table(Of tbl_SmsType)
        Get
            Return Me.GetTable(Of tbl_SmsType)
        End Get
    End Property
    Public ReadOnly Property tbl_SMSUsers() As System.Data.Linq.Table(Of tbl_SMSUser)
        Get
            Return Me.GetTable(Of tbl_SMSUser)
        End Get
    End Property
    Public ReadOnly Property tbl_StandardLetters() As System.Data.Linq.Table(Of tbl_StandardLetter)
        Get
            Return Me.GetTable(Of tbl_StandardLetter)
        End Get
    End Property
    Public ReadOnly Property tbl_StopWatchConfigurations() As System.Data.Linq.Table(Of tbl_StopWatchConfiguration)
        Get
            Return Me.GetTable(Of tbl_StopWatchConfiguration)
        End Get
    End Property
    Public ReadOnly Property tbl_StopWatchLogs() As System.Data.Linq.Table(Of tbl_StopWatchLog)
        Get
            Return Me.GetTable(Of tbl_StopWatchLog)
        End Get
    End Property
    Public ReadOnly Property tbl_StoreAdjusts() As System.Data.Linq.Table(Of tbl_StoreAdjust)
        Get
            Return Me.GetTable(Of tbl_StoreAdjust)
        End Get
    End Property
    Public ReadOnly Property tbl_StoreOrders() As System.Data.Linq.Table(Of tbl_StoreOrder)
        Get
            Return Me.GetTable(Of tbl_StoreOrder)
        End Get
    End Property
    Public ReadOnly Property tbl_StoreSuppliers() As System.Data.Linq.Table(Of tbl_StoreSupplier)
        Get
            Return Me.GetTable(Of tbl_StoreSupplier)
        End Get
    End Property
    Public ReadOnly Property tbl_StoreSupplierBarcodes() As System.Data.Linq.Table(Of tbl_StoreSupplierBarcode)
        Get
            Return Me.GetTable(Of tbl_StoreSupplierBarcode)
        End Get
    End Property
    Public ReadOnly Property tbl_Systems() As System.Data.Linq.Table(Of tbl_System)
        Get
            Return Me.GetTable(Of tbl_System)
        End Get
    End Property
    Public ReadOnly Property tbl_Tasks() As System.Data.Linq.Table(Of tbl_Task)
        Get
            Return Me.GetTable(Of tbl_Task)
        End Get
    End Property
    Public ReadOnly Property tbl_TaskNotifications() As System.Data.Linq.Table(Of tbl_TaskNotification)
        Get
            Return Me.GetTable(Of tbl_TaskNotification)
        End Get
    End Property
    Public ReadOnly Property tbl_TaxGroups() As System.Data.Linq.Table(Of tbl_TaxGroup)
        Get
            Return Me.GetTable(Of tbl_TaxGroup)
        End Get
    End Property
    Public ReadOnly Property tbl_TaxGroupPeriods() As System.Data.Linq.Table(Of tbl_TaxGroupPeriod)
        Get
            Return Me.GetTable(Of tbl_TaxGroupPeriod)
        End Get
    End Property
    Public ReadOnly Property tbl_Temps() As System.Data.Linq.Table(Of tbl_Temp)
        Get
            Return Me.GetTable(Of tbl_Temp)
        End Get
    End Property
    Public ReadOnly Property tbl_TestComputerNames() As System.Data.Linq.Table(Of tbl_TestComputerName)
        Get
            Return Me.GetTable(Of tbl_TestComputerName)
        End Get
    End Property
    Public ReadOnly Property tbl_TimeReservations() As System.Data.Linq.Table(Of tbl_TimeReservation)
        Get
            Return Me.GetTable(Of tbl_TimeReservation)
        End Get
    End Property
    Public ReadOnly Property tbl_TimeReservationStatus() As System.Data.Linq.Table(Of tbl_TimeReservationStatus)
        Get
            Return Me.GetTable(Of tbl_TimeReservationStatus)
        End Get
    End Property
    Public ReadOnly Property tbl_TimeReservationStatusTranslations() As System.Data.Linq.Table(Of tbl_TimeReservationStatusTranslation)
        Get
            Return Me.GetTable(Of tbl_TimeReservationStatusTranslation)
        End Get
    End Property
    Public ReadOnly Property tbl_TreatmentCodes() As System.Data.Linq.Table(Of tbl_TreatmentCode)
        Get
            Return Me.GetTable(Of tbl_TreatmentCode)
        End Get
    End Property
    Public ReadOnly Property tbl_Units() As System.Data.Linq.Table(Of tbl_Unit)
        Get
            Return Me.GetTable(Of tbl_Unit)
        End Get
    End Property
    Public ReadOnly Property tbl_UnitTranslations() As System.Data.Linq.Table(Of tbl_UnitTranslation)
        Get
            Return Me.GetTable(Of tbl_UnitTranslation)
        End Get
    End Property
    Public ReadOnly Property tbl_Upgrades() As System.Data.Linq.Table(Of tbl_Upgrade)
        Get
            Return Me.GetTable(Of tbl_Upgrade)
        End Get
    End Property
    Public ReadOnly Property tbl_UserAccountClients() As System.Data.Linq.Table(Of tbl_UserAccountClient)
        Get
            Return Me.GetTable(Of tbl_UserAccountClient)
        End Get
    End Property
    Public ReadOnly Property tbl_UserApplicationStates() As System.Data.Linq.Table(Of tbl_UserApplicationState)
        Get
            Return Me.GetTable(Of tbl_UserApplicationState)
        End Get
    End Property
    Public ReadOnly Property tbl_UserFormGroupForms() As System.Data.Linq.Table(Of tbl_UserFormGroupForm)
        Get
            Return Me.GetTable(Of tbl_UserFormGroupForm)
        End Get
    End Property
    Public ReadOnly Property tbl_UserFormGroupNames() As System.Data.Linq.Table(Of tbl_UserFormGroupName)
        Get
            Return Me.GetTable(Of tbl_UserFormGroupName)
        End Get
    End Property
    Public ReadOnly Property tbl_UserLogins() As System.Data.Linq.Table(Of tbl_UserLogin)
        Get
            Return Me.GetTable(Of tbl_UserLogin)
        End Get
    End Property
    Public ReadOnly Property tbl_UserLoginLogs() As System.Data.Linq.Table(Of tbl_UserLoginLog)
        Get
            Return Me.GetTable(Of tbl_UserLoginLog)
        End Get
    End Property
    Public ReadOnly Property tbl_UserRoles() As System.Data.Linq.Table(Of tbl_UserRole)
        Get
            Return Me.GetTable(Of tbl_UserRole)
        End Get
    End Property
    Public ReadOnly Property tbl_UserRoleNames() As System.Data.Linq.Table(Of tbl_UserRoleName)
        Get
            Return Me.GetTable(Of tbl_UserRoleName)
        End Get
    End Property
    Public ReadOnly Property tbl_UserTitles() As System.Data.Linq.Table(Of tbl_UserTitle)
        Get
            Return Me.GetTable(Of tbl_UserTitle)
        End Get
    End Property
    Public ReadOnly Property tbl_UserTitleTranslations() As System.Data.Linq.Table(Of tbl_UserTitleTranslation)
        Get
            Return Me.GetTable(Of tbl_UserTitleTranslation)
        End Get
    End Property
    Public ReadOnly Property tbl_UserTypes() As System.Data.Linq.Table(Of tbl_UserType)
        Get
            Return Me.GetTable(Of tbl_UserType)
        End Get
    End Property
    Public ReadOnly Property tbl_UserTypeTranslations() As System.Data.Linq.Table(Of tbl_UserTypeTranslation)
        Get
            Return Me.GetTable(Of tbl_UserTypeTranslation)
        End Get
    End Property
    Public ReadOnly Property tbl_ValidationErrors() As System.Data.Linq.Table(Of tbl_ValidationError)
        Get
            Return Me.GetTable(Of tbl_ValidationError)
        End Get
    End Property
    Public ReadOnly Property tbl_VarForms() As System.Data.Linq.Table(Of tbl_VarForm)
        Get
            Return Me.GetTable(Of tbl_VarForm)
        End Get
    End Property
    Public ReadOnly Property tbl_VarFormControls() As System.Data.Linq.Table(Of tbl_VarFormControl)
        Get
            Return Me.GetTable(Of tbl_VarFormControl)
        End Get
    End Property
    Public ReadOnly Property tbl_VarFormControlProperties() As System.Data.Linq.Table(Of tbl_VarFormControlProperty)
        Get
            Return Me.GetTable(Of tbl_VarFormControlProperty)
        End Get
    End Property
    Public ReadOnly Property tbl_VarFormControlTypes() As System.Data.Linq.Table(Of tbl_VarFormControlType)
        Get
            Return Me.GetTable(Of tbl_VarFormControlType)
        End Get
    End Property
    Public ReadOnly Property tbl_VarFormControlUserDatas() As System.Data.Linq.Table(Of tbl_VarFormControlUserData)
        Get
            Return Me.GetTable(Of tbl_VarFormControlUserData)
        End Get
    End Property
    Public ReadOnly Property tbl_VarFormTypes() As System.Data.Linq.Table(Of tbl_VarFormType)
        Get
            Return Me.GetTable(Of tbl_VarFormType)
        End Get
    End Property
    Public ReadOnly Property tbl_VarFormTypeTranslations() As System.Data.Linq.Table(Of tbl_VarFormTypeTranslation)
        Get
            Return Me.GetTable(Of tbl_VarFormTypeTranslation)
        End Get
    End Property
    Public ReadOnly Property tbl_VarReportRecievedDatas() As System.Data.Linq.Table(Of tbl_VarReportRecievedData)
        Get
            Return Me.GetTable(Of tbl_VarReportRecievedData)
        End Get
    End Property
#End If
    ''' <summary>
    ''' Property names follow the row type name with a plural ending: here
    ''' tbl_VeterinarianPostConsultation becomes tbl_VeterinarianPostConsultations. In the guarded
    ''' blocks, tbl_radiologyAnamnesi becomes tbl_radiologyAnamnesis and tbl_SmsStatus keeps its
    ''' name unchanged. Read the Of clause, not the name, to see which rows a property gives.
    ''' </summary>
    Public ReadOnly Property tbl_VeterinarianPostConsultations() As System.Data.Linq.Table(Of tbl_VeterinarianPostConsultation)
        Get
            ' Each read calls GetTable again instead of caching the result in a field, and the
            ' table returned is bound to this context. A query built on it sends nothing to the
            ' database until it is enumerated. For example, Count() over this property becomes a
            ' single SELECT COUNT on the server rather than a load of every row.
            Return Me.GetTable(Of tbl_VeterinarianPostConsultation)
        End Get
    End Property
    ''' <summary>
    ''' This property is paired with the one above by name only. Nothing in this class links the two
    ''' tables, so any join between them has to be written in the query itself or come from
    ''' association members on the entity types.
    ''' </summary>
    Public ReadOnly Property tbl_VeterinarianPostConsultationTexts() As System.Data.Linq.Table(Of tbl_VeterinarianPostConsultationText)
        Get
            ' Rows read here are tracked by the same context as rows from
            ' tbl_VeterinarianPostConsultations. With object tracking on, which is the LINQ to SQL
            ' default, edits to both go out in one SubmitChanges call. If no transaction is
            ' already open, that call wraps them in a single transaction, so one failing statement
            ' rolls back the rest.
            Return Me.GetTable(Of tbl_VeterinarianPostConsultationText)
        End Get
    End Property
#If False Then
    ''' <summary>
    ''' This guarded block mixes tbl_ types with vie_AccountClientForSales, and the compiler drops
    ''' all of it. Nothing between this #If and its #End If is checked, not even whether the type
    ''' names resolve. Re-enabling one of these properties means either lifting the whole block or
    ''' moving that property outside it.
    ''' </summary>
    Public ReadOnly Property tbl_Visits() As System.Data.Linq.Table(Of tbl_Visit)
        Get
            Return Me.GetTable(Of tbl_Visit)
        End Get
    End Property
    Public ReadOnly Property tbl_WorkTimes() As System.Data.Linq.Table(Of tbl_WorkTime)
        Get
            Return Me.GetTable(Of tbl_WorkTime)
        End Get
    End Property
    Public ReadOnly Property tbl_WorkTimeExceptions() As System.Data.Linq.Table(Of tbl_WorkTimeException)
        Get
            Return Me.GetTable(Of tbl_WorkTimeException)
        End Get
    End Property
    Public ReadOnly Property tbl_WorkTimeTemplates() As System.Data.Linq.Table(Of tbl_WorkTimeTemplate)
        Get
            Return Me.GetTable(Of tbl_WorkTimeTemplate)
        End Get
    End Property
    Public ReadOnly Property tbl_WorkTimeTemplateSubs() As System.Data.Linq.Table(Of tbl_WorkTimeTemplateSub)
        Get
            Return Me.GetTable(Of tbl_WorkTimeTemplateSub)
        End Get
    End Property
    Public ReadOnly Property tbl_WorkTimeTemplateTranslations() As System.Data.Linq.Table(Of tbl_WorkTimeTemplateTranslation)
        Get
            Return Me.GetTable(Of tbl_WorkTimeTemplateTranslation)
        End Get
    End Property
    Public ReadOnly Property tbl_WsLogs() As System.Data.Linq.Table(Of tbl_WsLog)
        Get
            Return Me.GetTable(Of tbl_WsLog)
        End Get
    End Property
    Public ReadOnly Property tbl_WsResponses() As System.Data.Linq.Table(Of tbl_WsResponse)
        Get
            Return Me.GetTable(Of tbl_WsResponse)
        End Get
    End Property
    Public ReadOnly Property tbl_WsServiceUserNames() As System.Data.Linq.Table(Of tbl_WsServiceUserName)
        Get
            Return Me.GetTable(Of tbl_WsServiceUserName)
        End Get
    End Property
    Public ReadOnly Property tbl_WsTransfers() As System.Data.Linq.Table(Of tbl_WsTransfer)
        Get
            Return Me.GetTable(Of tbl_WsTransfer)
        End Get
    End Property
    Public ReadOnly Property tbl_WsTransferRecieveds() As System.Data.Linq.Table(Of tbl_WsTransferRecieved)
        Get
            Return Me.GetTable(Of tbl_WsTransferRecieved)
        End Get
    End Property
    Public ReadOnly Property tbl_XrReports() As System.Data.Linq.Table(Of tbl_XrReport)
        Get
            Return Me.GetTable(Of tbl_XrReport)
        End Get
    End Property
    Public ReadOnly Property vie_AccountClientForSales() As System.Data.Linq.Table(Of vie_AccountClientForSale)
        Get
            Return Me.GetTable(Of vie_AccountClientForSale)
        End Get
    End Property
#End If
    ''' <summary>
    ''' This name starts with neither tbl_ nor vie_. GetTable only needs SMS_Nummer to be a mapped
    ''' type. The database object that is read is the one named in that type's mapping, not the one
    ''' named by this property.
    ''' </summary>
    Public ReadOnly Property SMS_Nummers() As System.Data.Linq.Table(Of SMS_Nummer)
        Get
            ' Because the property is ReadOnly, callers cannot replace the table. New rows go in
            ' through InsertOnSubmit on the returned table and reach the database only at the next
            ' SubmitChanges on this same context instance. A row queued here and followed by
            ' SubmitChanges on a different context stays unsaved.
            Return Me.GetTable(Of SMS_Nummer)
        End Get
    End Property
#If False Then
    ''' <summary>
    ''' Everything up to the next #End If is excluded, while the two vie_JournalsAndSales properties
    ''' right after it are compiled. Code that uses vie_Animals or the other members of this block
    ''' will not compile against this class.
    ''' </summary>
    Public ReadOnly Property vie_Animals() As System.Data.Linq.Table(Of vie_Animal)
        Get
            Return Me.GetTable(Of vie_Animal)
        End Get
    End Property
    Public ReadOnly Property vie_BillBillSubTreeviews() As System.Data.Linq.Table(Of vie_BillBillSubTreeview)
        Get
            Return Me.GetTable(Of vie_BillBillSubTreeview)
        End Get
    End Property
    Public ReadOnly Property vie_BillsNotPayeds() As System.Data.Linq.Table(Of vie_BillsNotPayed)
        Get
            Return Me.GetTable(Of vie_BillsNotPayed)
        End Get
    End Property
    Public ReadOnly Property vie_DepartmentClinics() As System.Data.Linq.Table(Of vie_DepartmentClinic)
        Get
            Return Me.GetTable(Of vie_DepartmentClinic)
        End Get
    End Property
#End If
    ''' <summary>
    ''' vie_ types are fetched through GetTable exactly like tbl_ ones, since LINQ to SQL draws no
    ''' line between mapped tables and views. Any changes queued on this table are sent as ordinary
    ''' INSERT, UPDATE or DELETE statements, and whether they succeed depends on what the database
    ''' object behind the mapping accepts.
    ''' </summary>
    Public ReadOnly Property vie_JournalsAndSalesNotBilleds() As System.Data.Linq.Table(Of vie_JournalsAndSalesNotBilled)
        Get
            ' To update or delete rows read here, the type's mapping must mark a primary key. LINQ
            ' to SQL refuses create, update and delete operations on a table whose type has no
            ' identity member. Without one, only reads work.
            Return Me.GetTable(Of vie_JournalsAndSalesNotBilled)
        End Get
    End Property
    ''' <summary>
    ''' This type is separate from vie_JournalsAndSalesNotBilleds. A row read through one table is a
    ''' different object from any row read through the other, even if both reflect the same data in
    ''' the database, and changing one in memory does not change the other.
    ''' </summary>
    Public ReadOnly Property vie_JournalsAndSalesOnBills() As System.Data.Linq.Table(Of vie_JournalsAndSalesOnBill)
        Get
            ' Within one context, reading the same key twice through this table returns the same
            ' object by default, because the context keeps an identity cache. To see values
            ' written meanwhile by another context, call Refresh on the object or use a new
            ' context.
            Return Me.GetTable(Of vie_JournalsAndSalesOnBill)
        End Get
    End Property
#If False Then
    ''' <summary>
    ''' The vie_JournalSearches, vie_LastCustomerSales, vie_LastSales, vie_Properties,
    ''' vie_ReminderTypes and vie_SaleItems properties stay out of the build. vie_SaleSearches,
    ''' which follows the block, stays in.
    ''' </summary>
    Public ReadOnly Property vie_JournalSearches() As System.Data.Linq.Table(Of vie_JournalSearch)
        Get
            Return Me.GetTable(Of vie_JournalSearch)
        End Get
    End Property
    Public ReadOnly Property vie_LastCustomerSales() As System.Data.Linq.Table(Of vie_LastCustomerSale)
        Get
            Return Me.GetTable(Of vie_LastCustomerSale)
        End Get
    End Property
    Public ReadOnly Property vie_LastSales() As System.Data.Linq.Table(Of vie_LastSale)
        Get
            Return Me.GetTable(Of vie_LastSale)
        End Get
    End Property
    Public ReadOnly Property vie_Properties() As System.Data.Linq.Table(Of vie_Property)
        Get
            Return Me.GetTable(Of vie_Property)
        End Get
    End Property
    Public ReadOnly Property vie_ReminderTypes() As System.Data.Linq.Table(Of vie_ReminderType)
        Get
            Return Me.GetTable(Of vie_ReminderType)
        End Get
    End Property
    Public ReadOnly Property vie_SaleItems() As System.Data.Linq.Table(Of vie_SaleItem)
        Get
            Return Me.GetTable(Of vie_SaleItem)
        End Get
    End Property
#End If
    ''' <summary>
    ''' Filters on this table are translated into SQL as long as the query stays an IQueryable. For
    ''' example, a Where on one column followed by Take(20) becomes one statement with that
    ''' condition and a TOP 20 limit. Converting the table to a list before filtering would instead
    ''' load every row into memory first.
    ''' </summary>
    Public ReadOnly Property vie_SaleSearches() As System.Data.Linq.Table(Of vie_SaleSearch)
        Get
            ' GetTable is generic on the row type alone. Any other code calling GetTable(Of
            ' vie_SaleSearch) on the same context works with the same tracked rows as this
            ' property, so edits made through either path are submitted together.
            Return Me.GetTable(Of vie_SaleSearch)
        End Get
    End Property
#If False Then
    ''' <summary>
    ''' All twelve properties up to the next #End If are excluded together: the three vie_Stock ones
    ''' and the View_ ones, including those ending in _NO. Lifting this single guard brings all
    ''' twelve back at once, and each row type must then exist and be mapped.
    ''' </summary>
    Public ReadOnly Property vie_StockAtRiskAssessments() As System.Data.Linq.Table(Of vie_StockAtRiskAssessment)
        Get
            Return Me.GetTable(Of vie_StockAtRiskAssessment)
        End Get
    End Property
    Public ReadOnly Property vie_StockBalances() As System.Data.Linq.Table(Of vie_StockBalance)
        Get
            Return Me.GetTable(Of vie_StockBalance)
        End Get
    End Property
    Public ReadOnly Property vie_StockMovements() As System.Data.Linq.Table(Of vie_StockMovement)
        Get
            Return Me.GetTable(Of vie_StockMovement)
        End Get
    End Property
    Public ReadOnly Property View_AccountsReceivables_Overviews() As System.Data.Linq.Table(Of View_AccountsReceivables_Overview)
        Get
            Return Me.GetTable(Of View_AccountsReceivables_Overview)
        End Get
    End Property
    Public ReadOnly Property View_AnimalDenormalized_NOs() As System.Data.Linq.Table(Of View_AnimalDenormalized_NO)
        Get
            Return Me.GetTable(Of View_AnimalDenormalized_NO)
        End Get
    End Property
    Public ReadOnly Property View_BillSubDenormalized_NOs() As System.Data.Linq.Table(Of View_BillSubDenormalized_NO)
        Get
            Return Me.GetTable(Of View_BillSubDenormalized_NO)
        End Get
    End Property
    Public ReadOnly Property View_CustomerContactDenormalized_NOs() As System.Data.Linq.Table(Of View_CustomerContactDenormalized_NO)
        Get
            Return Me.GetTable(Of View_CustomerContactDenormalized_NO)
        End Get
    End Property
    Public ReadOnly Property View_CustomerDenormalizeds() As System.Data.Linq.Table(Of View_CustomerDenormalized)
        Get
            Return Me.GetTable(Of View_CustomerDenormalized)
        End Get
    End Property
    Public ReadOnly Property View_Hospitalities() As System.Data.Linq.Table(Of View_Hospitality)
        Get
            Return Me.GetTable(Of View_Hospitality)
        End Get
    End Property
    Public ReadOnly Property View_JournalDenormalized_NOs() As System.Data.Linq.Table(Of View_JournalDenormalized_NO)
        Get
            Return Me.GetTable(Of View_JournalDenormalized_NO)
        End Get
    End Property
    Public ReadOnly Property View_SaleItemDenormalizeds() As System.Data.Linq.Table(Of View_SaleItemDenormalized)
        Get
            Return Me.GetTable(Of View_SaleItemDenormalized)
        End Get
    End Property
    Public ReadOnly Property View_UsersDenormalized_NOs() As System.Data.Linq.Table(Of View_UsersDenormalized_NO)
        Get
            Return Me.GetTable(Of View_UsersDenormalized_NO)
        End Get
    End Property
#End If

    ''' <summary>
    ''' The leading underscore is part of the public name and is valid Visual Basic because a letter
    ''' follows it. Callers must write the underscore, and the row type _Kundeomsetning carries it
    ''' too.
    ''' </summary>
    Public ReadOnly Property _Kundeomsetnings() As System.Data.Linq.Table(Of _Kundeomsetning)
        Get
            ' The call is fully typed, so callers receive Table(Of _Kundeomsetning) and get
            ' compile-time checks on its members in LINQ queries, whatever Option Strict setting
            ' their own file uses.
            Return Me.GetTable(Of _Kundeomsetning)
        End Get
    End Property

#If False Then
    ''' <summary>
    ''' This block holds tbl_Users and tbl_JournalMedicines as well as View_PriceListIncludingTaxes.
    ''' With none of them compiled, the class offers no property for those row types. A caller could
    ''' still use the public GetTable(Of T) directly, which needs the type to exist and be mapped
    ''' just the same.
    ''' </summary>
    Public ReadOnly Property View_PriceListIncludingTaxes() As System.Data.Linq.Table(Of View_PriceListIncludingTax)
        Get
            Return Me.GetTable(Of View_PriceListIncludingTax)
        End Get
    End Property

    Public ReadOnly Property tbl_JournalMedicines() As System.Data.Linq.Table(Of tbl_JournalMedicine)
        Get
            Return Me.GetTable(Of tbl_JournalMedicine)
        End Get
    End Property

    Public ReadOnly Property tbl_Users() As System.Data.Linq.Table(Of tbl_User)
        Get
            Return Me.GetTable(Of tbl_User)
        End Get
    End Property
#End If


#Region " Mail merge "

    ''' <summary>
    ''' This is the only compiled member of the Mail merge region. The #Region directive only folds
    ''' the editor view and has no effect on compilation. It is the #If False Then block below that
    ''' keeps the other mail merge tables out of the build.
    ''' </summary>
    Public ReadOnly Property tbl_MailMergeCustomers() As System.Data.Linq.Table(Of tbl_MailMergeCustomer)
        Get
            ' Rows read through this property are attached to this context, so DeleteOnSubmit
            ' works on them directly. A row obtained from another context must be attached first,
            ' or DeleteOnSubmit throws.
            Return Me.GetTable(Of tbl_MailMergeCustomer)
        End Get
    End Property

#If False Then
    ''' <summary>
    ''' Four mail merge properties are excluded here. tbl_MailMergeCustomer2s names a row type
    ''' different from the tbl_MailMergeCustomer used above, so enabling it would give a separate
    ''' table with its own tracked rows, not a second view of the first.
    ''' </summary>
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

    Public ReadOnly Property tbl_MailMergeCustomerSearches() As System.Data.Linq.Table(Of tbl_MailMergeCustomerSearch)
        Get
            Return Me.GetTable(Of tbl_MailMergeCustomerSearch)
        End Get
    End Property

    Public ReadOnly Property tbl_MailMergeSendMethods() As System.Data.Linq.Table(Of tbl_MailMergeSendMethod)
        Get
            Return Me.GetTable(Of tbl_MailMergeSendMethod)
        End Get
    End Property
#End If

#End Region

End Class
