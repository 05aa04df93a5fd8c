-- Clinic database schema (T-SQL). One table per entity the data layer maps, with the columns,
-- types, keys, identities and foreign keys its mapping attributes declare; the views and routines
-- the data layer reads. Loaded by stubs/start-services.sh through the SQL Server stand-in.

CREATE TABLE [dbo].[tbl_Account] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_MainAccountID] INT NULL,
    [col_TaxGroupID] INT NULL,
    [col_UserID] INT NULL,
    [col_Description] NVARCHAR(MAX) NULL,
    [col_IsDefaultAccount] INT NOT NULL,
    [col_Name] NVARCHAR(50) NOT NULL,
    [col_Number] NVARCHAR(4) NOT NULL,
    [col_AccountKeyEnumID] INT NOT NULL,
    CONSTRAINT [PK_tbl_Account] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AccountClient] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ReportLayoutBottomID] INT NULL,
    [col_ReportLayoutHeadingID] INT NULL,
    [col_UserID] INT NULL,
    [col_Description] NVARCHAR(MAX) NULL,
    [col_ExternalClientDepartment] NVARCHAR(50) NULL,
    [col_ExternalClientKey] NVARCHAR(50) NULL,
    [col_ExternalClientProject] NVARCHAR(50) NULL,
    [col_InternalClientKey] NVARCHAR(50) NULL,
    [col_InvoiceAddress] NVARCHAR(250) NULL,
    [col_InvoiceAmountLimit] DECIMAL(18,2) NULL,
    [col_InvoiceName] NVARCHAR(50) NULL,
    [col_InvoicePayTerm] INT NULL,
    [col_InvoiceZipCodeID] INT NULL,
    [col_IsInDutyOfTax] INT NOT NULL,
    [col_Name] NVARCHAR(MAX) NOT NULL,
    [col_OrgNo] NVARCHAR(50) NULL,
    [col_Prefix] NVARCHAR(10) NULL,
    [col_EnterpriseName] NVARCHAR(50) NULL,
    [col_IsInActive] INT NOT NULL,
    [col_IsSaleAllowed] INT NOT NULL,
    [col_InvoiceFee] MONEY NULL,
    [col_NextCashRegReconcilationNumber] INT NULL,
    [col_PayTerminalOperatorId] NVARCHAR(50) NULL,
    [col_AccountingLockedDate] DATETIME NULL,
    [col_InvoiceInfo] NVARCHAR(MAX) NULL,
    [col_PeriodTermin] INT NOT NULL DEFAULT (0),
    [col_InventoryMethod] NVARCHAR(10) NOT NULL DEFAULT N'',
    [col_UseEmailForMassInvoicing] INT NULL,
    [col_FiscalYear] NVARCHAR(4) NULL,
    CONSTRAINT [PK_tbl_AccountClient] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AccountClientAccountDeviations] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AccountClientID] INT NOT NULL,
    [col_AccountID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_Description] NVARCHAR(MAX) NULL,
    [col_Name] NVARCHAR(50) NULL,
    [col_Number] NVARCHAR(50) NOT NULL,
    [col_DepartmentID] INT NULL,
    [col_ExportDefinitionID] INT NULL,
    CONSTRAINT [PK_tbl_AccountClientAccountDeviations] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AccountClientAccountSumDeviation] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AccountClientID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_AccountID] INT NOT NULL,
    [col_AccountSumID] INT NOT NULL,
    [col_ExportDefinitionID] INT NOT NULL,
    [col_SummaryPerDepartment] BIT NOT NULL,
    CONSTRAINT [PK_tbl_AccountClientAccountSumDeviation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AccountClientAutomatedExportSettings] (
    [col_AccountClientID] INT NOT NULL,
    [col_ExportDefinitionID] INT NOT NULL,
    [col_Settings] XML NULL,
    CONSTRAINT [PK_tbl_AccountClientAutomatedExportSettings] PRIMARY KEY ([col_AccountClientID], [col_ExportDefinitionID])
)
GO

CREATE TABLE [dbo].[tbl_AccountClientBankAccount] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AccountClientID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_GiroNo] NVARCHAR(50) NOT NULL,
    [col_IsDefaultAccount] INT NOT NULL,
    [col_IsOCRAccount] INT NOT NULL,
    [col_FiNumber] NVARCHAR(50) NULL,
    CONSTRAINT [PK_tbl_AccountClientBankAccount] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AccountClientExportSettings] (
    [col_AccountClientID] INT NOT NULL,
    [col_ExportDefinitionID] INT NOT NULL,
    [col_Settings] XML NULL,
    CONSTRAINT [PK_tbl_AccountClientExportSettings] PRIMARY KEY ([col_AccountClientID], [col_ExportDefinitionID])
)
GO

CREATE TABLE [dbo].[tbl_AccountClientLedgerExport] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AccountClientID] INT NULL,
    [col_AccountsExportID] INT NOT NULL,
    [col_CustomerID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_LedgerNumber] NVARCHAR(50) NOT NULL,
    [col_ExportInfo] NVARCHAR(100) NULL,
    CONSTRAINT [PK_tbl_AccountClientLedgerExport] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AccountClientTaxGroupDeviations] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AccountClientID] INT NOT NULL,
    [col_TaxGroupID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_Description] NVARCHAR(MAX) NULL,
    [col_Name] NVARCHAR(50) NULL,
    [col_Number] NVARCHAR(50) NOT NULL,
    [col_DepartmentID] INT NULL,
    [col_ExportDefinitionID] INT NULL,
    CONSTRAINT [PK_tbl_AccountClientTaxGroupDeviations] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AccountsExport] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_RDate] DATETIME NOT NULL,
    CONSTRAINT [PK_tbl_AccountsExport] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AccountsExportSub] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_AccountsExportSub] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Address] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_Address] NVARCHAR(50) NULL,
    [col_Name] NVARCHAR(100) NULL,
    [col_Comment] NVARCHAR(1000) NULL,
    [col_CustomerID] INT NULL,
    [col_ZipCodeID] INT NULL,
    CONSTRAINT [PK_tbl_Address] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ADSecurityGroup] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_ADSecurityGroup] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Agent] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_Agent] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AgentHistory] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_AgentHistory] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AgentInfo] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_AgentInfo] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AgentLog] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_AgentLog] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AgentStatus] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_AgentStatus] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AgriaClaim] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ResponsibleUserID] INT NULL,
    [col_JournalID] INT NULL,
    CONSTRAINT [PK_tbl_AgriaClaim] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Animal] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AnimalBreedID] INT NULL,
    [col_AnimalColorID] INT NULL,
    [col_AnimalInactiveID] INT NULL,
    [col_AnimalSexID] INT NULL,
    [col_AnimalSpeciesID] INT NULL,
    [col_CustomerID] INT NOT NULL,
    [col_InsuranceCompanyID] INT NULL,
    [col_UserID] INT NULL,
    [col_BirthDate] DATETIME NULL,
    [col_BirthYear] INT NULL,
    [col_BirthMonth] INT NULL,
    [col_BirthDay] INT NULL,
    [col_Comment] NVARCHAR(500) NULL,
    [col_IDChipDate] DATETIME NULL,
    [col_IDChipNo] NVARCHAR(20) NULL,
    [col_InactiveDate] DATETIME NULL,
    [col_IsRemovedFromList] INT NOT NULL,
    [col_IsVerifiedDB] INT NOT NULL,
    [col_Name] NVARCHAR(50) NOT NULL,
    [col_PedigreeName] NVARCHAR(40) NULL,
    [col_Passport] NVARCHAR(50) NULL,
    [col_RegNo] NVARCHAR(50) NULL,
    [col_SentDB] DATETIME NULL,
    [col_IsDyreidentitetInsuranceOfferGiven] INT NULL,
    [col_RDate] DATETIME NULL,
    [col_RYear] NCHAR(2) NULL,
    [col_RYearId] INT NULL,
    [col_PaymentByCustomerID] INT NULL,
    [col_IsUsingPaymentByCustomerID] INT NOT NULL,
    [col_InsuranceNo] NVARCHAR(50) NULL,
    [col_AnimalTypeEnumID] INT NULL,
    [col_StatusID] INT NULL,
    [col_RYearRYearId] NVARCHAR(33) NULL,
    [col_AnimalGUID] UNIQUEIDENTIFIER NULL,
    [col_PyramidionID] INT NULL,
    [col_ProductionGroupID] INT NULL,
    [col_GroupCount] INT NULL,
    CONSTRAINT [PK_tbl_Animal] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AnimalBreed] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AnimalSpeciesID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_BreedCode] NVARCHAR(10) NULL,
    [col_pvRef] NVARCHAR(60) NULL,
    CONSTRAINT [PK_tbl_AnimalBreed] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AnimalBreedTranslation] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_refID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_Breed] NVARCHAR(50) NOT NULL,
    [col_LanguageCode] NVARCHAR(5) NOT NULL,
    CONSTRAINT [PK_tbl_AnimalBreedTranslation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AnimalCDB] (
    [col_AnimalID] INT NOT NULL,
    [col_ServiceID] UNIQUEIDENTIFIER NOT NULL,
    [col_Prefix] NVARCHAR(4) NOT NULL,
    [col_PPN] INT NOT NULL,
    [col_AnimalNr] INT NOT NULL,
    [col_CRC] SMALLINT NULL,
    CONSTRAINT [PK_tbl_AnimalCDB] PRIMARY KEY ([col_AnimalID])
)
GO

CREATE TABLE [dbo].[tbl_AnimalColor] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_pvRef] NVARCHAR(50) NULL,
    CONSTRAINT [PK_tbl_AnimalColor] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AnimalColorTranslation] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_LanguageCode] NVARCHAR(5) NOT NULL,
    [col_refID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_Color] NVARCHAR(50) NOT NULL,
    CONSTRAINT [PK_tbl_AnimalColorTranslation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AnimalFjoslogg] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_AgeInMonthsHeifers] INT NULL,
    [col_AnimalId] NVARCHAR(4) NULL,
    [col_AnimalName] NVARCHAR(100) NULL,
    [col_AssessmentDate] DATETIME NULL,
    [col_BirthDateHeifers] DATETIME NULL,
    [col_CellCount1Date] DATETIME NULL,
    [col_CellCount1Result] INT NULL,
    [col_CellCount2Date] DATETIME NULL,
    [col_CellCount2Result] INT NULL,
    [col_CellCount3Date] DATETIME NULL,
    [col_CellCount3Result] INT NULL,
    [col_CustomerID] INT NULL,
    [col_DaysSinceLastCalfing] INT NULL,
    [col_ExpectedCalfingDate] DATETIME NULL,
    [col_FjosloggRequestId] INT NULL,
    [col_InseminationPossibleFromDate] DATETIME NULL,
    [col_LactationNrCows] INT NULL,
    [col_LastCalfDateCow] DATETIME NULL,
    [col_LastHealthEventDate] DATETIME NULL,
    [col_LastHealthEventDiagnosesCode] INT NULL,
    [col_LastInseminationDate] DATETIME NULL,
    [col_PlannedDryCowDate] DATETIME NULL,
    [col_PregnancyTestDate] DATETIME NULL,
    [col_PregnancyTestFromDate] DATETIME NULL,
    [col_PregnancyTestResult] NVARCHAR(100) NULL,
    [col_ReInseminated] BIT NULL,
    [col_TeatSamplingDate] DATETIME NULL,
    [col_TeatSamplingLastDate] DATETIME NULL,
    [col_TeatSamplingResult] NVARCHAR(100) NULL,
    [col_OriginMarking] NVARCHAR(50) NULL,
    CONSTRAINT [PK_tbl_AnimalFjoslogg] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AnimalGender] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_SexID] INT NOT NULL,
    [col_SpeciesID] INT NOT NULL,
    [col_LanguageCode] NVARCHAR(2) NOT NULL,
    [col_Gender] NVARCHAR(50) NOT NULL,
    [col_UserID] INT NOT NULL,
    CONSTRAINT [PK_tbl_AnimalGender] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AnimalInactive] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_pvRef] NVARCHAR(50) NULL,
    [col_RemoveFrom] INT NOT NULL,
    CONSTRAINT [PK_tbl_AnimalInactive] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AnimalInactiveTranslation] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_refID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_LanguageCode] NVARCHAR(5) NOT NULL,
    [col_InactivatedText] NVARCHAR(50) NOT NULL,
    CONSTRAINT [PK_tbl_AnimalInactiveTranslation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AnimalMetaIconRelations] (
    [col_Id] INT IDENTITY(1,1) NOT NULL,
    [col_AnimalId] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_MetaIconId] INT NOT NULL,
    CONSTRAINT [PK_tbl_AnimalMetaIconRelations] PRIMARY KEY ([col_Id])
)
GO

CREATE TABLE [dbo].[tbl_AnimalMetaIcons] (
    [col_Id] INT IDENTITY(1,1) NOT NULL,
    [col_Icon] IMAGE NOT NULL,
    [col_Name] NVARCHAR(50) NOT NULL,
    [col_UserID] INT NULL,
    [col_Description] NVARCHAR(250) NULL,
    CONSTRAINT [PK_tbl_AnimalMetaIcons] PRIMARY KEY ([col_Id])
)
GO

CREATE TABLE [dbo].[tbl_AnimalOwnerChange] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AnimalID] INT NULL,
    [col_NewOwnerID] INT NOT NULL,
    [col_PreviousOwnerID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_ChangeDate] DATETIME NOT NULL,
    [col_ChangeTypeEnumID] INT NOT NULL,
    [col_NewAnimalName] NVARCHAR(50) NULL,
    [col_NewOwnerName] NVARCHAR(50) NULL,
    [col_PreviousAnimalName] NVARCHAR(50) NULL,
    [col_PreviousOwnerName] NVARCHAR(50) NULL,
    CONSTRAINT [PK_tbl_AnimalOwnerChange] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AnimalSex] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_pvRef] NVARCHAR(50) NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_AnimalSex] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AnimalSexTranslation] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_refID] INT NOT NULL,
    [col_LanguageCode] NVARCHAR(5) NOT NULL,
    [col_Sex] NVARCHAR(50) NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_AnimalSexTranslation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AnimalSpecies] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_pvRef] NVARCHAR(50) NULL,
    [col_UserID] INT NULL,
    [col_RDate] DATETIME NULL,
    CONSTRAINT [PK_tbl_AnimalSpecies] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AnimalSpeciesTranslation] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_refID] INT NOT NULL,
    [col_LanguageCode] NVARCHAR(5) NOT NULL,
    [col_Species] NVARCHAR(50) NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_AnimalSpeciesTranslation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AnimalStatus] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_pvRef] NVARCHAR(50) NULL,
    [col_StatusTypeEnumID] INT NULL,
    CONSTRAINT [PK_tbl_AnimalStatus] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AnimalStatusTranslation] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_LanguageCode] NVARCHAR(5) NOT NULL,
    [col_refID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_Status] NVARCHAR(50) NOT NULL,
    CONSTRAINT [PK_tbl_AnimalStatusTranslation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AnimalWeight] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AnimalID] INT NOT NULL,
    [col_JournalID] INT NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_UserID] INT NULL,
    [col_Weight] DECIMAL(18,5) NOT NULL,
    CONSTRAINT [PK_tbl_AnimalWeight] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ApplicationSetting] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_ApplicationSetting] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Appointment] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_CustomerID] INT NULL,
    [col_ResponsibleUserID] INT NULL,
    [col_UserID] INT NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_Date] DATETIME NOT NULL,
    [col_DownloadFarmLog] BIT NOT NULL,
    [col_Order] INT NULL,
    [col_AppointmentGUID] UNIQUEIDENTIFIER NULL,
    [col_RDate] DATETIME NULL,
    CONSTRAINT [PK_tbl_Appointment] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AppointmentColor] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_AppointmentColor] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AppointmentVisits] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AppointmentID] INT NOT NULL,
    [col_JournalID] INT NOT NULL,
    [col_AnimalID] INT NOT NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_UserID] INT NOT NULL,
    CONSTRAINT [PK_tbl_AppointmentVisits] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AttachmentData] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_TemplateID] INT NOT NULL,
    [col_Data] XML NOT NULL,
    [col_UserID] INT NULL,
    [col_Annotations] XML NULL,
    [col_UsesEmailSurveillance] BIT NOT NULL,
    CONSTRAINT [PK_tbl_AttachmentData] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AttachmentTemplate] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ParentID] INT NULL,
    [col_Title] NVARCHAR(50) NOT NULL,
    [col_Description] NVARCHAR(250) NULL,
    [col_Template] IMAGE NULL,
    [col_IsFolder] BIT NOT NULL,
    [col_UserID] INT NULL,
    [col_IsPermanent] BIT NOT NULL,
    [col_SetReadOnlyOnSave] BIT NOT NULL,
    [col_EmailSupported] BIT NOT NULL,
    [col_EmailActive] BIT NOT NULL,
    [col_ServerValidate] BIT NOT NULL,
    [col_ServerSubmit] BIT NOT NULL,
    [col_AttachMedicalRecord] BIT NOT NULL,
    [col_AttachBill] BIT NOT NULL,
    [col_ServiceID] INT NULL,
    CONSTRAINT [PK_tbl_AttachmentTemplate] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AutomaticDebitationControl] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_AutomaticDebitationControl] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_AutomaticDebitationPriceJournal] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AutomaticDebitationControlID] INT NOT NULL,
    [col_PriceJournalID] INT NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_AutomaticDebitationPriceJournal] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Bill] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AccountClientID] INT NOT NULL,
    [col_CustomerID] INT NOT NULL,
    [col_ReceiptWrittenFromDepartmentID] INT NULL,
    [col_UserID] INT NULL,
    [col_AccountingDate] DATETIME NULL,
    [col_BillNo] INT NULL,
    [col_BillPrefix] NVARCHAR(10) NOT NULL,
    [col_BillStatusEnumID] INT NOT NULL,
    [col_BillYear] INT NULL,
    [col_CreatedDate] DATETIME NOT NULL,
    [col_CustomerNote] NVARCHAR(MAX) NULL,
    [col_InvoiceDiscardedReason] NVARCHAR(MAX) NULL,
    [col_InvoiceDueDate] DATETIME NULL,
    [col_InvoiceInfo] NVARCHAR(MAX) NULL,
    [col_InvoiceKID] NVARCHAR(50) NULL,
    [col_InvoiceNo] INT NULL,
    [col_InvoicePrefix] NVARCHAR(10) NULL,
    [col_InvoiceRunningNumber] INT NULL,
    [col_InvoiceToBankAccountNo] NVARCHAR(50) NULL,
    [col_InvoiceYear] INT NULL,
    [col_IsPrinted] INT NOT NULL,
    [col_Note] NVARCHAR(MAX) NULL,
    [col_PayMethodEnumID] INT NULL,
    [col_AmountUnpaid] MONEY NOT NULL,
    [col_IsInsuranceBill] INT NULL,
    [col_RefBillID] INT NULL,
    [col_AmountExclTax] MONEY NULL,
    [col_AmountInclTax] MONEY NULL,
    [col_BillNumberDisplayed] VARCHAR(152) NULL,
    [col_CustomerName] NVARCHAR(50) NULL,
    [col_CustomerAddress] NVARCHAR(100) NULL,
    [col_CustomerZipCode] NVARCHAR(50) NULL,
    [col_CustomerNumber] NVARCHAR(50) NULL,
    [col_CustomerCity] NVARCHAR(50) NULL,
    [col_ReceiptWrittenFromCashRegisterID] INT NULL,
    CONSTRAINT [PK_tbl_Bill] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_BillNumbering] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_BillNo] INT NOT NULL,
    [col_BillYear] INT NOT NULL,
    [col_BillPrefix] NVARCHAR(10) NOT NULL,
    [col_BillID] INT NOT NULL,
    [col_CreatedDate] DATETIME NOT NULL,
    CONSTRAINT [PK_tbl_BillNumbering] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_BillPrint] (
    [col_ID] INT NOT NULL,
    [col_AccountClientID] INT NOT NULL,
    [col_RegisterNumber] NVARCHAR(6) NOT NULL,
    [col_ReceiptRunningNumber] INT NOT NULL,
    [col_CopyNumber] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_Date] DATETIME NOT NULL,
    [col_IsCopyCounted] INT NULL,
    [col_ControlCode] NVARCHAR(80) NULL,
    [col_ControlCodeCopy] NVARCHAR(80) NULL,
    CONSTRAINT [PK_tbl_BillPrint] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_BillReminder] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_BillID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_AccountNumberFee] NVARCHAR(20) NULL,
    [col_AccountNumberInterest] NVARCHAR(20) NULL,
    [col_BillReminderNumber] INT NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_DueDate] DATETIME NULL,
    [col_Fee] MONEY NULL,
    [col_InterestAmount] MONEY NULL,
    [col_InterestRate] DECIMAL(18,2) NULL,
    [col_IsDebtCollectionSent] INT NULL,
    [col_IsDebtCollectionWarning] INT NULL,
    [col_IsFinished] INT NOT NULL,
    [col_IsPrinted] INT NOT NULL,
    [col_PrincipalAmount] MONEY NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_DebtCollectionSent] DATETIME NULL,
    CONSTRAINT [PK_tbl_BillReminder] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_BillStandardCustomerInfo] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_CodeWord] NVARCHAR(50) NOT NULL,
    [col_Info] NVARCHAR(MAX) NOT NULL,
    CONSTRAINT [PK_tbl_BillStandardCustomerInfo] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_BillStatus] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_pvRef] NVARCHAR(50) NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_BillStatus] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_BillSub] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AccountUserID] INT NOT NULL,
    [col_BillID] INT NOT NULL,
    [col_DepartmentID] INT NOT NULL,
    [col_PriceGroupID] INT NULL,
    [col_RefBillSubID] INT NULL,
    [col_RefID] INT NULL,
    [col_UserID] INT NULL,
    [col_AccountName] NVARCHAR(50) NOT NULL,
    [col_AccountNo] NVARCHAR(10) NOT NULL,
    [col_AccountKeyEnumID] INT NOT NULL,
    [col_Amount] MONEY NOT NULL,
    [col_CollectionTypeEnumID] INT NULL,
    [col_DebitCreditEnumID] INT NOT NULL,
    [col_DiscountPercent] MONEY NULL,
    [col_Event] NVARCHAR(200) NOT NULL,
    [col_Item] NVARCHAR(100) NULL,
    [col_Number] DECIMAL(8,2) NULL,
    [col_PriceCode] NVARCHAR(15) NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_RefNo] NVARCHAR(60) NULL,
    [col_TaxCode] NVARCHAR(50) NULL,
    [col_TaxRate] DECIMAL(18,4) NULL,
    [col_Text] NVARCHAR(250) NULL,
    [col_TaxAccountName] NVARCHAR(50) NULL,
    [col_TaxAccountNumber] NVARCHAR(10) NULL,
    [col_VoucherNo] NVARCHAR(50) NULL,
    [col_PriceRunningNumber] INT NULL,
    [col_PriceJournalID] INT NULL,
    [col_Barcode] NVARCHAR(20) NULL,
    [col_SaleItemGroupName] NVARCHAR(50) NULL,
    [col_PriceIn] MONEY NULL,
    [col_UnitPrice] MONEY NULL,
    [col_SaleItemID] INT NULL,
    [col_PriceGroup] NVARCHAR(50) NULL,
    [col_CardID] INT NULL,
    [col_GUID] UNIQUEIDENTIFIER NULL,
    [col_AppliedEOCRate] INT NULL,
    [col_MacroName] NVARCHAR(50) NULL,
    [col_AdministratedByEnumID] INT NULL,
    CONSTRAINT [PK_tbl_BillSub] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_BillSubExport] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_BillSubID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_Export] NVARCHAR(50) NULL,
    [col_VoucherNumber] NVARCHAR(50) NULL,
    CONSTRAINT [PK_tbl_BillSubExport] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_BillSubExportCancelLog] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_BillSubExportCancelLog] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Boar] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_Boar] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Budget] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_Budget] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_BusinessAnalysis] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Name] NVARCHAR(150) NOT NULL,
    [col_Description] NVARCHAR(500) NULL,
    [col_LayoutDefinition] NVARCHAR(MAX) NOT NULL,
    [col_ChartLayoutDefinition] NVARCHAR(MAX) NULL,
    [col_ParentNodeID] INT NOT NULL,
    [col_RDate] DATE NOT NULL,
    [col_UserID] INT NULL,
    [col_Shared] BIT NOT NULL,
    CONSTRAINT [PK_tbl_BusinessAnalysis] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_BusinessRules] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_BusinessObjectName] NVARCHAR(150) NOT NULL,
    [col_RulesXml] XML NOT NULL,
    [col_UserID] INT NULL,
    [col_RDate] DATETIME NULL,
    [col_UDate] DATETIME NULL,
    [col_IsDeleted] BIT NOT NULL,
    [col_ClinicID] INT NULL,
    CONSTRAINT [PK_tbl_BusinessRules] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_CallLog] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_Number] NVARCHAR(50) NULL,
    [col_Direction] INT NULL,
    [col_Duration] NVARCHAR(50) NULL,
    [col_Action] NVARCHAR(50) NULL,
    CONSTRAINT [PK_tbl_CallLog] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_CashPayTermLog] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_CashPayTermLog] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_CashRegisters] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AccountClientID] INT NOT NULL,
    [col_ComputerName] NVARCHAR(250) NOT NULL,
    [col_RegisterNumber] NVARCHAR(50) NOT NULL,
    [col_CashAmount] DECIMAL(18,4) NULL,
    [col_LastUsedZreportNumber] INT NULL,
    [col_LastUsedCashRegisterNumber] INT NULL,
    [col_IsResetedCash] BIT NULL,
    [col_IsActive] BIT NULL,
    CONSTRAINT [PK_tbl_CashRegisters] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_CashTransactionExport] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ExportType] INT NOT NULL,
    [col_Name] NVARCHAR(250) NULL,
    [col_UserID] INT NOT NULL,
    [col_ExportDate] DATETIME NOT NULL,
    [col_Details] XML NULL,
    [col_ExportedData] XML NULL,
    [col_IsCanceled] BIT NULL,
    [col_CancelDate] DATETIME NULL,
    [col_CanceledByUserID] INT NULL,
    [col_AccountClientID] INT NOT NULL,
    [col_CashRegister] INT NOT NULL,
    [col_Explanation] NVARCHAR(MAX) NULL,
    [col_DifferenceCash] DECIMAL(18,4) NOT NULL,
    [col_DifferenceTerminal] DECIMAL(18,4) NOT NULL,
    [col_BankDeposit] DECIMAL(18,4) NULL,
    CONSTRAINT [PK_tbl_CashTransactionExport] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_CashWithdraw] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_CashWithdraw] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Certificate] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_Certificate] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_CertificateStd] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_CertificateStd] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_CertificateStdText] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_CertificateStdText] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ChangeLog] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_TableName] NVARCHAR(100) NULL,
    [col_ColumnName] NVARCHAR(100) NULL,
    [col_RowID] INT NULL,
    [col_UserID] INT NULL,
    [col_Date] DATETIME NULL,
    [col_OldValue] NVARCHAR(MAX) NULL,
    [col_NewValue] NVARCHAR(MAX) NULL,
    [col_OldBinaryValue] IMAGE NULL,
    [col_NewBinaryValue] IMAGE NULL,
    CONSTRAINT [PK_tbl_ChangeLog] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ChangeLogHelp] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_TableName] NVARCHAR(100) NULL,
    [col_RowID] INT NULL,
    [col_Date] DATETIME NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_ChangeLogHelp] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ChangeNotificationSubscription] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_ChangeNotificationSubscription] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_CleanCashSettings] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AccountClientID] INT NOT NULL,
    [col_ComputerName] NVARCHAR(250) NOT NULL,
    [col_RegisterNumber] NVARCHAR(6) NOT NULL,
    [col_CleanCashConnectionString] NVARCHAR(MAX) NOT NULL,
    [col_UserID] INT NULL,
    [col_CashAmount] DECIMAL(18,4) NULL,
    [col_LastUsedZreportNumber] INT NULL,
    [col_PosIdFormatEnumID] SMALLINT NOT NULL,
    [col_RegisterNumberEx] NVARCHAR(25) NULL,
    CONSTRAINT [PK_tbl_CleanCashSettings] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Clinic] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ConsernID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_Address] NVARCHAR(100) NULL,
    [col_IsUsingIndependentJournalNumber] INT NOT NULL,
    [col_Name] NVARCHAR(100) NOT NULL,
    [col_OpeningTime] NVARCHAR(500) NULL,
    [col_Prefix] NVARCHAR(10) NULL,
    [col_VisitAddress] NVARCHAR(100) NULL,
    [col_ZipCodeID] INT NULL,
    [col_IsUsingAddressFromConsern] INT NOT NULL,
    [col_IsUsingIndependentSaleNumber] INT NOT NULL,
    [col_SalePrefix] NVARCHAR(50) NULL,
    [col_CremationCode] NVARCHAR(50) NULL,
    [col_PyramidionID] INT NULL,
    [col_RegionID] INT NULL,
    [col_ClinicNumber] NVARCHAR(50) NULL,
    [col_DeliveryTime] TIME NULL,
    CONSTRAINT [PK_tbl_Clinic] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ClinicalJournal] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Rdate] DATETIME NOT NULL,
    [col_Udate] DATETIME NULL,
    [col_Remarks] NVARCHAR(MAX) NULL,
    [col_JournalAttachmentID] INT NOT NULL,
    [col_JournalID] INT NOT NULL,
    [col_GeneralImpression] NVARCHAR(50) NULL,
    [col_UserID] INT NULL,
    [col_Prognosis] NVARCHAR(50) NULL,
    [col_Temperature] NVARCHAR(50) NULL,
    [col_CMT] NVARCHAR(50) NULL,
    [col_Ketotest] NVARCHAR(50) NULL,
    [col_Partus] DATETIME NULL,
    [col_PulseFrequency] INT NULL,
    [col_PulseQuality] NVARCHAR(50) NULL,
    [col_PulseRhythm] NVARCHAR(50) NULL,
    [col_RespirationFrequency] INT NULL,
    [col_RespirationType] NVARCHAR(50) NULL,
    [col_RespirationRhythm] NVARCHAR(50) NULL,
    [col_MucosaeColor] NVARCHAR(50) NULL,
    [col_Posture] NVARCHAR(50) NULL,
    [col_Eating] NVARCHAR(50) NULL,
    [col_Defecation] NVARCHAR(50) NULL,
    [col_Condition] NVARCHAR(50) NULL,
    [col_RumenActivity] NVARCHAR(50) NULL,
    [col_Peristaltic] NVARCHAR(50) NULL,
    [col_Bromtymol] NVARCHAR(50) NULL,
    CONSTRAINT [PK_tbl_ClinicalJournal] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_CollectionJournal] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AnimalSpeciesID] INT NULL,
    [col_DepartmentID] INT NULL,
    [col_UserID] INT NULL,
    [col_BillText] NVARCHAR(50) NULL,
    [col_CollectionName] NVARCHAR(50) NOT NULL,
    [col_CollectionTypeEnumID] INT NOT NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_IsSexChange] INT NOT NULL,
    [col_IsTerminal] INT NOT NULL,
    [col_IsVisibleInDiseaseHistory] INT NOT NULL,
    [col_IsVisibleOnPrint] INT NOT NULL,
    [col_UDate] DATETIME NOT NULL,
    [col_DefaultText] NVARCHAR(MAX) NULL,
    [col_PriceCode] NVARCHAR(15) NULL,
    [col_PriceIncludingTax] MONEY NULL,
    [col_RDate] DATETIME NULL,
    CONSTRAINT [PK_tbl_CollectionJournal] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_CollectionJournalMedicine] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_MedicineAdminID] INT NULL,
    [col_DoseMedicineUnitID] INT NULL,
    [col_AdministratedByEnumID] INT NULL,
    [col_AdministrationReasonEnumID] INT NULL,
    [col_MedicineWithdrawalPeriodCompetitionUnitEnumID] INT NULL,
    [col_MedicineWithdrawalPeriodProductsUnitEnumID] INT NULL,
    [col_MedicineWithdrawalPeriodSlaughteringUnitEnumID] INT NULL,
    [col_CollectionJournalID] INT NULL,
    [col_MedicineID] INT NULL,
    CONSTRAINT [PK_tbl_CollectionJournalMedicine] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_CollectionJournalPrice] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_CollectionJournalID] INT NOT NULL,
    [col_PriceJournalID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_DiscountPercent] DECIMAL(18,10) NULL,
    [col_Number] DECIMAL(8,2) NULL,
    [col_MedicinePriceAdjustment] DECIMAL(18,10) NULL,
    [col_EquipmentPriceAdjustment] DECIMAL(18,10) NULL,
    [col_RDate] DATETIME NULL,
    CONSTRAINT [PK_tbl_CollectionJournalPrice] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_CollectionJournalProcedure] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_CollectionID] INT NOT NULL,
    [col_Text] NVARCHAR(MAX) NULL,
    [col_UserID] INT NULL,
    [col_RDate] DATETIME NULL,
    CONSTRAINT [PK_tbl_CollectionJournalProcedure] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_CollectionJournalReminder] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ReminderTypeID] INT NULL,
    [col_CollectionJournalID] INT NULL,
    CONSTRAINT [PK_tbl_CollectionJournalReminder] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_CollectionJournalTerminateReminderGroup] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_CollectionJournalID] INT NULL,
    CONSTRAINT [PK_tbl_CollectionJournalTerminateReminderGroup] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_CollectionJournalVarForm] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_CollectionJournalID] INT NOT NULL,
    [col_VarFormName] NVARCHAR(100) NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_CollectionJournalVarForm] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Consent] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Type] NVARCHAR(50) NOT NULL,
    [col_Title] NVARCHAR(200) NOT NULL,
    [col_Content] NVARCHAR(MAX) NOT NULL,
    [col_AcceptancePrompt] NVARCHAR(500) NOT NULL,
    [col_CreatedDate] DATETIME NOT NULL,
    [col_ModifiedDate] DATETIME NOT NULL,
    [col_Active] BIT NOT NULL,
    [col_UserID] INT NOT NULL,
    CONSTRAINT [PK_tbl_Consent] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Consern] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_ZipCodeID] INT NULL,
    [col_Address] NVARCHAR(200) NULL,
    [col_Consern] NVARCHAR(50) NOT NULL,
    [col_IsUsingIndependentJournalNumber] INT NOT NULL,
    [col_Prefix] NVARCHAR(10) NULL,
    [col_IsUsingIndependentSaleNumber] INT NOT NULL,
    [col_SalePrefix] NVARCHAR(50) NULL,
    CONSTRAINT [PK_tbl_Consern] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ContactAccountClient] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AccountClientID] INT NOT NULL,
    [col_ContactTypeID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_ContactValue] NVARCHAR(50) NOT NULL,
    [col_IsVisibleInReceipt] INT NOT NULL,
    CONSTRAINT [PK_tbl_ContactAccountClient] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ContactAddress] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ContactTypeID] INT NOT NULL,
    [col_AddressID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_Comment] NVARCHAR(200) NULL,
    [col_ContactValue] NVARCHAR(100) NOT NULL,
    [col_IsSMSSendingError] INT NULL,
    [col_IsUsingSMS] INT NULL,
    [col_IsdefaultContactValue] INT NULL,
    CONSTRAINT [PK_tbl_ContactAddress] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ContactClinic] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ClinicID] INT NOT NULL,
    [col_ContactTypeID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_Comment] NVARCHAR(200) NULL,
    [col_ContactValue] NVARCHAR(100) NOT NULL,
    [col_IsVisibleInReceipt] INT NOT NULL,
    CONSTRAINT [PK_tbl_ContactClinic] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ContactCustomer] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ContactTypeID] INT NOT NULL,
    [col_CustomerID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_Comment] NVARCHAR(200) NULL,
    [col_ContactValue] NVARCHAR(100) NOT NULL,
    [col_IsSMSSendingError] INT NOT NULL,
    [col_IsUsingSMS] INT NOT NULL,
    [col_RDate] DATETIME NULL,
    [col_UpdateUserId] INT NULL,
    [col_UDate] DATETIME NULL,
    [col_IsDefaultContactValue] INT NOT NULL,
    CONSTRAINT [PK_tbl_ContactCustomer] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ContactDepartment] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_DepartmentID] INT NOT NULL,
    [col_ContactTypeID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_ContactValue] NVARCHAR(50) NOT NULL,
    [col_IsVisibleInReceipt] INT NOT NULL,
    CONSTRAINT [PK_tbl_ContactDepartment] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ContactStoreSupplier] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ContactTypeID] INT NOT NULL,
    [col_SupplierID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_Comment] NVARCHAR(200) NULL,
    [col_ContactValue] NVARCHAR(100) NOT NULL,
    CONSTRAINT [PK_tbl_ContactStoreSupplier] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ContactType] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_pvRef] NVARCHAR(50) NULL,
    [col_ContactTypeEnumID] INT NOT NULL,
    [col_ShowByDef] BIT NULL,
    CONSTRAINT [PK_tbl_ContactType] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ContactTypeTranslation] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_LanguageCode] NVARCHAR(5) NOT NULL,
    [col_refID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_ContactType] NVARCHAR(50) NOT NULL,
    CONSTRAINT [PK_tbl_ContactTypeTranslation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ContactUser] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_RefUserID] INT NOT NULL,
    [col_ContactTypeID] INT NOT NULL,
    [col_ContactValue] NVARCHAR(100) NOT NULL,
    [col_Comment] NVARCHAR(200) NULL,
    [col_IsSMSSendingError] INT NULL,
    [col_IsUsingSMS] INT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_ContactUser] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Country] (
    [col_Culturename] NVARCHAR(5) NOT NULL,
    [col_Country] NVARCHAR(100) NULL,
    [col_CountryCode] NVARCHAR(100) NULL,
    CONSTRAINT [PK_tbl_Country] PRIMARY KEY ([col_Culturename])
)
GO

CREATE TABLE [dbo].[tbl_CreditCard] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_CardName] NVARCHAR(50) NOT NULL,
    [col_DebAccountNo] INT NULL,
    [col_DebAccount] INT NULL,
    [col_IsDefaultCard] INT NOT NULL,
    [col_IsCreditCard] INT NOT NULL,
    [col_Ledger] NVARCHAR(50) NULL,
    [col_LedgerNo] INT NULL,
    [col_PayterminalCode] NVARCHAR(10) NULL,
    CONSTRAINT [PK_tbl_CreditCard] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Customer] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_CustomerTypeID] INT NULL,
    [col_StdUserID] INT NULL,
    [col_UserID] INT NULL,
    [col_ZipCodeID] INT NULL,
    [col_Address] NVARCHAR(200) NULL,
    [col_Agresso] NVARCHAR(50) NULL,
    [col_BirthDate] DATETIME NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_Customer] NVARCHAR(100) NOT NULL,
    [col_CustomerNumber] INT NULL,
    [col_Export] NVARCHAR(100) NULL,
    [col_FirstName] NVARCHAR(50) NULL,
    [col_IsAllowedCredit] INT NOT NULL,
    [col_IsGoldCustomer] INT NOT NULL,
    [col_IsImportantMessage] INT NOT NULL,
    [col_IsInActive] INT NOT NULL,
    [col_LastName] NVARCHAR(50) NULL,
    [col_NoSaleJournal] INT NULL,
    [col_PayRemindByEnumID] INT NULL,
    [col_PurposeCode] NVARCHAR(10) NULL,
    [col_RDate] DATETIME NULL,
    [col_Revenue] MONEY NULL,
    [col_RevenueUDate] DATETIME NULL,
    [col_SaleComment] NVARCHAR(250) NULL,
    [col_Testing] NVARCHAR(50) NULL,
    [col_UDate] DATETIME NULL,
    [col_VisitAddress] NVARCHAR(50) NULL,
    [col_IsUsingSMSAsCommunication] INT NOT NULL,
    [col_IsUsingEmailAsCommunication] INT NOT NULL,
    [col_IsUsingLetterAsCommunication] INT NOT NULL,
    [col_ProducerNumber] NVARCHAR(10) NULL,
    [col_MainSpeciesID] INT NULL,
    [col_DistrictNumber] NVARCHAR(10) NULL,
    [col_DrivingRegionID] INT NULL,
    [col_PersonalNumber] NVARCHAR(30) NULL,
    [col_OrgNumber] NVARCHAR(30) NULL,
    [col_CustomerGUID] UNIQUEIDENTIFIER NULL,
    [col_PyramidionID] INT NULL,
    [col_InvoiceDeliveryTypeID] INT NULL,
    [col_IsCreditCheckAllowed] BIT NOT NULL,
    [col_CustomerType] INT NOT NULL,
    [col_IsReferred] INT NOT NULL,
    [col_Anonymized] BIT NOT NULL,
    [col_OriginID] NVARCHAR(10) NULL,
    [col_CustomerReference] NVARCHAR(100) NULL,
    CONSTRAINT [PK_tbl_Customer] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_CustomerConsent] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_CustomerID] INT NOT NULL,
    [col_ConsentID] INT NOT NULL,
    [col_ResponseType] INT NOT NULL,
    [col_CreatedDate] DATETIME NOT NULL,
    [col_ModifiedDate] DATETIME NOT NULL,
    [col_UserID] INT NOT NULL,
    [col_SignatureUrl] NVARCHAR(2000) NULL,
    [col_Type] INT NOT NULL,
    CONSTRAINT [PK_tbl_CustomerConsent] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_CustomerConsentExtendedValidity] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_CustomerID] INT NOT NULL,
    [col_Reason] NVARCHAR(1000) NOT NULL,
    [col_ValidUntil] DATE NOT NULL,
    [col_ConsentID] INT NOT NULL,
    [col_CreatedAt] DATETIME NOT NULL,
    [col_UpdatedAt] DATETIME NOT NULL,
    [col_UserID] INT NOT NULL,
    CONSTRAINT [PK_tbl_CustomerConsentExtendedValidity] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_CustomerContactLog] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AnimalID] INT NULL,
    [col_CustomerID] INT NOT NULL,
    [col_JournalID] INT NULL,
    [col_UserID] INT NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_Text] NVARCHAR(MAX) NULL,
    [col_ContactTypeID] INT NOT NULL,
    [col_ContactValue] NVARCHAR(100) NULL,
    [col_Subject] NVARCHAR(MAX) NULL,
    [col_ResponsibleUserID] INT NOT NULL,
    [col_MessageGuid] UNIQUEIDENTIFIER NULL,
    [col_TimeReservationID] INT NULL,
    [col_ReminderID] INT NULL,
    [col_SmsMessageTypeEnumID] INT NULL,
    [col_TaskID] INT NULL,
    CONSTRAINT [PK_tbl_CustomerContactLog] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_CustomerType] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_pvRef] NVARCHAR(50) NULL,
    [col_CustomerTypeCodeEnumID] INT NOT NULL,
    CONSTRAINT [PK_tbl_CustomerType] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_CustomerTypeTranslation] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_refID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_LanguageCode] NVARCHAR(5) NOT NULL,
    [col_CustomerType] NVARCHAR(50) NOT NULL,
    CONSTRAINT [PK_tbl_CustomerTypeTranslation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Department] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ClinicID] INT NOT NULL,
    [col_ReportLayoutBottomID] INT NULL,
    [col_ReportLayoutHeadingID] INT NULL,
    [col_UserID] INT NULL,
    [col_Address] NVARCHAR(200) NULL,
    [col_ExternalNameInReceipt] NVARCHAR(250) NULL,
    [col_Department] NVARCHAR(50) NOT NULL,
    [col_IsUsingAddressFromClinic] INT NOT NULL,
    [col_IsUsingIndependentJournalNumber] INT NOT NULL,
    [col_OpeningTime] NVARCHAR(500) NULL,
    [col_Prefix] NVARCHAR(10) NULL,
    [col_VisitAddress] NVARCHAR(100) NULL,
    [col_ZipCodeId] INT NULL,
    [col_IsUsingIndependentSaleNumber] INT NOT NULL,
    [col_SalePrefix] NVARCHAR(50) NULL,
    CONSTRAINT [PK_tbl_Department] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_DepartmentComputerName] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_DepartmentID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_ComputerName] NVARCHAR(50) NOT NULL,
    CONSTRAINT [PK_tbl_DepartmentComputerName] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_DepartmentDeviations] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_Number] NVARCHAR(50) NOT NULL,
    [col_DepartmentID] INT NOT NULL,
    [col_AccountClientID] INT NOT NULL,
    [col_ExportDefinitionID] INT NULL,
    CONSTRAINT [PK_tbl_DepartmentDeviations] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Diagnosis] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_Code] NVARCHAR(50) NULL,
    [col_IsTerminal] INT NOT NULL,
    [col_NextLevel] NVARCHAR(2) NULL,
    [col_PopDiagnosis] NVARCHAR(200) NULL,
    [col_SkilledDiagnosis] NVARCHAR(200) NULL,
    [col_SortCode] NVARCHAR(50) NULL,
    [col_TogetherCode] NVARCHAR(50) NULL,
    [col_Category] NVARCHAR(50) NULL,
    [col_Info] NVARCHAR(MAX) NULL,
    [col_RDate] DATETIME NULL,
    [col_LastUpdated] DATETIME NULL,
    CONSTRAINT [PK_tbl_Diagnosis] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_DiagnosisLocation] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Code] NVARCHAR(50) NOT NULL,
    [col_Name] NVARCHAR(200) NOT NULL,
    [col_RegisterType] NVARCHAR(50) NOT NULL,
    [col_RegisterTypeEnumID] INT NOT NULL,
    [col_UpdateDate] DATETIME NOT NULL,
    [col_DiagnosisCode] NVARCHAR(2) NULL,
    CONSTRAINT [PK_tbl_DiagnosisLocation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_DiagnosisSynonym] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Code] NVARCHAR(50) NOT NULL,
    [col_Synonym] NVARCHAR(200) NOT NULL,
    [col_LastUpdated] DATETIME NOT NULL,
    [col_UserID] INT NOT NULL,
    CONSTRAINT [PK_tbl_DiagnosisSynonym] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_DicomWorkInfo] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_Group] NVARCHAR(50) NOT NULL,
    [col_Text] NVARCHAR(50) NOT NULL,
    CONSTRAINT [PK_tbl_DicomWorkInfo] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_DicomWorklistFile] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ForeignID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_FileAction] NVARCHAR(50) NOT NULL,
    [col_FileContent] NVARCHAR(1000) NOT NULL,
    [col_FileName] NVARCHAR(50) NOT NULL,
    [col_FileNo] INT NOT NULL,
    CONSTRAINT [PK_tbl_DicomWorklistFile] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Dieting] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_JournalID] INT NOT NULL,
    [col_StartWeight] DECIMAL(18,5) NULL,
    [col_TargetWeight] DECIMAL(18,5) NULL,
    [col_DietingFoodID] INT NOT NULL,
    [col_FoodQuantity] DECIMAL(18,5) NOT NULL,
    [col_FoodName] NVARCHAR(50) NOT NULL,
    [col_ReductionRate] DECIMAL(18,5) NOT NULL,
    [col_StartDate] DATETIME NULL,
    [col_EndDate] DATETIME NULL,
    [col_ActivityLevelEnumID] INT NOT NULL,
    [col_FoodSupplierName] NVARCHAR(50) NOT NULL,
    [col_ReductionLevelEnumID] INT NOT NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_ResponsibleUserID] INT NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_Dieting] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_DietingFood] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_DietingFoodSupplierID] INT NOT NULL,
    [col_FoodName] NVARCHAR(100) NOT NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_DietingFood] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_DietingFoodActivity] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_DietingFoodID] INT NULL,
    CONSTRAINT [PK_tbl_DietingFoodActivity] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_DietingFoodSupplier] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_DietingFoodSupplier] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_DietingWeightReduction] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AnimalSpeciesID] INT NULL,
    CONSTRAINT [PK_tbl_DietingWeightReduction] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_DiseaseHistory] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_DiseaseHistory] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_DrivingRegion] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_DrivingRegion] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_EnumValue] (
    [col_ID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_EnumType] NVARCHAR(50) NULL,
    [col_RDate] DATETIME NULL,
    CONSTRAINT [PK_tbl_EnumValue] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_EnumValueTranslation] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_RefEnumValueID] INT NOT NULL,
    [col_EnumText] NVARCHAR(100) NULL,
    [col_Languagecode] NVARCHAR(100) NULL,
    CONSTRAINT [PK_tbl_EnumValueTranslation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ErrLog] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_ErrLog] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Export] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ExportDefinitionID] INT NOT NULL,
    [col_Name] NVARCHAR(50) NULL,
    [col_UserID] INT NOT NULL,
    [col_ExportDate] DATETIME NOT NULL,
    [col_Details] XML NULL,
    [col_ExportedData] XML NULL,
    [col_IsCanceled] BIT NULL,
    [col_CancelDate] DATETIME NULL,
    [col_CanceledByUserID] INT NULL,
    [col_AccountClientID] INT NOT NULL,
    [col_IsSent] BIT NULL,
    [col_SentDate] DATETIME NULL,
    [col_SentCode] NVARCHAR(MAX) NULL,
    [col_ModeRunning] INT NOT NULL,
    [col_ExportedFile] IMAGE NULL,
    [col_IsSynced] BIT NOT NULL,
    CONSTRAINT [PK_tbl_Export] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ExportDefinition] (
    [col_ID] INT NOT NULL,
    [col_ExportName] NVARCHAR(50) NOT NULL,
    [col_ExportCode] NVARCHAR(10) NULL,
    [col_ExportDescription] NVARCHAR(150) NULL,
    [col_PreExportSearchQuery] NVARCHAR(MAX) NULL,
    [col_ValidationRules] NVARCHAR(MAX) NULL,
    [col_ValidationQuery] NVARCHAR(MAX) NULL,
    [col_ExportQuery] NVARCHAR(MAX) NULL,
    [col_XlstTransformDefinition] NVARCHAR(MAX) NULL,
    [col_UndoExportQuery] NVARCHAR(MAX) NULL,
    [col_ReportQuery] NVARCHAR(MAX) NULL,
    [col_ExportType] NVARCHAR(10) NOT NULL,
    [col_ExportSettings] XML NULL,
    [col_ExportCategory] NVARCHAR(50) NULL,
    [col_ExportKey] NVARCHAR(50) NOT NULL,
    [col_Translations] XML NULL,
    [col_UDate] DATETIME NULL,
    [col_IsLocked] BIT NULL,
    [col_AutomatedSettings] NVARCHAR(MAX) NOT NULL,
    CONSTRAINT [PK_tbl_ExportDefinition] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ExportSub] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ExportID] INT NOT NULL,
    [col_RefID] INT NULL,
    [col_Details] XML NULL,
    [col_ExportDate] DATETIME NULL,
    [col_IsCanceled] BIT NULL,
    [col_CancelDate] DATETIME NULL,
    CONSTRAINT [PK_tbl_ExportSub] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ExternalServiceAccount] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ClinicID] INT NOT NULL,
    [col_UserID] INT NOT NULL,
    [col_RDate] DATETIME NULL,
    [col_UDate] DATETIME NULL,
    [col_IsActive] BIT NULL,
    [col_AccountData] NVARCHAR(MAX) NOT NULL,
    [col_ServiceID] INT NOT NULL,
    CONSTRAINT [PK_tbl_ExternalServiceAccount] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ExternalServiceCase] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ClinicID] INT NOT NULL,
    [col_UserID] INT NOT NULL,
    [col_RDate] DATETIME NULL,
    [col_UDate] DATETIME NULL,
    [col_ReferenceID] INT NULL,
    [col_CaseData] NVARCHAR(MAX) NOT NULL,
    [col_ServiceID] INT NOT NULL,
    [col_WsLogID] INT NULL,
    CONSTRAINT [PK_tbl_ExternalServiceCase] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ExternalServiceCaseCommunication] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_CaseID] INT NOT NULL,
    [col_UserID] INT NOT NULL,
    [col_RDate] DATETIME NULL,
    [col_UDate] DATETIME NULL,
    [col_CommunicationData] NVARCHAR(MAX) NOT NULL,
    [col_CommunicationStatus] INT NOT NULL,
    CONSTRAINT [PK_tbl_ExternalServiceCaseCommunication] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ExtraModule] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_LicenseKey] NVARCHAR(200) NULL,
    [col_ModuleDescription] NVARCHAR(100) NOT NULL,
    [col_ModuleEnumID] INT NOT NULL,
    [col_ModuleName] NVARCHAR(50) NOT NULL,
    [col_IsSub] INT NOT NULL,
    CONSTRAINT [PK_tbl_ExtraModule] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ExtraModuleSub] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ExtraModuleID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_Type] NVARCHAR(50) NOT NULL,
    [col_Value] NVARCHAR(100) NOT NULL,
    CONSTRAINT [PK_tbl_ExtraModuleSub] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Fixedtable] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_Fixedtable] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Flag] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_Flag] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_FormName] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_FormName] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_FormNameChangeLog] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_FormNameChangeLog] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_FormNameTranslation] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_FormNameTranslation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_GeneralLetter] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_JournalID] INT NULL,
    CONSTRAINT [PK_tbl_GeneralLetter] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_GraphicsDistributed] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_GraphicsDistributed] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_GroupJournalHelp] (
    [col_ID] INT NOT NULL,
    [col_ParentGroupJournalHelpID] INT NULL,
    [col_UserID] INT NULL,
    [col_pvRef] NVARCHAR(50) NULL,
    CONSTRAINT [PK_tbl_GroupJournalHelp] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_GroupJournalHelpTranslation] (
    [col_ID] INT NOT NULL,
    [col_RefID] INT NOT NULL,
    [col_LanguageCode] NVARCHAR(5) NOT NULL,
    [col_UserID] INT NULL,
    [col_Text] NVARCHAR(250) NOT NULL,
    CONSTRAINT [PK_tbl_GroupJournalHelpTranslation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Hospitalise] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_JournalID] INT NOT NULL,
    [col_StartDate] DATETIME NOT NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_HospitaliseBoxID] INT NOT NULL,
    [col_EndDate] DATETIME NULL,
    [col_UserID] INT NULL,
    [col_SurveyTemplateID] INT NULL,
    CONSTRAINT [PK_tbl_Hospitalise] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_HospitaliseBox] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_BoxName] NVARCHAR(50) NOT NULL,
    [col_HospitaliseStableID] INT NOT NULL,
    [col_IsActive] BIT NOT NULL,
    [col_UserID] INT NULL,
    [col_SortOrder] INT NULL,
    [col_Comment] NVARCHAR(100) NULL,
    [col_Size] TINYINT NOT NULL,
    CONSTRAINT [PK_tbl_HospitaliseBox] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_HospitaliseDailyFeePlan] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_HospitaliseDailyFeePlan] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_HospitaliseDailyNote] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_HospitaliseID] INT NOT NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_WrittenDate] DATETIME NOT NULL,
    [col_ResponsibleUserID] INT NOT NULL,
    [col_Text] NVARCHAR(MAX) NULL,
    [col_UserID] INT NOT NULL,
    CONSTRAINT [PK_tbl_HospitaliseDailyNote] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_HospitaliseDefaultIntervalTime] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_IntervalEnumID] INT NOT NULL,
    [col_Time] DATETIME NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_HospitaliseDefaultIntervalTime] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_HospitaliseMedicinePlan] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_MedicineAdminID] INT NULL,
    [col_HospitaliseID] INT NULL,
    [col_WrittenByUserID] INT NULL,
    [col_ResponsibleUserID] INT NULL,
    [col_MedicinePackageID] INT NULL,
    [col_MedicineUnitID] INT NULL,
    [col_MedicineID] INT NULL,
    CONSTRAINT [PK_tbl_HospitaliseMedicinePlan] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_HospitaliseMedicinePlanTemplate] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_HospitaliseTemplateID] INT NOT NULL,
    [col_MedicineID] INT NOT NULL,
    [col_MedicineIntervalEnumID] INT NOT NULL,
    [col_StartDate] DATETIME NOT NULL,
    [col_Dosage] DECIMAL(12,3) NULL,
    [col_MedicineAdmin] NVARCHAR(50) NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_ResponsibleUserID] INT NOT NULL,
    [col_WrittenByUserID] INT NOT NULL,
    [col_ResponsibleUserInstructions] NVARCHAR(MAX) NULL,
    [col_UserID] INT NULL,
    [col_MedicineUnitID] INT NULL,
    [col_LagMinutes] INT NOT NULL,
    [col_ChargeAmount] DECIMAL(19,4) NOT NULL,
    [col_DurationDays] INT NULL,
    [col_StopDate] DATETIME NULL,
    [col_MedicinePackageID] INT NULL,
    [col_MedicineAdminID] INT NULL,
    CONSTRAINT [PK_tbl_HospitaliseMedicinePlanTemplate] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_HospitaliseMedicineWorklist] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_HospitaliseMedicinePlanID] INT NOT NULL,
    [col_AdministeredByUserID] INT NULL,
    [col_DatePlanned] DATETIME NOT NULL,
    [col_DateAdministered] DATETIME NULL,
    [col_IsAdministered] BIT NOT NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_UserID] INT NULL,
    [col_Dosage] DECIMAL(18,4) NULL,
    [col_MedAdmin] NVARCHAR(100) NULL,
    [col_MedicineName] NVARCHAR(200) NULL,
    [col_JournalMedicineID] INT NULL,
    [col_DatePlannedTime] DATETIME NULL,
    [col_UserInstruction] NVARCHAR(MAX) NULL,
    [col_MedicineUnitID] INT NULL,
    [col_CheckedDate] DATETIME NULL,
    [col_DateSkipped] DATETIME NULL,
    CONSTRAINT [PK_tbl_HospitaliseMedicineWorklist] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_HospitaliseObservation] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_HospitaliseID] INT NOT NULL,
    [col_Observation] NVARCHAR(MAX) NOT NULL,
    [col_WrittenByUserID] INT NOT NULL,
    [col_Date] DATETIME NOT NULL,
    [col_Eating] NVARCHAR(50) NULL,
    [col_Drinking] NVARCHAR(50) NULL,
    [col_Urine] NVARCHAR(50) NULL,
    [col_Faeces] NVARCHAR(50) NULL,
    [col_Vomiting] NVARCHAR(50) NULL,
    [col_Temperature] NVARCHAR(50) NULL,
    [col_UserID] INT NULL,
    [col_RDate] DATETIME NOT NULL,
    CONSTRAINT [PK_tbl_HospitaliseObservation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_HospitaliseStable] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_StableName] NVARCHAR(50) NOT NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_IsActive] BIT NULL,
    [col_UserID] INT NULL,
    [col_ClinicID] INT NOT NULL,
    [col_SortOrder] INT NULL,
    [col_Orientation] TINYINT NOT NULL,
    [col_Rows] TINYINT NOT NULL,
    [col_Columns] TINYINT NOT NULL,
    [col_DefaultBoxSize] TINYINT NOT NULL,
    CONSTRAINT [PK_tbl_HospitaliseStable] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_HospitaliseTemplate] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ParentID] INT NOT NULL,
    [col_Name] NVARCHAR(250) NOT NULL,
    [col_IsFolder] BIT NOT NULL,
    [col_SharedWithUsers] NVARCHAR(500) NULL,
    [col_SharedWithDepartments] NVARCHAR(500) NULL,
    [col_ForSpecies] NVARCHAR(500) NULL,
    [col_Description] NVARCHAR(250) NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_UDate] DATETIME NOT NULL,
    [col_CreatedByUserId] INT NULL,
    [col_UserID] INT NULL,
    [col_SurveyTemplateID] INT NULL,
    CONSTRAINT [PK_tbl_HospitaliseTemplate] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_HospitaliseTreatmentPlan] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_HospitaliseID] INT NOT NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_ResponsibleUserID] INT NOT NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_StartDate] DATETIME NOT NULL,
    [col_TreatmentIntervalEnumID] INT NULL,
    [col_WrittenByUserID] INT NOT NULL,
    [col_PriceJournalID] INT NULL,
    [col_ResponsibleUserInstructions] NVARCHAR(MAX) NULL,
    [col_IsCopiedToJournal] BIT NOT NULL,
    [col_UserID] INT NULL,
    [col_LagMinutes] INT NOT NULL,
    [col_ChargeAmount] DECIMAL(19,4) NOT NULL,
    [col_IsDailyFee] BIT NOT NULL,
    [col_DurationDays] INT NULL,
    [col_StopDate] DATETIME NULL,
    [col_Qty] DECIMAL(5,3) NULL,
    CONSTRAINT [PK_tbl_HospitaliseTreatmentPlan] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_HospitaliseTreatmentPlanTemplate] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_HospitaliseTemplateID] INT NOT NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_ResponsibleUserID] INT NOT NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_StartDate] DATETIME NOT NULL,
    [col_TreatmentIntervalEnumID] INT NULL,
    [col_WrittenByUserID] INT NOT NULL,
    [col_PriceJournalID] INT NULL,
    [col_ResponsibleUserInstructions] NVARCHAR(MAX) NULL,
    [col_IsCopiedToJournal] BIT NOT NULL,
    [col_UserID] INT NULL,
    [col_LagMinutes] INT NOT NULL,
    [col_ChargeAmount] DECIMAL(19,4) NOT NULL,
    [col_IsDailyFee] BIT NOT NULL,
    [col_DurationDays] INT NULL,
    [col_StopDate] DATETIME NULL,
    [col_Qty] DECIMAL(5,3) NULL,
    CONSTRAINT [PK_tbl_HospitaliseTreatmentPlanTemplate] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_HospitaliseTreatmentWorklist] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_HospitaliseTreatmentPlanID] INT NOT NULL,
    [col_AdministeredByUserID] INT NULL,
    [col_DatePlanned] DATETIME NOT NULL,
    [col_DateAdministered] DATETIME NULL,
    [col_IsAdministered] BIT NOT NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_UserID] INT NULL,
    [col_Text] NVARCHAR(1000) NULL,
    [col_JournalTreatmentID] INT NULL,
    [col_DatePlannedTime] DATETIME NULL,
    [col_UserInstruction] NVARCHAR(MAX) NULL,
    [col_CheckedDate] DATETIME NULL,
    [col_DateSkipped] DATETIME NULL,
    CONSTRAINT [PK_tbl_HospitaliseTreatmentWorklist] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_IfInjury] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ResponsibleUserID] INT NULL,
    [col_JournalID] INT NULL,
    [col_BillID] INT NULL,
    CONSTRAINT [PK_tbl_IfInjury] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Insemination] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_VisitID] INT NULL,
    [col_UserID] INT NULL,
    [col_InseminationTypeEnumID] INT NOT NULL,
    [col_SalaryCode] NVARCHAR(10) NOT NULL,
    [col_FemaleNumber] NVARCHAR(50) NULL,
    [col_MaleNumber] NVARCHAR(50) NULL,
    [col_Testingcode] NVARCHAR(10) NULL,
    [col_Km] INT NULL,
    [col_SexedSemen] NVARCHAR(10) NULL,
    [col_ContainerNumber] NVARCHAR(20) NULL,
    [col_SentGenoDate] DATETIME NULL,
    [col_FreezingNumber] NVARCHAR(11) NULL,
    [col_CollectingSemenContainerType] INT NULL,
    [col_RDate] DATETIME NULL,
    [col_ResponsibleUserID] INT NULL,
    [col_GUID] UNIQUEIDENTIFIER NULL,
    [col_VisitDHPID] INT NULL,
    [col_Species] NVARCHAR(50) NULL,
    [col_GenoCode] NVARCHAR(50) NULL,
    [col_SentDHPDate] DATETIME NULL,
    [col_ConfirmedAnimalIdentity] BIT NOT NULL,
    [col_SemenCode] NVARCHAR(50) NULL,
    [col_GenderSeparated] BIT NOT NULL,
    [col_EmbryoNumber] NVARCHAR(100) NULL,
    [col_EmbryoControlNumber] NVARCHAR(100) NULL,
    CONSTRAINT [PK_tbl_Insemination] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InseminationSalaryCode] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_InseminationID] INT NOT NULL,
    [col_SalaryCodeID] INT NOT NULL,
    CONSTRAINT [PK_tbl_InseminationSalaryCode] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InsuranceClaimAnswer] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ResponseID] INT NOT NULL,
    [col_RecordNoLogId] INT NOT NULL,
    [col_ValueName] NVARCHAR(100) NOT NULL,
    [col_ValueType] INT NOT NULL,
    [col_ValueText] NVARCHAR(MAX) NULL,
    [col_ValueDate] DATETIME NULL,
    [col_UserID] INT NOT NULL,
    CONSTRAINT [PK_tbl_InsuranceClaimAnswer] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InsuranceClaimCertificateExported] (
    [col_CertificateNo] NVARCHAR(50) NOT NULL,
    [col_JournalId] INT NOT NULL,
    [col_BillId] INT NOT NULL,
    [col_ExportedReport] IMAGE NOT NULL,
    [col_JournalAttachmentID] INT NOT NULL,
    CONSTRAINT [PK_tbl_InsuranceClaimCertificateExported] PRIMARY KEY ([col_CertificateNo])
)
GO

CREATE TABLE [dbo].[tbl_InsuranceClaimConnectedBillRows] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_JournalAttachmentID] INT NOT NULL,
    [col_AccountKeyEnumId] INT NULL,
    [col_AccountNumber] NVARCHAR(10) NULL,
    [col_AccountName] NVARCHAR(50) NULL,
    [col_Amount] MONEY NOT NULL,
    [col_Date] DATETIME NOT NULL,
    [col_Discount] DECIMAL(18,4) NULL,
    [col_PriceCode] INT NULL,
    [col_PricePrUnit] MONEY NOT NULL,
    [col_RowNumber] INT NOT NULL,
    [col_SumIncludingTaxes] MONEY NOT NULL,
    [col_TaxCode] NVARCHAR(50) NULL,
    [col_TaxRate] DECIMAL(18,4) NULL,
    [col_Text] NVARCHAR(250) NULL,
    [col_UserId] INT NOT NULL,
    [col_JournalId] INT NULL,
    [col_RefBillSubId] INT NULL,
    CONSTRAINT [PK_tbl_InsuranceClaimConnectedBillRows] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InsuranceClaimConnectedDiagnosis] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_JournalAttachmentID] INT NOT NULL,
    [col_DiagnosisCode] NVARCHAR(10) NOT NULL,
    [col_DiagnosisDate] DATETIME NOT NULL,
    [col_LineNumber] INT NOT NULL,
    [col_ResponsibleUserID] INT NOT NULL,
    [col_SkilledDiagnosis] NVARCHAR(70) NULL,
    [col_UserId] INT NOT NULL,
    CONSTRAINT [PK_tbl_InsuranceClaimConnectedDiagnosis] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InsuranceCompany] (
    [col_UserID] INT NULL,
    [col_ID] INT NOT NULL,
    [col_ClinicNumberAtInsuranceCompany] NVARCHAR(50) NULL,
    [col_ServiceID] INT NULL,
    CONSTRAINT [PK_tbl_InsuranceCompany] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InsuranceCompanyServiceCode] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_InsuranceCompanyID] INT NOT NULL,
    [col_ServiceCode] NVARCHAR(50) NULL,
    [col_AccountClientID] INT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_InsuranceCompanyServiceCode] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryAssembly] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ItemID] INT NOT NULL,
    [col_PartItemID] INT NOT NULL,
    [col_Quantity] DECIMAL(7,2) NOT NULL,
    [col_UserID] INT NOT NULL,
    CONSTRAINT [PK_tbl_InventoryAssembly] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryAssemblyParts] (
    [col_InventoryUnitID] INT NOT NULL,
    [col_AssemblyPartID] INT NOT NULL,
    [col_Quantity] INT NOT NULL,
    [col_DisassembleInto] INT NULL,
    CONSTRAINT [PK_tbl_InventoryAssemblyParts] PRIMARY KEY ([col_InventoryUnitID], [col_AssemblyPartID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryBatch] (
    [col_BatchID] INT NOT NULL,
    [col_ProducerBatchNo] NVARCHAR(50) NULL,
    [col_ExpiryDate] DATETIME NULL,
    [col_Comment] NVARCHAR(300) NULL,
    CONSTRAINT [PK_tbl_InventoryBatch] PRIMARY KEY ([col_BatchID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryClinicPermission] (
    [col_ID] INT NOT NULL,
    [col_ClinicID] INT NOT NULL,
    [col_LocationID] INT NOT NULL,
    [col_Active] BIT NOT NULL,
    CONSTRAINT [PK_tbl_InventoryClinicPermission] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryItem] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Name] NVARCHAR(250) NOT NULL,
    [col_PartNo] NVARCHAR(50) NULL,
    [col_BarCode] NVARCHAR(150) NULL,
    [col_ItemGroupID] INT NULL,
    [col_TypeID] INT NULL,
    [col_IsPerishable] BIT NOT NULL,
    [col_IsPurchased] BIT NOT NULL,
    [col_IsAssembled] BIT NOT NULL,
    [col_IsSold] BIT NOT NULL,
    [col_MaxLevel] DECIMAL(7,1) NULL,
    [col_MinLevel] DECIMAL(7,1) NULL,
    [col_ReorderLevel] DECIMAL(7,1) NULL,
    [col_Discontinued] BIT NOT NULL,
    [col_SalesUnit] INT NULL,
    [col_NetSalesPrice] MONEY NULL,
    [col_TaxGroupID] INT NULL,
    [col_Markup] DECIMAL(3,1) NULL,
    [col_AccountID] INT NULL,
    [col_PriceSettingMethod] INT NOT NULL,
    [col_UserID] INT NOT NULL,
    [col_AccountingEntityID] INT NOT NULL,
    CONSTRAINT [PK_tbl_InventoryItem] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryItemCategory] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AccountingEntityID] INT NOT NULL,
    [col_Name] NVARCHAR(50) NOT NULL,
    [col_UserID] INT NOT NULL,
    CONSTRAINT [PK_tbl_InventoryItemCategory] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryItemGroup] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_CategoryID] INT NOT NULL,
    [col_Name] NVARCHAR(50) NOT NULL,
    [col_UserID] INT NOT NULL,
    CONSTRAINT [PK_tbl_InventoryItemGroup] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryItemPriceSettingMethod] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_PriceSettingMethod] NVARCHAR(150) NOT NULL,
    [col_UserID] INT NOT NULL,
    CONSTRAINT [PK_tbl_InventoryItemPriceSettingMethod] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryItemSupplier] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_InventoryItemID] INT NOT NULL,
    [col_SupplierID] INT NOT NULL,
    [col_PreferredSupplier] BIT NOT NULL,
    [col_ProductUrl] NVARCHAR(250) NULL,
    [col_UserID] INT NULL,
    [col_ArticleNo] NVARCHAR(50) NULL,
    [col_ArticleGroup] NVARCHAR(200) NULL,
    [col_PurchasingPrice] MONEY NULL,
    [col_MinProcurableQuantity] INT NULL,
    [col_IsProcurablePacked] BIT NULL,
    [col_RecommendedRetailPrice] MONEY NULL,
    CONSTRAINT [PK_tbl_InventoryItemSupplier] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryLocation] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ParentID] INT NULL,
    [col_Name] NVARCHAR(50) NOT NULL,
    [col_Description] NVARCHAR(300) NULL,
    [col_Active] BIT NOT NULL,
    [col_IsStorage] BIT NOT NULL,
    [col_Address] NVARCHAR(250) NULL,
    [col_PostalCodeID] INT NULL,
    [col_AccountClientID] INT NOT NULL,
    [col_TopLevelLocationID] INT NULL,
    CONSTRAINT [PK_tbl_InventoryLocation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryMovement] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_InventoryLocationID] INT NOT NULL,
    [col_InventoryUnitID] INT NOT NULL,
    [col_Movement] INT NOT NULL,
    [col_MovementTypeEnumID] INT NOT NULL,
    [col_MovementDate] DATETIME NOT NULL,
    [col_UserID] INT NOT NULL,
    [col_MovementDocumentIDPVB] INT NULL,
    [col_MovementTransactionEvidenceType] NVARCHAR(50) NULL,
    [col_MovementTransactionEvidenceID] INT NULL,
    [col_ReversalOfMovementID] INT NULL,
    [col_UnitCost] MONEY NOT NULL,
    [col_StockSnapshot] INT NOT NULL,
    [col_BatchID] INT NULL,
    [col_BatchLeft] INT NULL,
    [col_ReturnOfMovementID] INT NULL,
    [col_InventoryPermissionID] INT NOT NULL,
    [col_Date] DATETIME NOT NULL,
    [col_Memo] NVARCHAR(500) NULL,
    [col_PurchaseOrderID] INT NULL,
    [col_SalesJournalID] INT NULL,
    [col_RecipientUser] INT NULL,
    [col_MovementTypeID] INT NOT NULL,
    CONSTRAINT [PK_tbl_InventoryMovement] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryMovementDetail] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_MovementID] INT NOT NULL,
    [col_ItemID] INT NOT NULL,
    [col_WarehouseID] INT NOT NULL,
    [col_LocationID] INT NULL,
    [col_MovementQuantity] DECIMAL(7,2) NOT NULL,
    [col_MovementUnitCost] MONEY NOT NULL,
    [col_MovementTotalCost] MONEY NOT NULL,
    [col_ItemTotalQuantityInWarehouse] DECIMAL(7,2) NOT NULL,
    [col_ItemTotalCostInWarehouse] MONEY NOT NULL,
    [col_ItemTotalStock] DECIMAL(7,2) NULL,
    [col_ItemTotalStockCost] MONEY NOT NULL,
    [col_BatchID] NVARCHAR(150) NULL,
    [col_ExpiryDate] DATETIME NULL,
    [col_Remarks] NVARCHAR(500) NULL,
    [col_BillSubID] INT NULL,
    [col_RemainingAtPrice] DECIMAL(7,2) NOT NULL,
    [col_RemainingOfBatch] DECIMAL(7,2) NOT NULL,
    [col_UserID] INT NOT NULL,
    [col_NetUnitSalesPrice] MONEY NULL,
    CONSTRAINT [PK_tbl_InventoryMovementDetail] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryMovementType] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Type] NVARCHAR(50) NOT NULL,
    [col_UserID] INT NOT NULL,
    CONSTRAINT [PK_tbl_InventoryMovementType] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryNotification] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UnreadIncidences] INT NOT NULL,
    [col_LastIncidentDate] DATETIME NOT NULL,
    [col_TotalIncidences] INT NOT NULL,
    [col_Type] INT NOT NULL,
    [col_InventoryUnitID] INT NULL,
    [col_Notification] NVARCHAR(300) NOT NULL,
    CONSTRAINT [PK_tbl_InventoryNotification] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryOrderDelivery] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_OrderID] INT NULL,
    [col_Date] DATETIME NOT NULL,
    [col_Memo] NVARCHAR(MAX) NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_InventoryOrderDelivery] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryOrderDeliveryDetail] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_DeliveryID] INT NOT NULL,
    [col_InventoryPurchaseOrderDetailID] INT NOT NULL,
    [col_QuantityReceived] INT NOT NULL,
    [col_Memo] NVARCHAR(50) NULL,
    CONSTRAINT [PK_tbl_InventoryOrderDeliveryDetail] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryProcessedBill] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_BillID] INT NOT NULL,
    [col_IsPrinted] BIT NOT NULL,
    [col_Date] DATETIME NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_InventoryProcessedBill] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryPurchaseOrder] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_OrderBarcode] NVARCHAR(500) NULL,
    [col_SupplierID] INT NOT NULL,
    [col_AccountClientID] INT NOT NULL,
    [col_LocationDestinationID] INT NOT NULL DEFAULT (0),
    [col_CreatedDate] DATETIME NULL,
    [col_ApprovedDate] DATETIME NULL,
    [col_SupplierConfirmedDate] DATETIME NULL,
    [col_SentDate] DATETIME NULL,
    [col_SentBy] NVARCHAR(10) NULL,
    [col_SupplierInvoiceNo] NVARCHAR(250) NULL,
    [col_Memo] NVARCHAR(MAX) NULL,
    [col_Terms] NVARCHAR(50) NULL,
    [col_ExpectedDate] DATETIME NULL,
    [col_OrderTotal] DECIMAL(18,2) NULL,
    [col_ApprovedByID] INT NULL,
    [col_UserID] INT NULL,
    [col_OrderPrefix] NVARCHAR(10) NOT NULL DEFAULT N'',
    [col_OrderYear] INT NULL,
    [col_OrderNo] INT NULL,
    [col_Currency] NVARCHAR(3) NULL,
    [col_OrderNoDisplayed] VARCHAR(152) NULL,
    [col_Status] INT NOT NULL DEFAULT (0),
    [col_ShipViaID] INT NULL,
    [col_WarehouseID] INT NULL,
    [col_Date] DATETIME NOT NULL DEFAULT GETDATE(),
    [col_PONumber] NVARCHAR(50) NOT NULL DEFAULT N'',
    [col_ShipToAddress] NVARCHAR(500) NOT NULL DEFAULT N'',
    [col_SupplierNameAndAddress] NVARCHAR(500) NOT NULL DEFAULT N'',
    [col_TermsID] INT NOT NULL DEFAULT (0),
    [col_TermsText] NVARCHAR(200) NOT NULL DEFAULT N'',
    [col_PrintLanguageID] INT NOT NULL DEFAULT (0),
    [col_SentViaID] INT NOT NULL DEFAULT (0),
    [col_ResponsibleUserID] INT NOT NULL DEFAULT (0),
    [col_VatTotal] MONEY NOT NULL DEFAULT (0),
    [col_OrderTotalExVat] MONEY NOT NULL DEFAULT (0),
    [col_ApplicableDiscountRate] DECIMAL(3,1) NOT NULL DEFAULT (0),
    [col_DiscountTotal] MONEY NOT NULL DEFAULT (0),
    [col_TransportCharges] MONEY NOT NULL DEFAULT (0),
    [col_HandlingCharges] MONEY NOT NULL DEFAULT (0),
    CONSTRAINT [PK_tbl_InventoryPurchaseOrder] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryPurchaseOrderDetail] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_OrderID] INT NOT NULL,
    [col_InventoryUnitID] INT NOT NULL,
    [col_Memo] NVARCHAR(250) NULL,
    [col_Quantity] INT NOT NULL,
    [col_ListPrice] DECIMAL(18,2) NOT NULL,
    [col_DiscountPercentage] DECIMAL(4,2) NULL,
    [col_DiscountAmount] DECIMAL(18,2) NULL,
    [col_PriceTotal] DECIMAL(18,2) NOT NULL,
    CONSTRAINT [PK_tbl_InventoryPurchaseOrderDetail] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryPurchaseOrderDetails] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_PurchaseOrderID] INT NOT NULL,
    [col_ItemID] INT NOT NULL,
    [col_PartNo] NVARCHAR(100) NOT NULL,
    [col_ItemName] NVARCHAR(250) NOT NULL,
    [col_Quantity] DECIMAL(7,1) NOT NULL,
    [col_UnitPrice] MONEY NOT NULL,
    [col_TaxGroupID] INT NOT NULL,
    [col_DiscountRate] DECIMAL(3,1) NOT NULL,
    [col_DiscountAmount] MONEY NOT NULL,
    [col_VatAmount] MONEY NOT NULL,
    [col_ItemTotal] MONEY NOT NULL,
    [col_ReceivedQuantity] DECIMAL(7,1) NULL,
    [col_IsFulfilled] BIT NOT NULL,
    [col_UserID] INT NOT NULL,
    [col_InventoryUnitID] INT NULL,
    CONSTRAINT [PK_tbl_InventoryPurchaseOrderDetails] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventorySettingsByAccountingEntity] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AccountingEntityID] INT NOT NULL,
    [col_InventoryMethodID] INT NOT NULL,
    [col_Perpetual] BIT NOT NULL,
    [col_UserID] INT NOT NULL,
    CONSTRAINT [PK_tbl_InventorySettingsByAccountingEntity] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventorySettingsCalculationMethod] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Method] NVARCHAR(50) NOT NULL,
    [col_UserID] INT NOT NULL,
    CONSTRAINT [PK_tbl_InventorySettingsCalculationMethod] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryShippingType] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ShipVia] NVARCHAR(50) NOT NULL,
    [col_UserID] INT NOT NULL,
    CONSTRAINT [PK_tbl_InventoryShippingType] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryStockCount] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AccountClientID] INT NOT NULL,
    [col_InventoryLocationID] INT NOT NULL,
    [col_DateStarted] DATETIME NOT NULL,
    [col_DateCompleted] DATETIME NULL,
    [col_CreatedByUserID] INT NOT NULL,
    [col_AuthorizedByUserID] INT NULL,
    [col_DocumentID] INT NOT NULL,
    CONSTRAINT [PK_tbl_InventoryStockCount] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryStockCountItem] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_InventoryStockCountID] INT NOT NULL,
    [col_IsCorrect] BIT NOT NULL,
    [col_InventoryUnitID] INT NOT NULL,
    [col_InventoryStorageID] INT NOT NULL,
    [col_Barcode] NVARCHAR(50) NOT NULL,
    [col_TheoreticalCount] INT NOT NULL,
    [col_RealCount] INT NULL,
    [col_UDate] DATETIME NULL,
    [col_CountedByUserID] INT NULL,
    [col_TheoreticalStockValue] MONEY NULL,
    [col_RealStockValue] MONEY NULL,
    [col_Submitted] BIT NOT NULL,
    CONSTRAINT [PK_tbl_InventoryStockCountItem] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryStockLevel] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_InventoryUnitID] INT NOT NULL,
    [col_InventoryLocationID] INT NOT NULL,
    [col_CurrentStock] INT NOT NULL,
    CONSTRAINT [PK_tbl_InventoryStockLevel] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventorySupplier] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Name] NVARCHAR(50) NOT NULL,
    [col_PurchasingUrl] NVARCHAR(MAX) NULL,
    [col_PreferredSupplierStatus] BIT NOT NULL,
    [col_Address] NVARCHAR(250) NULL,
    [col_PostalCode] INT NULL,
    [col_Active] BIT NOT NULL,
    [col_UserID] INT NULL,
    [col_ServiceKey] NVARCHAR(200) NULL,
    [col_OldRefID] NCHAR(10) NULL,
    CONSTRAINT [PK_tbl_InventorySupplier] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventorySupplierContact] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_SupplierID] INT NOT NULL,
    [col_ContactTypeID] INT NOT NULL,
    [col_ContactValue] NVARCHAR(100) NOT NULL,
    [col_IsUsingSMS] BIT NOT NULL,
    [col_Comment] NVARCHAR(250) NULL,
    CONSTRAINT [PK_tbl_InventorySupplierContact] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventorySupplierItem] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_IsDefaultSaleItem] BIT NOT NULL,
    [col_InventoryItemID] INT NOT NULL,
    [col_SaleItemID] INT NOT NULL,
    [col_UserID] INT NOT NULL,
    CONSTRAINT [PK_tbl_InventorySupplierItem] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryType] (
    [col_ID] INT NOT NULL,
    [col_InventoryType] NVARCHAR(50) NOT NULL,
    [col_UserID] INT NOT NULL,
    CONSTRAINT [PK_tbl_InventoryType] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryUnit] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Active] BIT NOT NULL,
    [col_BarCode] NVARCHAR(50) NOT NULL,
    [col_Name] NVARCHAR(50) NOT NULL,
    [col_Description] NVARCHAR(100) NULL,
    [col_PriceJournalID] INT NULL,
    [col_UserID] INT NULL,
    [col_ProcureItem] BIT NULL,
    [col_IsPriceJournalUnit] BIT NULL,
    [col_AssembledItem] INT NULL,
    [col_MetricSystemUnitID] INT NOT NULL,
    [col_MinProcurableQuantity] INT NULL,
    [col_IsProcurablePacked] BIT NOT NULL,
    [col_IsPerishable] BIT NOT NULL,
    [col_TrackLevels] BIT NOT NULL,
    [col_AccountClientID] INT NOT NULL,
    CONSTRAINT [PK_tbl_InventoryUnit] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryUnitLocalPermission] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_InventoryUnitID] INT NOT NULL,
    [col_DepartmentID] INT NULL,
    [col_UserID] INT NOT NULL,
    [col_Active] BIT NOT NULL,
    [col_InventoryStorageOutID] INT NOT NULL,
    [col_InventoryStorageInID] INT NOT NULL,
    CONSTRAINT [PK_tbl_InventoryUnitLocalPermission] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryUnitLocationDefaultLevel] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_InventoryUnitID] INT NOT NULL,
    [col_InventoryLocationID] INT NOT NULL,
    [col_MaxLevel] INT NOT NULL,
    [col_MinLevel] INT NOT NULL,
    [col_UserID] INT NOT NULL,
    CONSTRAINT [PK_tbl_InventoryUnitLocationDefaultLevel] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryWarehouse] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Name] NVARCHAR(150) NOT NULL,
    [col_Address] NVARCHAR(500) NOT NULL,
    [col_ResponsibleUserID] INT NULL,
    [col_UserID] INT NOT NULL,
    [col_AccountingEntityID] INT NOT NULL,
    [col_IsDefaultSaleStore] BIT NOT NULL,
    [col_IsDefaultReturnStore] BIT NOT NULL,
    [col_PostalCode] INT NOT NULL,
    CONSTRAINT [PK_tbl_InventoryWarehouse] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_InventoryWarehouseShelf] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_WarehouseID] INT NOT NULL,
    [col_Location] NVARCHAR(50) NOT NULL,
    [col_Row] NVARCHAR(5) NULL,
    [col_Column] NVARCHAR(5) NULL,
    [col_Level] NVARCHAR(5) NULL,
    [col_UserID] INT NOT NULL,
    CONSTRAINT [PK_tbl_InventoryWarehouseShelf] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Journal] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AnimalID] INT NOT NULL,
    [col_DepartmentID] INT NOT NULL,
    [col_ReferralAddressID] INT NULL,
    [col_ResponsibleUserID] INT NULL,
    [col_StatusID] INT NOT NULL,
    [col_UserID] INT NOT NULL,
    [col_Date] DATETIME NULL,
    [col_IsJournalLocked] INT NULL,
    [col_JournalNo] INT NULL,
    [col_JournalPrefix] NVARCHAR(10) NULL,
    [col_JournalYear] INT NULL,
    [col_LeaveDate] DATETIME NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_Student] NVARCHAR(50) NULL,
    [col_UDate] DATETIME NOT NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_VisitID] INT NULL,
    [col_PatientId] NVARCHAR(50) NULL,
    [col_PatientVisit] INT NULL,
    [col_ConfirmedAnimalIdentity] INT NULL,
    [col_HerdCount] INT NULL,
    [col_JournalNoDisplay] VARCHAR(152) NULL,
    [col_GUID] UNIQUEIDENTIFIER NULL,
    [col_ActiveEOCRateID] INT NULL,
    CONSTRAINT [PK_tbl_Journal] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_JournalAnamnesis] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_JournalID] INT NOT NULL,
    [col_ResponsibleUserID] INT NULL,
    [col_UserID] INT NOT NULL,
    [col_Comment] NVARCHAR(MAX) NOT NULL,
    [col_Date] DATETIME NOT NULL,
    [col_DepartmentID] INT NOT NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_IsPending] BIT NULL,
    [col_CommentRTF] NVARCHAR(MAX) NULL,
    [col_Pending] BIT NULL,
    [col_GUID] UNIQUEIDENTIFIER NULL,
    [col_CreatedByID] INT NOT NULL,
    CONSTRAINT [PK_tbl_JournalAnamnesis] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_JournalAttachment] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_JournalAttachmentTypeID] INT NULL,
    [col_ResponsibleUserID] INT NULL,
    [col_JournalID] INT NULL,
    [col_CollectionJournalTypeEnumID] INT NULL,
    [col_Comment] NVARCHAR(100) NULL,
    [col_EventName] NVARCHAR(100) NULL,
    [col_FrmID] INT NULL,
    [col_JournalAttachmentParentID] INT NULL,
    [col_RefID] INT NULL,
    [col_Text] NVARCHAR(100) NULL,
    [col_UserID] INT NULL,
    [col_RDate] DATETIME NULL,
    [col_WsTransferID] INT NULL,
    CONSTRAINT [PK_tbl_JournalAttachment] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_JournalAttachmentType] (
    [col_ID] INT NOT NULL,
    [col_GroupJournalHelpID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_VarFormID] INT NULL,
    [col_ReportLayoutID] INT NULL,
    [col_FrmName] NVARCHAR(50) NULL,
    [col_pvRef] NVARCHAR(200) NOT NULL,
    [col_TableName] NVARCHAR(50) NULL,
    [col_Text] NVARCHAR(200) NOT NULL,
    [col_AttachmentTemplateID] INT NULL,
    CONSTRAINT [PK_tbl_JournalAttachmentType] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_JournalAttachmentTypeReportDefinitions] (
    [col_Id] INT IDENTITY(1,1) NOT NULL,
    [col_JournalAttachmentTypeId] INT NOT NULL,
    [col_SqlExpression] NVARCHAR(MAX) NOT NULL,
    [col_GenerateAs] INT NOT NULL,
    [col_LanguageCode] NVARCHAR(5) NOT NULL,
    [col_UserID] INT NULL,
    [co_NormalValueField] NVARCHAR(50) NULL,
    [col_NormalReferenceValueHighField] NVARCHAR(50) NULL,
    [col_NormalReferenceValueLowField] NVARCHAR(50) NULL,
    [col_NormalReferenceValueExtremeHighField] NVARCHAR(50) NULL,
    [col_NormalReferenceValueExtremeLowField] NVARCHAR(50) NULL,
    [col_ColumnWidths] NCHAR(10) NULL,
    CONSTRAINT [PK_tbl_JournalAttachmentTypeReportDefinitions] PRIMARY KEY ([col_Id])
)
GO

CREATE TABLE [dbo].[tbl_JournalAttachmentTypeTranslation] (
    [col_ID] INT NOT NULL,
    [col_LanguageCode] NVARCHAR(5) NOT NULL,
    [col_refID] INT NOT NULL,
    [col_Name] NVARCHAR(50) NOT NULL,
    [col_UserID] INT NOT NULL,
    [col_Description] NVARCHAR(250) NULL,
    [col_Active] BIT NOT NULL,
    CONSTRAINT [PK_tbl_JournalAttachmentTypeTranslation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_JournalCurrentControlLayout] (
    [col_Id] INT NOT NULL,
    [col_NodeId] INT NOT NULL,
    [col_ContentPane] NVARCHAR(250) NOT NULL,
    [col_ContentControl] NVARCHAR(250) NOT NULL,
    [col_StartupParams] NVARCHAR(250) NULL,
    [col_UserId] INT NOT NULL,
    CONSTRAINT [PK_tbl_JournalCurrentControlLayout] PRIMARY KEY ([col_Id])
)
GO

CREATE TABLE [dbo].[tbl_JournalDiagnosis] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_JournalID] INT NOT NULL,
    [col_ResponsibleUserID] INT NOT NULL,
    [col_UserID] INT NOT NULL,
    [col_Code] NVARCHAR(50) NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_Date] DATETIME NOT NULL,
    [col_DepartmentID] INT NOT NULL,
    [col_OrganLocation] NVARCHAR(70) NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_SkilledDiagnosis] NVARCHAR(1000) NOT NULL,
    [col_SentSDB] DATETIME NULL,
    [col_TreatmentCode] NVARCHAR(10) NULL,
    [col_Batch] BIT NULL,
    [col_GUID] UNIQUEIDENTIFIER NULL,
    [col_PyramidionRegID] INT NULL,
    [col_ReportingDate] DATETIME NULL,
    CONSTRAINT [PK_tbl_JournalDiagnosis] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_JournalDiagnosisLocation] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_JournalDiagnosisID] INT NOT NULL,
    [col_Code] NVARCHAR(50) NOT NULL,
    [col_Name] NVARCHAR(200) NOT NULL,
    [col_Type] INT NOT NULL,
    CONSTRAINT [PK_tbl_JournalDiagnosisLocation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_JournalFreeText] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_JournalID] INT NOT NULL,
    [col_ResponsibleUserID] INT NULL,
    [col_UserID] INT NOT NULL,
    [col_Date] DATETIME NOT NULL,
    [col_DepartmentID] INT NOT NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_IsPending] BIT NOT NULL,
    [col_Content] NVARCHAR(MAX) NULL,
    [col_FreeTextTypeID] INT NOT NULL,
    [col_CreatedByID] INT NOT NULL,
    CONSTRAINT [PK_tbl_JournalFreeText] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_JournalFreetextType] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_FreetextType] NVARCHAR(250) NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_JournalFreetextType] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_JournalInvestigate] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_JournalID] INT NOT NULL,
    [col_ResponsibleUserID] INT NOT NULL,
    [col_UserID] INT NOT NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_Date] DATETIME NOT NULL,
    [col_DepartmentID] INT NOT NULL,
    [col_InvestigateType] NVARCHAR(100) NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_Value] NVARCHAR(100) NULL,
    [col_PriceCode] NVARCHAR(15) NULL,
    [col_IsPending] BIT NULL,
    [col_CommentRTF] NVARCHAR(MAX) NULL,
    [col_Pending] BIT NULL,
    [col_GUID] UNIQUEIDENTIFIER NULL,
    [col_CreatedByID] INT NOT NULL,
    CONSTRAINT [PK_tbl_JournalInvestigate] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_JournalMedicine] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_JournalID] INT NOT NULL,
    [col_PrescriptionID] INT NULL,
    [col_ResponsibleUserID] INT NOT NULL,
    [col_UserID] INT NOT NULL,
    [col_CollectionJournalTypeEnumID] INT NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_Date] DATETIME NOT NULL,
    [col_DepartmentID] INT NOT NULL,
    [col_DosageUnit] NVARCHAR(50) NULL,
    [col_Instructions] NVARCHAR(MAX) NULL,
    [col_IsEdited] INT NOT NULL,
    [col_IsPrescription] INT NOT NULL,
    [col_MedicineAdmin] NVARCHAR(50) NULL,
    [col_MedicineName] NVARCHAR(100) NOT NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_RefID] INT NULL,
    [col_Reit] INT NULL,
    [col_SentSDB] DATETIME NULL,
    [col_ExpInterval] NVARCHAR(50) NULL,
    [col_StopDate] DATETIME NULL,
    [col_MedicinePreparation] NVARCHAR(100) NULL,
    [col_RecommendedDosageFrom] DECIMAL(18,5) NULL,
    [col_RecommendedDosageTo] DECIMAL(18,5) NULL,
    [col_RecommendedInterval1] INT NULL,
    [col_RecommendedInterval2] INT NULL,
    [col_NumberOfPackages] DECIMAL(18,5) NULL,
    [col_CalculatedDosage1] NVARCHAR(50) NULL,
    [col_CalculatedDosage2] NVARCHAR(50) NULL,
    [col_Dosage1] DECIMAL(18,5) NULL,
    [col_Dosage2] DECIMAL(18,5) NULL,
    [col_Dosage3] DECIMAL(18,5) NULL,
    [col_MedicineIntervalEnumID1] INT NULL,
    [col_MedicineIntervalEnumID2] INT NULL,
    [col_MedicineIntervalEnumID3] INT NULL,
    [col_NumberOfDays1] NVARCHAR(50) NULL,
    [col_NumberOfDays2] NVARCHAR(50) NULL,
    [col_NumberOfDays3] NVARCHAR(50) NULL,
    [col_No] NVARCHAR(50) NULL,
    [col_MedicineBrandIdentity] NVARCHAR(50) NULL,
    [col_AdministratedByEnumID] INT NULL,
    [col_AdministrationReasonEnumID] INT NULL,
    [col_LastTreatmentDate] DATETIME NULL,
    [col_MedicineWithdrawalPeriodSlaughtering] INT NULL,
    [col_MedicineWPSlaughteringUnitEnumID] INT NULL,
    [col_MedicineWithdrawalPeriodProducts] INT NULL,
    [col_MedicineWPProductsUnitEnumID] INT NULL,
    [col_MedicineWithdrawalPeriodCompetition] INT NULL,
    [col_MedicineWPCompetitionUnitEnumID] INT NULL,
    [col_ProductNumber] NVARCHAR(50) NULL,
    [col_MedicinePackageType] NVARCHAR(100) NULL,
    [col_DHPVisitID] INT NULL,
    [col_SentDHP] DATETIME NULL,
    [col_SentMt] DATETIME NULL,
    [col_MedicineStrength] DECIMAL(18,5) NULL,
    [col_MedicineStrengthUnit] NVARCHAR(50) NULL,
    [col_ExpIntervalTimeSpan] INT NULL,
    [col_NPLPackIdentity] NVARCHAR(50) NULL,
    [col_IsWithdrawalPeriodLifetime] BIT NULL,
    [col_UserInstruction] NVARCHAR(MAX) NULL,
    [col_DeliveredVia] NVARCHAR(100) NULL,
    [col_DeliveredDate] DATETIME NULL,
    [col_IsLicensed] BIT NOT NULL,
    [col_TotalAmount] DECIMAL(8,2) NULL,
    [col_TotalAmountUnit] NVARCHAR(25) NULL,
    [col_LicenceNo] NVARCHAR(50) NULL,
    [col_LicensedPharmacyNo] NVARCHAR(50) NULL,
    [col_LicensedPharmacyName] NVARCHAR(70) NULL,
    [col_AdministeredByUserID] INT NULL,
    [col_AdministeredDate] DATETIME NULL,
    [col_PackageContentAmount] INT NULL,
    [col_GUID] UNIQUEIDENTIFIER NULL,
    [col_CreatedByID] INT NOT NULL,
    [col_MedicineAdminID] INT NULL,
    [col_LatestRequestValue] INT NULL,
    [col_LatestRequestType] INT NULL,
    [col_JournalDiagnosisID] INT NULL,
    [col_PrescriptionGroupID] INT NULL,
    [col_TreatmentsPerDay] INT NULL,
    [col_DosePer] NVARCHAR(20) NULL,
    [col_LatestWithdrawalDate] DATETIME NULL,
    [col_InstructionForPrescription] INT NULL,
    CONSTRAINT [PK_tbl_JournalMedicine] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_JournalPriceClinicFactor] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_PriceJournalID] INT NOT NULL,
    [col_ClinicID] INT NOT NULL,
    [col_PriceFactor] DECIMAL(18,4) NOT NULL,
    [col_UDate] DATETIME NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_JournalPriceClinicFactor] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_JournalSectionType] (
    [col_Id] INT IDENTITY(1,1) NOT NULL,
    [col_SectionName] NVARCHAR(50) NOT NULL,
    [col_AssociatedTable] NVARCHAR(50) NULL,
    [col_UserId] INT NULL,
    CONSTRAINT [PK_tbl_JournalSectionType] PRIMARY KEY ([col_Id])
)
GO

CREATE TABLE [dbo].[tbl_JournalStatus] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_pvRef] NVARCHAR(50) NULL,
    [col_StatusTypeEnumID] INT NULL,
    [col_Color] INT NULL,
    CONSTRAINT [PK_tbl_JournalStatus] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_JournalStatusTranslation] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_LanguageCode] NVARCHAR(5) NOT NULL,
    [col_refID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_Status] NVARCHAR(50) NOT NULL,
    CONSTRAINT [PK_tbl_JournalStatusTranslation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_JournalStdText] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_StdText] NVARCHAR(1000) NOT NULL,
    [col_TypeEnumID] INT NOT NULL,
    [col_VetStreamUrl] NVARCHAR(200) NULL,
    CONSTRAINT [PK_tbl_JournalStdText] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_JournalStructureAttachmentType] (
    [col_Id] INT IDENTITY(1,1) NOT NULL,
    [col_JournalStructureNodeId] INT NOT NULL,
    [col_JournalAttachmentTypeId] INT NOT NULL,
    [col_UserId] INT NOT NULL,
    [col_Docking] INT NULL,
    CONSTRAINT [PK_tbl_JournalStructureAttachmentType] PRIMARY KEY ([col_JournalStructureNodeId], [col_JournalAttachmentTypeId])
)
GO

CREATE TABLE [dbo].[tbl_JournalStructureDepartment] (
    [col_Id] INT IDENTITY(1,1) NOT NULL,
    [col_DepartmentId] INT NOT NULL,
    [col_JournalSchemaNodeId] INT NOT NULL,
    [col_UserId] INT NOT NULL,
    CONSTRAINT [PK_tbl_JournalStructureDepartment] PRIMARY KEY ([col_Id])
)
GO

CREATE TABLE [dbo].[tbl_JournalStructureNode] (
    [col_Id] INT IDENTITY(1,1) NOT NULL,
    [col_ParentId] INT NULL,
    [col_Caption] NVARCHAR(50) NOT NULL,
    [col_HasReportHeader] BIT NOT NULL,
    [col_ReportHeader] NVARCHAR(250) NULL,
    [col_JournalSectionTypeId] INT NULL,
    [col_UserId] INT NOT NULL,
    [col_SchemaId] INT NOT NULL,
    [col_ShowSubItemsAs] INT NOT NULL,
    [col_SortIndex] INT NOT NULL,
    [col_FreetextTypeId] INT NULL,
    CONSTRAINT [PK_tbl_JournalStructureNode] PRIMARY KEY ([col_Id])
)
GO

CREATE TABLE [dbo].[tbl_JournalStructureNodeRTFTemplateFolders] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_StructureNodeID] INT NOT NULL,
    [col_RTFTemplateMetaDataFolderID] INT NOT NULL,
    [col_UserID] INT NOT NULL,
    CONSTRAINT [PK_tbl_JournalStructureNodeRTFTemplateFolders] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_JournalStructureSchema] (
    [col_Id] INT IDENTITY(1,1) NOT NULL,
    [col_SchemaName] NVARCHAR(50) NOT NULL,
    [col_UserId] INT NOT NULL,
    [col_ShowRecordCountOnNodes] INT NOT NULL,
    CONSTRAINT [PK_tbl_JournalStructureSchema] PRIMARY KEY ([col_Id])
)
GO

CREATE TABLE [dbo].[tbl_JournalSummary] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AddressID] INT NOT NULL,
    [col_JournalAttachmentID] INT NULL,
    [col_JournalID] INT NOT NULL,
    [col_ResponsibleUserID] INT NOT NULL,
    [col_StatusEnumID] INT NULL,
    [col_UserID] INT NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_Date] DATETIME NOT NULL,
    [col_DepartmentID] INT NOT NULL,
    [col_JournalSummary] NVARCHAR(MAX) NULL,
    [col_PrintedDate] DATETIME NULL,
    [col_AddressFillTypeEnumID] INT NOT NULL,
    [col_Attention] NVARCHAR(200) NULL,
    [col_JournalSummaryRtf] NVARCHAR(MAX) NULL,
    CONSTRAINT [PK_tbl_JournalSummary] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_JournalTreatment] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_JournalID] INT NOT NULL,
    [col_ResponsibleUserID] INT NOT NULL,
    [col_UserID] INT NOT NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_Date] DATETIME NOT NULL,
    [col_DepartmentID] INT NOT NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_TreatmentType] NVARCHAR(100) NULL,
    [col_PriceCode] NVARCHAR(15) NULL,
    [col_IsPending] BIT NULL,
    [col_CommentRTF] NVARCHAR(MAX) NULL,
    [col_Pending] BIT NULL,
    [col_GUID] UNIQUEIDENTIFIER NULL,
    [col_CreatedByID] INT NOT NULL,
    CONSTRAINT [PK_tbl_JournalTreatment] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_KnowledgeBase] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ParentID] INT NULL,
    [col_ResponsibleUserID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_Date] DATETIME NOT NULL,
    [col_Title] NVARCHAR(50) NOT NULL,
    [col_Text] NVARCHAR(MAX) NULL,
    [col_RTFText] NVARCHAR(MAX) NULL,
    [col_IsFolder] BIT NOT NULL,
    [col_SortOrdinal] INT NOT NULL,
    CONSTRAINT [PK_tbl_KnowledgeBase] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Lab] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_LabName] NVARCHAR(100) NOT NULL,
    [col_IsInternal] BIT NOT NULL,
    [col_OrderFormName] NVARCHAR(100) NULL,
    [col_UserID] INT NULL,
    [col_AddressID] INT NULL,
    [col_SortIndex] DECIMAL(28,22) NOT NULL,
    CONSTRAINT [PK_tbl_Lab] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_LabAnalysis] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AnalysisName] NVARCHAR(100) NOT NULL,
    [col_LabSampleTypeID] INT NOT NULL,
    [col_PriceJournalID] INT NULL,
    [col_Number] DECIMAL(18,10) NULL,
    [col_PriceAdjustFee] DECIMAL(18,10) NULL,
    [col_PriceAdjustMedicine] DECIMAL(18,10) NULL,
    [col_PriceAdjustEquipment] DECIMAL(18,10) NULL,
    [col_HelpText] NVARCHAR(MAX) NULL,
    [col_UserID] INT NULL,
    [col_SortIndex] DECIMAL(28,22) NOT NULL,
    CONSTRAINT [PK_tbl_LabAnalysis] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_LabAnalysisAvailable] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_LabID] INT NOT NULL,
    [col_LabAnalysisID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_SortIndex] DECIMAL(28,22) NOT NULL,
    CONSTRAINT [PK_tbl_LabAnalysisAvailable] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_LabAnalysisProfile] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_LabAnalysisID] INT NOT NULL,
    [col_LabProfileID] INT NOT NULL,
    [col_SortIndex] DECIMAL(28,22) NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_LabAnalysisProfile] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_LabAnalysisReferenceValue] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_LabAnalysisID] INT NOT NULL,
    [col_AnimalSpeciesID] INT NOT NULL,
    [col_ReferenceValueLow] DECIMAL(18,5) NULL,
    [col_ReferenceValueHigh] DECIMAL(18,5) NULL,
    [col_UnitID] INT NOT NULL,
    [col_ReferenceSignEnumID] INT NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_LabAnalysisReferenceValue] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_LabBasicCharge] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_LabID] INT NOT NULL,
    [col_PriceJournalID] INT NOT NULL,
    [col_LabSampleTypeID] INT NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_LabBasicCharge] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_LabConfigurationWS] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Content] NVARCHAR(MAX) NOT NULL,
    [col_Timestamp] ROWVERSION NOT NULL,
    [col_RDate] DATETIME NULL,
    [col_UDate] DATETIME NULL,
    [col_UserID] INT NULL,
    [col_DepartmentID] INT NULL,
    [col_IsActive] BIT NULL,
    CONSTRAINT [PK_tbl_LabConfigurationWS] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_LabDepartment] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_DepartmentID] INT NOT NULL,
    [col_LabID] INT NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_LabDepartment] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_LabDevice] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_LabDevice] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_LabOrder] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_OrderedByUserID] INT NULL,
    [col_LabID] INT NULL,
    [col_StatusEnumID] INT NULL,
    CONSTRAINT [PK_tbl_LabOrder] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_LabOrderSub] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_LabOrderID] INT NOT NULL,
    [col_LabProfileAnalysisName] NVARCHAR(100) NOT NULL,
    [col_ProfileAnalysisEnumID] INT NOT NULL,
    [col_ParentID] INT NULL,
    [col_UserID] INT NULL,
    [col_SampleType] NVARCHAR(100) NOT NULL,
    CONSTRAINT [PK_tbl_LabOrderSub] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_LabOrderSubWS] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_LabOrderID] INT NOT NULL,
    [col_LabProfileAnalysisName] NVARCHAR(100) NOT NULL,
    [col_ProfileAnalysisEnumID] INT NOT NULL,
    [col_ParentID] INT NULL,
    [col_UserID] INT NULL,
    [col_SampleType] NVARCHAR(100) NOT NULL,
    [col_LabProfileAnalysisOriginalName] NVARCHAR(100) NOT NULL,
    CONSTRAINT [PK_tbl_LabOrderSubWS] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_LabOrderWS] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_JournalAttachmentID] INT NOT NULL,
    [col_LabID] INT NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_SentDate] DATETIME NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_NumberOfItems] INT NULL,
    [col_OrderFormInstanceJournalAttachmentID] INT NULL,
    [col_UserID] INT NULL,
    [col_StatusEnumID] INT NOT NULL,
    [col_OrderedByUserID] INT NOT NULL,
    [col_LabLinkID] NVARCHAR(100) NULL,
    [col_EquipmentCode] NVARCHAR(100) NULL,
    [col_DepartmentID] INT NULL,
    CONSTRAINT [PK_tbl_LabOrderWS] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_LabPrice] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_LabLinkId] NVARCHAR(200) NOT NULL,
    [col_EquipmentCode] NVARCHAR(200) NOT NULL,
    [col_ProfileName] NVARCHAR(200) NULL,
    [col_AnalysisName] NVARCHAR(200) NULL,
    [col_PriceReferenceID] INT NOT NULL,
    [col_PricedBySum] BIT NULL,
    [col_DiscountAmount] MONEY NULL,
    [col_DiscountPercentage] DECIMAL(4,2) NULL,
    [col_UserID] INT NULL,
    [col_RDate] DATETIME NULL,
    [col_GroupName] NVARCHAR(200) NULL,
    CONSTRAINT [PK_tbl_LabPrice] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_LabProfile] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_LabID] INT NOT NULL,
    [col_ProfileName] NVARCHAR(100) NOT NULL,
    [col_SortIndex] DECIMAL(28,22) NOT NULL,
    [col_PriceJournalID] INT NULL,
    [col_Number] DECIMAL(18,10) NULL,
    [col_PriceAdjustFee] DECIMAL(18,10) NULL,
    [col_PriceAdjustMedicine] DECIMAL(18,10) NULL,
    [col_PriceAdjustEquipment] DECIMAL(18,10) NULL,
    [col_IsSingleAnalysesSelectable] BIT NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_LabProfile] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_LabProfileAnimalSpecies] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_LabProfileID] INT NOT NULL,
    [col_AnimalSpeciesID] INT NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_LabProfileAnimalSpecies] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_LabResult] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_LabOrderID] INT NOT NULL,
    [col_JournalAttachmentID] INT NOT NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_CalculatedLabResultStatusEnumID] INT NULL,
    [col_CalculatedAnswerDate] DATETIME NULL,
    [col_UserID] INT NULL,
    [col_ResponsibleUserID] INT NOT NULL,
    CONSTRAINT [PK_tbl_LabResult] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_LabResultSub] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_LabResultID] INT NOT NULL,
    [col_LabAnalysisName] NVARCHAR(100) NOT NULL,
    [col_Value] DECIMAL(18,5) NULL,
    [col_UnitID] INT NULL,
    [col_ValueText] NVARCHAR(100) NULL,
    [col_IsApproved] BIT NOT NULL,
    [col_LabInternalComment] NVARCHAR(MAX) NULL,
    [col_LabResultComment] NVARCHAR(MAX) NULL,
    [col_LabResultStatusEnumID] INT NULL,
    [col_AnswerDate] DATETIME NULL,
    [col_ReferenceValueLow] DECIMAL(18,5) NULL,
    [col_ReferenceValueHigh] DECIMAL(18,5) NULL,
    [col_ReferenceSignEnumID] INT NULL,
    [col_UserID] INT NULL,
    [col_SampleType] NVARCHAR(100) NOT NULL,
    CONSTRAINT [PK_tbl_LabResultSub] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_LabResultSubWS] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_LabResultID] INT NOT NULL,
    [col_LabAnalysisName] NVARCHAR(100) NOT NULL,
    [col_Value] DECIMAL(18,5) NULL,
    [col_UnitID] INT NULL,
    [col_ValueText] NVARCHAR(100) NULL,
    [col_IsApproved] BIT NOT NULL,
    [col_LabInternalComment] NVARCHAR(MAX) NULL,
    [col_LabResultComment] NVARCHAR(MAX) NULL,
    [col_LabResultStatusEnumID] INT NULL,
    [col_AnswerDate] DATETIME NULL,
    [col_ReferenceValueLow] DECIMAL(18,5) NULL,
    [col_ReferenceValueHigh] DECIMAL(18,5) NULL,
    [col_ReferenceSignEnumID] INT NULL,
    [col_UserID] INT NULL,
    [col_SampleType] NVARCHAR(100) NOT NULL,
    CONSTRAINT [PK_tbl_LabResultSubWS] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_LabResultWS] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ResponsibleUserID] INT NULL,
    [col_LabOrderID] INT NULL,
    [col_CalculatedLabResultStatusEnumID] INT NULL,
    CONSTRAINT [PK_tbl_LabResultWS] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_LabSampleType] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_LabSampleType] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_LabTypeDevice] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_DeviceCode] NVARCHAR(8) NULL,
    [col_DeviceName] NVARCHAR(50) NOT NULL,
    [col_DeviceSupplier] NVARCHAR(50) NOT NULL,
    CONSTRAINT [PK_tbl_LabTypeDevice] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_LockIndex] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_IndexNo] INT NOT NULL,
    [col_Interval] NVARCHAR(50) NOT NULL,
    [col_LanguageCode] NVARCHAR(50) NOT NULL,
    [col_TimeText1] NVARCHAR(50) NOT NULL,
    [col_TimeText2] NVARCHAR(50) NOT NULL,
    CONSTRAINT [PK_tbl_LockIndex] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_LoyaltyProviderRegistrationStatus] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_LoyaltyProviderID] INT NOT NULL,
    [col_RegistrationStatusType] INT NOT NULL,
    [col_RefID] INT NOT NULL,
    [col_Status] INT NOT NULL,
    [col_RDate] SMALLDATETIME NOT NULL,
    [col_StatusDescription] NVARCHAR(MAX) NULL,
    [col_SubscriptionUrl] NVARCHAR(MAX) NULL,
    CONSTRAINT [PK_tbl_LoyaltyProviderRegistrationStatus] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Macro] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_MainTableName] NVARCHAR(100) NOT NULL,
    [col_Definition] XML NOT NULL,
    [col_Name] NVARCHAR(250) NOT NULL,
    [col_Category] NVARCHAR(50) NULL,
    [col_SharedWithUsers] NVARCHAR(500) NULL,
    [col_SharedWithDepartments] NVARCHAR(500) NULL,
    [col_ForSpecies] NVARCHAR(500) NULL,
    [col_UserID] INT NOT NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_UDate] DATETIME NOT NULL,
    [col_Description] NVARCHAR(250) NULL,
    CONSTRAINT [PK_tbl_Macro] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MailMerge] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_CustomerID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_Address] NVARCHAR(50) NULL,
    [col_Animal] NVARCHAR(100) NULL,
    [col_City] NVARCHAR(50) NULL,
    [col_Email] NVARCHAR(100) NULL,
    [col_Owner] NVARCHAR(50) NOT NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_ZipCode] NVARCHAR(30) NULL,
    CONSTRAINT [PK_tbl_MailMerge] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MailMerge2] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Date] DATETIME NULL,
    [col_MailmergeDescription] NVARCHAR(100) NULL,
    [col_RichText] NVARCHAR(MAX) NULL,
    [col_SmsText] NVARCHAR(300) NULL,
    [col_SendMethodEnumID] INT NULL,
    [col_Comments] NVARCHAR(500) NULL,
    [col_UserID] INT NULL,
    [col_DepartmentID] INT NULL,
    CONSTRAINT [PK_tbl_MailMerge2] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MailMergeCustomer] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_MailMergeID] INT NULL,
    [col_CustomerID] INT NULL,
    [col_UsedSendMethodEnumID] DATETIME NULL,
    [col_DepartmentID] INT NULL,
    CONSTRAINT [PK_tbl_MailMergeCustomer] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MailMergeCustomer2] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_MailMergeID] INT NULL,
    [col_CustomerID] INT NULL,
    [col_AnimalID] INT NULL,
    [col_UsedSendMethodEnumID] INT NULL,
    [col_SentDate] DATETIME NULL,
    [col_DepartmentID] INT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_MailMergeCustomer2] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MailMergeCustomerSearch] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AnimalID] INT NULL,
    [col_CustomerID] INT NULL,
    [col_RosterAppointmentID] INT NULL,
    [col_JournalID] INT NULL,
    CONSTRAINT [PK_tbl_MailMergeCustomerSearch] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MailMergeSendMethod] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_SendMethod] NVARCHAR(100) NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_MailMergeSendMethod] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Media] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_Media] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Medicine] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_DepartmentID] INT NULL,
    [col_UserID] INT NULL,
    [col_Medicine] NVARCHAR(200) NULL,
    [col_MedicineBrandIdentity] NVARCHAR(50) NULL,
    [col_MedicineTypeID] INT NULL,
    [col_BillText] NVARCHAR(250) NULL,
    [col_UsedNormallyOnlyInPrescription] INT NULL,
    [col_UserInstruction] NVARCHAR(MAX) NULL,
    [col_MedicinePreparationID] INT NULL,
    [col_UDate] DATETIME NULL,
    [col_MedicineWithdrawalPeriodID] INT NULL,
    [col_MedicineProducerID] INT NULL,
    [col_MedicineATCID] INT NULL,
    [col_MedicineVaccineInfoID] INT NULL,
    [col_MedicinePrescriptionCategoryID] INT NULL,
    [col_MedicinePrescriptionDurationID] INT NULL,
    [col_MedicineSPCID] INT NULL,
    [col_Discontinued] BIT NULL,
    [col_DiscontinuedDate] DATETIME NULL,
    [col_IsAvailable] BIT NULL,
    [col_IsVetMedicine] BIT NULL,
    [col_Strength] DECIMAL(18,5) NULL,
    [col_StrengthUnit] NVARCHAR(200) NULL,
    [col_IsLicensed] BIT NOT NULL,
    [col_DosageUnit] NVARCHAR(50) NULL,
    [col_RDate] DATETIME NULL,
    [col_IsMedicine] BIT NOT NULL,
    [col_ShortName] NVARCHAR(50) NULL,
    [col_Manufacturer] NVARCHAR(200) NULL,
    [col_DosageUnitID] INT NULL,
    CONSTRAINT [PK_tbl_Medicine] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MedicineAdmin] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_PriceJournalID] INT NULL,
    [col_MedicineAdmin] NVARCHAR(50) NOT NULL,
    [col_Inactive] BIT NOT NULL,
    [col_DefaultChargeType] INT NOT NULL,
    CONSTRAINT [PK_tbl_MedicineAdmin] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MedicineATC] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_MedicineATCCode] NVARCHAR(25) NOT NULL,
    [col_MedicineATCName] NVARCHAR(250) NULL,
    CONSTRAINT [PK_tbl_MedicineATC] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MedicineDosage] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_MedicineID] INT NOT NULL,
    [col_AnimalSpeciesID] INT NULL,
    [col_DosageFrom] DECIMAL(18,5) NOT NULL,
    [col_DosageTo] DECIMAL(18,5) NULL,
    [col_MedicineUnitID] INT NULL,
    [col_IntervalFrom] DECIMAL(18,5) NULL,
    [col_IntervalTo] DECIMAL(18,5) NULL,
    [col_Instructions] NVARCHAR(MAX) NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_IsUpdatedByUser] INT NULL,
    [col_UDate] DATETIME NULL,
    [col_CalculateDosageByEnumID] INT NULL,
    [col_No] NVARCHAR(50) NULL,
    [col_IsProposal] BIT NULL,
    CONSTRAINT [PK_tbl_MedicineDosage] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MedicineMedicineSubstanceStrength] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_MedicineID] INT NOT NULL,
    [col_SubstanceOrder] INT NOT NULL,
    [col_MedicineSubstanceStrengthID] INT NOT NULL,
    CONSTRAINT [PK_tbl_MedicineMedicineSubstanceStrength] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MedicineOldData] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_OldMedicineID] INT NULL,
    [col_Medicine] NVARCHAR(100) NULL,
    [col_UsedNormallyOnlyInPrescription] INT NULL,
    [col_UserInstruction] NVARCHAR(MAX) NULL,
    [col_BillText] NVARCHAR(250) NULL,
    [col_No] NVARCHAR(50) NULL,
    [col_Instructions] NVARCHAR(MAX) NULL,
    [col_NewMedicineID] INT NULL,
    [col_NewMedicineName] NVARCHAR(100) NULL,
    [col_NewMedicinePreparation] NVARCHAR(75) NULL,
    [col_IsImported] INT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_MedicineOldData] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MedicineOldDosage] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_OldMedicineID] INT NULL,
    [col_AnimalSpeciesID] INT NULL,
    [col_Instructions] NVARCHAR(MAX) NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_MedicineOldDosage] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MedicineOldPrice] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_OldMedicineID] INT NULL,
    [col_PriceJournalID] INT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_MedicineOldPrice] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MedicinePackage] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_MedicineID] INT NOT NULL,
    [col_MedicinePackageTypeID] INT NULL,
    [col_Multiplier1] INT NULL,
    [col_Multiplier2] INT NULL,
    [col_PackageSize] REAL NOT NULL,
    [col_PrescriptionPrice] MONEY NULL,
    [col_PriceUnitEnumID] INT NULL,
    [col_ProductNumber] NVARCHAR(50) NULL,
    [col_MedicineUnitID] INT NULL,
    [col_Udate] DATETIME NULL,
    [col_IsUpdatedByUser] INT NULL,
    [col_PriceText] NVARCHAR(50) NULL,
    [col_PriceJournalID] INT NULL,
    [col_IsImported] INT NOT NULL,
    [col_IsDivisible] INT NULL,
    [col_Discontinued] BIT NULL,
    [col_DiscontinuedDate] DATETIME NULL,
    [col_IsAvailable] BIT NULL,
    [col_PackageBrandIdentity] NVARCHAR(100) NULL,
    [col_BarCode] NVARCHAR(50) NULL,
    [col_MarketingDate] DATETIME NULL,
    [col_TempDiscontinuedDate] DATETIME NULL,
    [col_PackageSPC] NVARCHAR(200) NULL,
    [col_PackageText] NVARCHAR(255) NULL,
    [col_CollectionJournalID] INT NULL,
    [col_MedicineAdminID] INT NULL,
    [col_DistributionUnit] INT NULL,
    [col_DefaultMedicineUnitID] INT NULL,
    [col_MedicinePackage] NVARCHAR(100) NULL,
    [col_OnUse] INT NULL,
    CONSTRAINT [PK_tbl_MedicinePackage] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MedicinePackageClinic] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_MedicinePackageID] INT NOT NULL,
    [col_ClinicID] INT NOT NULL,
    [col_UserID] INT NOT NULL,
    CONSTRAINT [PK_tbl_MedicinePackageClinic] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MedicinePackageType] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_PackageTypeDescription] NVARCHAR(50) NOT NULL,
    CONSTRAINT [PK_tbl_MedicinePackageType] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MedicinePreparation] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_MedicinePreparation] NVARCHAR(200) NOT NULL,
    [col_MedicinePreparationShort] NVARCHAR(75) NULL,
    [col_MedicineUnitID] INT NULL,
    CONSTRAINT [PK_tbl_MedicinePreparation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MedicinePrescriptionCategory] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_PrescriptionCategory] NVARCHAR(25) NOT NULL,
    CONSTRAINT [PK_tbl_MedicinePrescriptionCategory] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MedicinePrescriptionDuration] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_PrescriptionDuration] NVARCHAR(25) NOT NULL,
    [col_PrescriptionDurationText] NVARCHAR(100) NULL,
    CONSTRAINT [PK_tbl_MedicinePrescriptionDuration] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MedicinePrice] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_MedicineID] INT NOT NULL,
    [col_PriceJournalID] INT NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_MedicinePrice] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MedicineProducer] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_ProducerName] NVARCHAR(100) NOT NULL,
    CONSTRAINT [PK_tbl_MedicineProducer] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MedicineSPC] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_MedicineSPC] NVARCHAR(250) NULL,
    CONSTRAINT [PK_tbl_MedicineSPC] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MedicineSubstance] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_SubstanceIdentity] NVARCHAR(50) NOT NULL,
    [col_SubstanceName] NVARCHAR(1000) NULL,
    CONSTRAINT [PK_tbl_MedicineSubstance] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MedicineSubstanceRef] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_MedicineID] INT NOT NULL,
    [col_MedicineSubstanceID] INT NOT NULL,
    CONSTRAINT [PK_tbl_MedicineSubstanceRef] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MedicineSubstanceStrength] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_SubstanceStrengthIdentity] NVARCHAR(50) NULL,
    [col_MedicineSubstanceID] INT NOT NULL,
    [col_Strength] NVARCHAR(50) NOT NULL,
    [col_StrengthMedicineUnitID] INT NULL,
    [col_Naming] NVARCHAR(50) NULL,
    [col_NamingMedicineUnitID] INT NULL,
    [col_SubstanceRole] NVARCHAR(100) NULL,
    CONSTRAINT [PK_tbl_MedicineSubstanceStrength] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MedicineType] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_MedicineType] NVARCHAR(100) NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_MedicineType] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MedicineUnit] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_MedicineUnit] NVARCHAR(150) NOT NULL,
    [col_MedicineUnitTypeEnumID] INT NULL,
    CONSTRAINT [PK_tbl_MedicineUnit] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MedicineVaccineInfo] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_VaccineInfo] NVARCHAR(150) NOT NULL,
    CONSTRAINT [PK_tbl_MedicineVaccineInfo] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MedicineWithdrawalPeriod] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AnimalSpeciesID] INT NULL,
    [col_MedicineID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_WithdrawalPeriodTypeID] INT NOT NULL,
    [col_UDate] DATETIME NULL,
    [col_IsUserDefined] INT NULL,
    [col_TimeSpan] DECIMAL(18,2) NOT NULL,
    [col_TimeSpanUnitEnumID] INT NOT NULL,
    [col_WithdrawalComments] NVARCHAR(250) NULL,
    [col_IsLifeTime] BIT NOT NULL,
    [col_RDate] DATETIME NULL,
    CONSTRAINT [PK_tbl_MedicineWithdrawalPeriod] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MedicineWithdrawalPeriodType] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_WithdrawalPeriodTypeDescription] NVARCHAR(50) NOT NULL,
    [col_WithdrawalPeriodTypeText] NVARCHAR(MAX) NULL,
    [col_WithdrawalPeriodTypeInvoiceText] NVARCHAR(MAX) NULL,
    CONSTRAINT [PK_tbl_MedicineWithdrawalPeriodType] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MetricSystemDerivedUnit] (
    [col_ID] INT NOT NULL,
    [col_MetricSystemUnitID] INT NOT NULL,
    [col_IsSKU] BIT NOT NULL,
    [col_Ratio] INT NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_MetricSystemDerivedUnit] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MetricSystemDerivedUnitTranslation] (
    [col_ID] INT NOT NULL,
    [col_RefID] INT NOT NULL,
    [col_LanguageCode] NVARCHAR(5) NOT NULL,
    [col_Name] NVARCHAR(20) NOT NULL,
    [col_UserID] INT NULL,
    [col_Abreviation] NVARCHAR(10) NULL,
    CONSTRAINT [PK_tbl_MetricSystemDerivedUnitTranslation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MetricSystemUnit] (
    [col_ID] INT NOT NULL,
    [col_MeasurementTypeID] INT NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_MetricSystemUnit] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MetricSystemUnitTranslation] (
    [col_ID] INT NOT NULL,
    [col_RefID] INT NOT NULL,
    [col_LanguageCode] NVARCHAR(5) NOT NULL,
    [col_Name] NVARCHAR(20) NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_MetricSystemUnitTranslation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MyClinicLogin] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_CustomerID] INT NOT NULL,
    [col_PassWord] NVARCHAR(50) NOT NULL,
    [col_ExpiresTime] DATETIME NOT NULL,
    [col_CountryCode] NVARCHAR(50) NOT NULL,
    CONSTRAINT [PK_tbl_MyClinicLogin] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MyClinicStandardMessageReply] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_CodeWord] NVARCHAR(50) NOT NULL,
    [col_Info] NVARCHAR(MAX) NOT NULL,
    CONSTRAINT [PK_tbl_MyClinicStandardMessageReply] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_MyClinicStatistics] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_YearMonth] NVARCHAR(10) NOT NULL,
    [col_NumberOfLogins] INT NOT NULL,
    CONSTRAINT [PK_tbl_MyClinicStatistics] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Offer] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_CustomerID] INT NULL,
    [col_ResponsibleUserID] INT NULL,
    CONSTRAINT [PK_tbl_Offer] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_OfferBillSub] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_OfferBillSub] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_OfferMedicine] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_OfferMedicine] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_OfferSaleLine] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_OfferSaleLine] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_OpeningVetStd] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_OpeningVetStd] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Partner] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Name] NVARCHAR(100) NOT NULL,
    [col_DisplayName] NVARCHAR(100) NOT NULL,
    [col_Address] NVARCHAR(200) NULL,
    [col_Phone] NVARCHAR(20) NULL,
    [col_Email] NVARCHAR(100) NULL,
    [col_ServiceKey] NVARCHAR(200) NULL,
    [col_SupplierID] INT NULL,
    [col_UserID] INT NULL,
    [col_SalePriceMultiplier] DECIMAL(5,2) NULL,
    [col_RoundToClosestNine] BIT NULL,
    CONSTRAINT [PK_tbl_Partner] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_PartnerMessage] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_PartnerMessage] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_PartnerOrder] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_PartnerOrder] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_PartnerOrderInfo] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_PartnerOrderInfo] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_PartnerSub] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_PartnerID] INT NULL,
    CONSTRAINT [PK_tbl_PartnerSub] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_PaymentImport] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_PaymentImport] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_PaymentService] (
    [col_ID] INT NOT NULL,
    [col_Name] NVARCHAR(50) NULL,
    [col_SanimalisUserID] INT NULL,
    [col_Details] NVARCHAR(50) NULL,
    CONSTRAINT [PK_tbl_PaymentService] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_PaymentServiceImportLog] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_BillID] INT NOT NULL,
    [col_PaymentType] INT NOT NULL,
    [col_FeeType] NVARCHAR(50) NULL,
    [col_PayedAmount] MONEY NOT NULL,
    [col_FeeVatAmount] MONEY NOT NULL,
    [col_FeeAmount] MONEY NOT NULL,
    [col_ReconciliationDate] SMALLDATETIME NULL,
    [col_RDate] SMALLDATETIME NOT NULL,
    [col_BatchID] NVARCHAR(50) NOT NULL,
    [col_ImportStatus] INT NOT NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    CONSTRAINT [PK_tbl_PaymentServiceImportLog] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_PaymentServiceLog] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_PaymentServiceID] INT NULL,
    [col_OriginalBillID] INT NULL,
    [col_PaymentServiceBillID] INT NULL,
    [col_OrderID] NVARCHAR(50) NULL,
    [col_InvoiceID] NVARCHAR(50) NULL,
    [col_PaymentPlanID] NVARCHAR(50) NULL,
    [col_Amount] MONEY NULL,
    [col_IsCredit] BIT NULL,
    [col_IsPayed] BIT NULL,
    [col_PayedAmount] MONEY NULL,
    [col_PaymentDate] SMALLDATETIME NULL,
    [col_CreatedDate] SMALLDATETIME NULL,
    [col_UserID] INT NULL,
    [col_PaymentServiceBillType] INT NULL,
    [col_Status] INT NULL,
    CONSTRAINT [PK_tbl_PaymentServiceLog] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_PaymentServiceSettings] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_PaymentServiceID] INT NOT NULL,
    [col_AccountClientID] INT NOT NULL,
    [col_Settings] XML NOT NULL,
    CONSTRAINT [PK_tbl_PaymentServiceSettings] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_PayTerminalAdminLog] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_PayTerminalAdminLog] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_PayTerminalTransactionLog] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_BillSubID] INT NULL,
    CONSTRAINT [PK_tbl_PayTerminalTransactionLog] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_PensionBooking] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_PensionBooking] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_PensionJournal] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_PensionJournal] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_PentionEMailTemp] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_PentionEMailTemp] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_PentionSystem] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_PentionSystem] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_PentionTreatment] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_PentionTreatment] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Photo] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_MediaID] INT NOT NULL,
    [col_ThumbnailMediaID] INT NOT NULL,
    [col_ObjectType] NVARCHAR(200) NOT NULL,
    [col_ObjectID] INT NOT NULL,
    [col_IsDefault] BIT NOT NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_UserID] INT NULL,
    [col_IsDeleted] BIT NOT NULL,
    CONSTRAINT [PK_tbl_Photo] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_PLSY] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_PLSY] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Prescription] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_JournalID] INT NULL,
    [col_UserID] INT NOT NULL,
    [col_MonthValid] INT NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_ResponsibleUserID] INT NOT NULL,
    [col_PrescriptionStatusEnumID] INT NULL,
    [col_VetRegDiagnosisCode] NVARCHAR(25) NULL,
    [col_VetRegAdministrationReason] NVARCHAR(25) NULL,
    [col_HasPhoneFee] BIT NOT NULL,
    [col_ValidityValue] INT NULL,
    [col_ValidityType] INT NULL,
    [col_FeeApplied] BIT NOT NULL,
    CONSTRAINT [PK_tbl_Prescription] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_PriceFactor] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ClinicID] INT NULL,
    [col_RegionID] INT NULL,
    [col_PriceID] INT NOT NULL,
    [col_Fee] DECIMAL(5,2) NOT NULL,
    [col_Medicine] DECIMAL(5,2) NOT NULL,
    [col_Material] DECIMAL(5,2) NOT NULL,
    [col_UserID] INT NOT NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_IsDeleted] BIT NOT NULL,
    CONSTRAINT [PK_tbl_PriceFactor] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_PriceGroup] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_PriceGroup] NVARCHAR(50) NOT NULL,
    [col_PriceGroupTypeEnumID] INT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_PriceGroup] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_PriceHeadline] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_PriceHeadline] NVARCHAR(50) NOT NULL,
    [col_Ordinal] DECIMAL(6,3) NOT NULL,
    [col_IsDeleted] BIT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_PriceHeadline] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_PriceJournal] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AccountIDFee] INT NULL,
    [col_AnimalSpeciesID] INT NULL,
    [col_DepartmentID] INT NULL,
    [col_UserID] INT NULL,
    [col_BillText] NVARCHAR(250) NULL,
    [col_PointFee] MONEY NULL,
    [col_PriceFee] MONEY NULL,
    [col_PriceText] NVARCHAR(250) NOT NULL,
    [col_PriceGroupID] INT NULL,
    [col_AccountIDMedicine] INT NULL,
    [col_AccountIDEquipment] INT NULL,
    [col_PriceMedicine] MONEY NULL,
    [col_PriceEquipment] MONEY NULL,
    [col_PointMedicine] MONEY NULL,
    [col_PointEquipment] MONEY NULL,
    [col_IsJustUsedInPriceCollection] INT NULL,
    [col_ImplyDeadAnimal] INT NULL,
    [col_PriceCode] NVARCHAR(15) NULL,
    [col_PriceJournalTypeEnumID] INT NULL,
    [col_TriggerTemplateId] INT NULL,
    [col_PriceIncludingTax] MONEY NULL,
    [col_Udate] DATETIME NULL,
    [col_ChangeGenderTo] INT NULL,
    [col_PriceFeeIncludingTax] MONEY NULL,
    [col_PriceMedicineIncludingTax] MONEY NULL,
    [col_PriceEquipmentIncludingTax] MONEY NULL,
    [col_RDate] DATETIME NULL,
    [col_AddOnPercentOfTotal] DECIMAL(5,2) NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_PreventUserDiscount] BIT NOT NULL DEFAULT (0),
    [col_VisibilityTypeEnumID] INT NOT NULL DEFAULT (0),
    [col_Barcode] NVARCHAR(20) NULL,
    [col_BarcodeSupplierPart] NVARCHAR(6) NULL,
    [col_PartnerID] INT NULL,
    [col_ItemNo] NVARCHAR(50) NULL,
    [col_SupplierID] INT NULL,
    [col_PurchasingPrice] MONEY NULL,
    [col_PriceHeadlineIDFee] INT NULL,
    [col_PriceHeadlineIDMedicine] INT NULL,
    [col_PriceHeadlineIDEquipment] INT NULL,
    [col_ArticleGroup] NVARCHAR(200) NULL,
    [col_IsDeleted] BIT NOT NULL DEFAULT (0),
    [col_NotForClinics] NVARCHAR(100) NULL,
    [col_PurchasingPricePerUnit] MONEY NULL,
    [col_PurchasingQuantity] INT NULL,
    [col_ClinicEditable] BIT NOT NULL DEFAULT (0),
    [col_IsEOCSusceptible] BIT NOT NULL DEFAULT (0),
    [col_PharmacyUpdated] DATETIME NULL,
    [col_InternalNumber] NVARCHAR(20) NULL,
    CONSTRAINT [PK_tbl_PriceJournal] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ProgLog] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_Employee] NVARCHAR(50) NOT NULL,
    [col_HeadLine] NVARCHAR(50) NOT NULL,
    [col_HelpDocumentCheckByEmployee] NVARCHAR(50) NULL,
    [col_IsDataChanged] INT NOT NULL,
    [col_IsVisibleOnChangeList] INT NOT NULL,
    [col_QualityCheckByEmployee] NVARCHAR(50) NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_TableName] NVARCHAR(50) NULL,
    [col_UserComment] NVARCHAR(MAX) NULL,
    CONSTRAINT [PK_tbl_ProgLog] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Query] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_Headline] NVARCHAR(100) NOT NULL,
    [col_QueryText] NVARCHAR(MAX) NOT NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_UDate] DATETIME NOT NULL,
    [col_ConnectionTimeout] INT NULL,
    CONSTRAINT [PK_tbl_Query] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_QueryBuilderViewDefinition] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_View] NVARCHAR(250) NOT NULL,
    [col_QueryDefinition] NVARCHAR(MAX) NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_QueryBuilderViewDefinition] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RadAnatomyLevel1] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_RadModalityID] INT NOT NULL,
    [col_Description] NVARCHAR(50) NOT NULL,
    [col_Order] INT NULL,
    [col_UserID] INT NULL,
    [col_IsSubLevelsLocked] INT NULL,
    CONSTRAINT [PK_tbl_RadAnatomyLevel1] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RadAnatomyLevel2] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_RadAnatomyLevel1ID] INT NOT NULL,
    [col_Description] NVARCHAR(50) NOT NULL,
    [col_Order] INT NULL,
    [col_UserID] INT NULL,
    [col_IsSubLevelsLocked] INT NULL,
    CONSTRAINT [PK_tbl_RadAnatomyLevel2] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RadExamination] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_RadAnatomyLevel2ID] INT NOT NULL,
    [col_Description] NVARCHAR(50) NOT NULL,
    [col_Order] INT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_RadExamination] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RadExaminationPriceJournal] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_PriceJournalID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_RadAnatomyLevel2ID] INT NULL,
    [col_RadExaminationID] INT NULL,
    [col_RadAnatomyLevel1ID] INT NOT NULL,
    CONSTRAINT [PK_tbl_RadExaminationPriceJournal] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_radiologyAnamnesis] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_radiologyAnamnesis] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RadiologyDiagnosisAndTreatment] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_RadiologyDiagnosisAndTreatment] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RadiologyJournal] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_RadiologyJournal] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RadiologyModalety] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_RadiologyModalety] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RadiologyModAndSurveyFinding] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_RadiologyModProID] INT NULL,
    CONSTRAINT [PK_tbl_RadiologyModAndSurveyFinding] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RadiologyModPro] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_RadiologyModaletyID] INT NOT NULL,
    [col_RadiologyProjectionID] INT NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_RadiologyModPro] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RadiologyProjection] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ProjectionID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_Bodypart] NVARCHAR(50) NOT NULL,
    [col_Code] NVARCHAR(50) NOT NULL,
    CONSTRAINT [PK_tbl_RadiologyProjection] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RadiologyVStoreUsernameAndPassword] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NOT NULL,
    [col_vStorePassword] NVARCHAR(50) NOT NULL,
    CONSTRAINT [PK_tbl_RadiologyVStoreUsernameAndPassword] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RadiologyWorklist] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_RadiologyWorklist] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RadModality] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AEstation] NVARCHAR(50) NULL,
    [col_BasicChargePriceJournalID] INT NULL,
    [col_NumberOfLevels] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_IsPreliminary] INT NULL,
    [col_JournalAttachmentTypeID] INT NOT NULL,
    [col_ModalityTypeID] INT NOT NULL,
    CONSTRAINT [PK_tbl_RadModality] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RadModalityType] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ModalityTypeName] NVARCHAR(50) NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_RadModalityType] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RadOrder] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Date] DATETIME NOT NULL,
    [col_JournalID] INT NOT NULL,
    [col_RadModalityID] INT NOT NULL,
    [col_ReferralID] INT NULL,
    [col_ResponsibleUserID] INT NOT NULL,
    [col_RadAnamnesis] NVARCHAR(MAX) NULL,
    [col_WorklistSent] DATETIME NULL,
    [col_RadOrderStatusEnumID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_ExternalRequisition] NVARCHAR(50) NULL,
    [col_RefPhysician] NVARCHAR(50) NULL,
    CONSTRAINT [PK_tbl_RadOrder] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RadOrderSub] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_RadOrderID] INT NOT NULL,
    [col_RadExamination] NVARCHAR(200) NOT NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_UserID] INT NULL,
    [col_RadExaminationRefID] INT NOT NULL,
    [col_RadExaminationRefTypeEnumID] INT NOT NULL,
    [col_AccessionNumber] NVARCHAR(50) NULL,
    CONSTRAINT [PK_tbl_RadOrderSub] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RadResult] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_RadOrderID] INT NOT NULL,
    [col_Date] DATETIME NOT NULL,
    [col_RadResultStatusEnumID] INT NOT NULL,
    [col_Result] NVARCHAR(MAX) NULL,
    [col_ResponsibleUserID] INT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_RadResult] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RadResultObservation] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_RadResultSubId] INT NOT NULL,
    [col_Image] IMAGE NULL,
    [col_Observation] NVARCHAR(MAX) NULL,
    [col_UserID] INT NOT NULL,
    [col_IsDeleted] BIT NOT NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_UDate] DATETIME NOT NULL,
    [col_UpdateUserId] INT NOT NULL,
    CONSTRAINT [PK_tbl_RadResultObservation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RadResultSub] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_RadResultID] INT NOT NULL,
    [col_RadExamination] NVARCHAR(50) NOT NULL,
    [col_ImageUrl] NVARCHAR(200) NULL,
    [col_ImageThumbnailPVBID] INT NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_RadResultSub] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Referral] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Date] DATETIME NULL,
    [col_AddressID] INT NOT NULL,
    [col_ReferralDescription] NVARCHAR(MAX) NULL,
    [col_AnimalID] INT NOT NULL,
    [col_ResponsibleUserID] INT NOT NULL,
    [col_ReferralStatusEnumID] INT NOT NULL,
    [col_Answered] DATETIME NULL,
    [col_AnswerComment] NVARCHAR(MAX) NULL,
    [col_UserID] INT NULL,
    [col_JournalID] INT NULL,
    [col_NumberOfXrayImages] VARCHAR(150) NULL,
    [col_RosterAppointmentID] INT NULL,
    CONSTRAINT [PK_tbl_Referral] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ReferralSub] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ReferralID] INT NOT NULL,
    [col_ReferralTypeEnumID] INT NOT NULL,
    [col_IDPVB] INT NULL,
    [col_ReturnedToSender] DATETIME NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_ReferralSub] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Region] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Region] NVARCHAR(50) NULL,
    [col_Date] DATETIME NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_Region] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Reminder] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AnimalID] INT NULL,
    [col_JournalID] INT NULL,
    [col_MetJournalID] INT NULL,
    [col_ReminderTypeID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_CollectionJournalTypeEnumID] INT NULL,
    [col_Comment] NVARCHAR(50) NULL,
    [col_ManuallyEdit] NVARCHAR(50) NULL,
    [col_NextTreatmentDate] DATETIME NOT NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_RefID] INT NULL,
    [col_Reminded] DATETIME NULL,
    [col_ReReminded] DATETIME NULL,
    [col_StatusEnumID] INT NOT NULL,
    [col_CommunicationTypeEnumID] INT NULL,
    [col_ReminderDate] DATETIME NULL,
    [col_DepartmentID] INT NOT NULL,
    [col_CancelledJournalID] INT NULL,
    [col_NumberOfReReminders] INT NULL,
    [col_AppointmentID] INT NULL,
    [col_AppointmentDate] DATETIME NULL,
    [col_AppointmentStatus] INT NULL,
    [col_AppointmentStatusDate] DATETIME NULL,
    [col_AssignedVetID] INT NULL,
    CONSTRAINT [PK_tbl_Reminder] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ReminderGroup] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_ReminderGroup] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ReminderHistory] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_UserID] INT NULL,
    [col_ActionTypeEnumID] INT NOT NULL,
    [col_Comment] NVARCHAR(50) NULL,
    CONSTRAINT [PK_tbl_ReminderHistory] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ReminderHistorySub] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ReminderHistoryID] INT NOT NULL,
    [col_ReminderID] INT NOT NULL,
    [col_ReminderTypeID] INT NULL,
    [col_AnimalID] INT NULL,
    [col_JournalID] INT NULL,
    [col_StatusEnumID] INT NULL,
    [col_MetJournalID] INT NULL,
    [col_CancelledJournalID] INT NULL,
    [col_NextTreatmentDate] DATETIME NULL,
    [col_Reminded] DATETIME NULL,
    [col_ReReminded] DATETIME NULL,
    [col_AppointmentID] INT NULL,
    [col_AppointmentDate] DATETIME NULL,
    [col_AppointmentStatus] INT NULL,
    [col_AppointmentStatusDate] DATETIME NULL,
    [col_AssignedVetID] INT NULL,
    CONSTRAINT [PK_tbl_ReminderHistorySub] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ReminderLetter] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_ReminderLetter] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ReminderPriceJournal] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ReminderTypeID] INT NULL,
    [col_PriceJournalID] INT NULL,
    CONSTRAINT [PK_tbl_ReminderPriceJournal] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ReminderType] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AnimalSpeciesID] INT NULL,
    [col_ReminderLetterID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_ConsiderDaysToNextTreatment] INT NOT NULL,
    [col_DaysToNextTreatment] INT NOT NULL,
    [col_IvalidateAtAge] INT NULL,
    [col_MeetingDays] INT NOT NULL,
    [col_Name] NVARCHAR(100) NOT NULL,
    [col_NotifyDays] INT NOT NULL,
    [col_ProtectAgainst] NVARCHAR(100) NULL,
    [col_ReReminderDays] INT NULL,
    [col_UseAutobooking] BIT NOT NULL,
    [col_ResponsibleFunctions] VARCHAR(150) NULL,
    [col_BookingIntervalDaysAhead] INT NOT NULL,
    [col_RosterLabelID] INT NULL,
    CONSTRAINT [PK_tbl_ReminderType] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ReportLayout] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ReportName] NVARCHAR(100) NULL,
    [col_LanguageCode] NVARCHAR(5) NULL,
    [col_Version] INT NULL,
    [col_ReportLayoutTypeID] INT NULL,
    CONSTRAINT [PK_tbl_ReportLayout] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ReportLayoutBand] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ReportLayoutControlTypeID] INT NULL,
    CONSTRAINT [PK_tbl_ReportLayoutBand] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ReportLayoutBandProperty] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_ReportLayoutBandProperty] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ReportLayoutControl] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ReportBandID] INT NULL,
    [col_ReportLayoutControlTypeID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_ControlName] NVARCHAR(50) NOT NULL,
    [col_IsLoadedBeforeBands] INT NOT NULL,
    [col_Zindex] INT NULL,
    CONSTRAINT [PK_tbl_ReportLayoutControl] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ReportLayoutControlProperty] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ReportLayoutControlID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_BinaryValue] IMAGE NULL,
    [col_Property] NVARCHAR(MAX) NOT NULL,
    [col_Value] NVARCHAR(MAX) NULL,
    CONSTRAINT [PK_tbl_ReportLayoutControlProperty] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ReportLayoutControlType] (
    [col_ID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_ControlType] NVARCHAR(50) NOT NULL,
    CONSTRAINT [PK_tbl_ReportLayoutControlType] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ReportLayoutProperty] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_ReportLayoutProperty] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ReportLayoutType] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_ReportLayoutType] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ReportSetting] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_ReportSetting] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Requisition] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_Requisition] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Resource] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_Resource] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RosterAppointments] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Type] INT NOT NULL,
    [col_StartDate] SMALLDATETIME NOT NULL,
    [col_EndDate] SMALLDATETIME NOT NULL,
    [col_AllDay] BIT NOT NULL,
    [col_Subject] NVARCHAR(MAX) NULL,
    [col_Location] NVARCHAR(250) NULL,
    [col_Description] NVARCHAR(MAX) NULL,
    [col_Status] INT NOT NULL,
    [col_Label] INT NOT NULL,
    [col_ResourceID] INT NULL,
    [col_ReminderInfo] NVARCHAR(MAX) NULL,
    [col_RecurrenceInfo] NVARCHAR(MAX) NULL,
    [col_AppointmentTypeID] INT NOT NULL,
    [col_EmployeeID] NVARCHAR(MAX) NULL,
    [col_FunctionID] NVARCHAR(MAX) NULL,
    [col_LinkedAppointments] NVARCHAR(MAX) NULL,
    [col_CustomerID] INT NULL,
    [col_AnimalID] NVARCHAR(MAX) NULL,
    [col_UserID] INT NULL,
    [col_RecurrenceStart] SMALLDATETIME NULL,
    [col_RecurrenceEnd] SMALLDATETIME NULL,
    [col_SmsIsSent] BIT NOT NULL,
    [col_VisitEnded] BIT NULL,
    [col_LastUpdateDate] DATETIME NOT NULL,
    [col_CreatedByID] INT NOT NULL,
    [col_Date] DATETIME NOT NULL,
    [col_Deleted] BIT NOT NULL,
    [col_OneTimeChargePrice] INT NULL,
    [col_PricePercentage] DECIMAL(5,2) NULL,
    CONSTRAINT [PK_tbl_RosterAppointments] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RosterAppointmentsChangelog] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AppointmentRowID] INT NOT NULL,
    [col_Timestamp] DATETIME NOT NULL,
    [col_CRUDAction] TINYINT NOT NULL,
    [col_UserID] INT NOT NULL,
    [col_AppointmentTypeID] INT NOT NULL,
    CONSTRAINT [PK_tbl_RosterAppointmentsChangelog] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RosterConfiguration] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Name] NVARCHAR(50) NOT NULL,
    [col_RefUserID] INT NOT NULL,
    [col_Value] NVARCHAR(MAX) NOT NULL,
    [col_Description] NVARCHAR(MAX) NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_RosterConfiguration] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RosterEmployeeDelegates] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Delegator] INT NOT NULL,
    [col_Delegee] INT NOT NULL,
    [col_CanAddCustomerAppointments] BIT NOT NULL,
    [col_CanDeleteCustomerAppointments] BIT NOT NULL,
    [col_CanEditCustomerAppointments] BIT NOT NULL,
    [col_CanViewPrivateAppointments] BIT NOT NULL,
    [col_CanAddPrivateAppointments] BIT NOT NULL,
    [col_CanDeletePrivateAppointments] BIT NOT NULL,
    [col_CanEditPrivateAppointments] BIT NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_RosterEmployeeDelegates] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RosterEmployeeDepartments] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_EmployeeID] INT NOT NULL,
    [col_DepartmentID] INT NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_RosterEmployeeDepartments] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RosterEmployeeFunctions] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_EmployeeID] INT NOT NULL,
    [col_FunctionID] INT NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_RosterEmployeeFunctions] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RosterEmployees] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_FirstName] NVARCHAR(MAX) NOT NULL,
    [col_LastName] NVARCHAR(MAX) NOT NULL,
    [col_RefUserID] INT NULL,
    [col_DepartmentID] INT NULL,
    [col_Image] IMAGE NULL,
    [col_ConcurrentAppointments] INT NULL,
    [col_ConcurrentFunctions] INT NULL,
    [col_UserID] INT NULL,
    [col_Inactivated] BIT NOT NULL,
    [col_UseInAppointments] BIT NULL,
    CONSTRAINT [PK_tbl_RosterEmployees] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RosterFunctionDelegates] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_FunctionID] INT NOT NULL,
    [col_Delegee] INT NOT NULL,
    [col_CanAddCustomerAppointments] BIT NOT NULL,
    [col_CanEditCustomerAppointments] BIT NOT NULL,
    [col_CanDeleteCustomerAppointments] BIT NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_RosterFunctionDelegates] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RosterFunctions] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Name] NVARCHAR(MAX) NOT NULL,
    [col_Description] NVARCHAR(MAX) NULL,
    [col_MaxConcurrentEmployees] INT NULL,
    [col_DefaultAppointmentDuration] INT NULL,
    [col_Color] INT NULL,
    [col_StaffingRequirement] INT NULL,
    [col_ConcurrentAppointments] INT NULL,
    [col_DepartmentID] INT NULL,
    [col_UserID] INT NULL,
    [col_Inactivated] BIT NOT NULL,
    [col_ImportedUserID] INT NULL,
    [col_UseInAppointments] BIT NULL,
    CONSTRAINT [PK_tbl_RosterFunctions] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RosterLabels] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_DisplayName] NVARCHAR(50) NOT NULL,
    [col_Color] INT NULL,
    [col_Predefined] BIT NOT NULL,
    [col_UserID] INT NULL,
    [col_AppointmentTypeID] INT NULL,
    [col_LabelID] INT NULL,
    [col_Deleted] BIT NULL,
    [col_SmsTemplateID] INT NULL,
    CONSTRAINT [PK_tbl_RosterLabels] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RTFDocumentContent] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Text] NVARCHAR(MAX) NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_UserID] INT NOT NULL,
    CONSTRAINT [PK_tbl_RTFDocumentContent] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RTFDocumentMetaData] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Caption] NVARCHAR(250) NOT NULL,
    [col_ContentId] INT NULL,
    [col_StandardLetterTypeEnum] INT NOT NULL,
    [col_IsPrinted] BIT NOT NULL,
    [col_RecID] INT NOT NULL,
    [col_FormID] INT NOT NULL,
    [col_UserID] INT NOT NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_CustomerID] INT NULL,
    [col_PrintDate] DATETIME NULL,
    [col_PrintedBy] INT NULL,
    [col_AnimalID] INT NULL,
    [col_DepartmentId] INT NOT NULL,
    CONSTRAINT [PK_tbl_RTFDocumentMetaData] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RTFTemplateContent] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Text] NVARCHAR(100) NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_RTFTemplateContent] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RTFTemplateDepartment] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_DepartmentID] INT NOT NULL,
    [col_TemplateID] INT NOT NULL,
    [col_DepartmentCatalogueID] INT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_RTFTemplateDepartment] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RTFTemplateMetaData] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Caption] NVARCHAR(100) NULL,
    [col_ContentID] INT NULL,
    [col_IsFolder] BIT NULL,
    [col_ParentRowID] INT NOT NULL,
    [col_StandardLetterTypeEnumID] INT NULL,
    [col_GroupIndex] INT NULL,
    [col_IsPermanent] BIT NULL,
    [col_SortIndex] INT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_RTFTemplateMetaData] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_RTFTemplateSpecies] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_SpeciesID] INT NOT NULL,
    [col_TemplateID] INT NOT NULL,
    [col_SpeciesCatalogueID] INT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_RTFTemplateSpecies] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_SalaryCode] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_Fee] MONEY NOT NULL,
    [col_Region] NVARCHAR(100) NOT NULL,
    [col_SalaryCode] NVARCHAR(100) NOT NULL,
    [col_SalaryCodeText] NVARCHAR(100) NOT NULL,
    [col_Species] NVARCHAR(100) NULL,
    [col_UserID] INT NULL,
    [col_DHP] BIT NOT NULL,
    [col_SeminTypeEnumID] INT NULL,
    [col_SeminatorType] NVARCHAR(50) NULL,
    [col_StandardProducerNo] NVARCHAR(50) NULL,
    [col_Default] NVARCHAR(1) NULL,
    [col_DHP2] BIT NOT NULL,
    [col_ParentID] INT NULL,
    CONSTRAINT [PK_tbl_SalaryCode] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Sale] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AnimalID] INT NULL,
    [col_CustomerID] INT NOT NULL,
    [col_DepartmentID] INT NOT NULL,
    [col_UserID] INT NOT NULL,
    [col_Note] NVARCHAR(500) NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_SaleNo] INT NULL,
    [col_SalePrefix] NVARCHAR(10) NULL,
    [col_SaleYear] INT NULL,
    [col_UDate] DATETIME NULL,
    [col_JournalAttachmentID] INT NULL,
    CONSTRAINT [PK_tbl_Sale] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_SaleItem] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_DepartmentID] INT NULL,
    [col_AccountID] INT NULL,
    [col_PurchasingUnitID] INT NULL,
    [col_SaleItemGroupID] INT NULL,
    [col_SupplierID] INT NULL,
    [col_UserID] INT NULL,
    [col_Barcode] NVARCHAR(20) NULL,
    [col_BarcodeSupplierPart] NVARCHAR(6) NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_ItemName] NVARCHAR(100) NOT NULL,
    [col_ItemNo] NVARCHAR(50) NULL,
    [col_IsCalculatedByProfit] INT NOT NULL,
    [col_IsInactive] INT NOT NULL,
    [col_IsPurchasingPriceInclusiveTaxes] INT NOT NULL,
    [col_IsSellingPriceInclusiveTaxes] INT NOT NULL,
    [col_NewStoreStock] INT NULL,
    [col_OrderingPoint] INT NULL,
    [col_OrderingQuantity] INT NULL,
    [col_ProfitRate] MONEY NOT NULL,
    [col_PurchasingDiscountRate] DECIMAL(18,4) NOT NULL,
    [col_PurchasingPrice] MONEY NULL,
    [col_PurchasingPricePerUnit] MONEY NOT NULL,
    [col_PurchasingQuantity] INT NOT NULL,
    [col_SellingPrice] MONEY NOT NULL,
    [col_SellingQuantity] INT NOT NULL,
    [col_StockQuantity] INT NULL,
    [col_StoreChange] INT NULL,
    [col_StoreStockByTriggerDate] DATETIME NULL,
    [col_StoreStockPrDate] INT NULL,
    [col_UDate] DATETIME NULL,
    [col_PartnerID] INT NULL,
    [col_ArticleGroup] NVARCHAR(200) NULL,
    [col_SupplierDate] DATETIME NULL,
    [col_PriceCode] NVARCHAR(15) NULL,
    CONSTRAINT [PK_tbl_SaleItem] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_SaleItemGroup] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_Name] NVARCHAR(50) NOT NULL,
    CONSTRAINT [PK_tbl_SaleItemGroup] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Sample] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_Date] DATETIME NOT NULL,
    [col_JournalAttachmentID] INT NULL,
    [col_RDate] DATETIME NOT NULL,
    CONSTRAINT [PK_tbl_Sample] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_SampleArea] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_SampleType] NVARCHAR(50) NOT NULL,
    [col_IsStandardProfile] INT NOT NULL,
    [col_Test] NVARCHAR(50) NULL,
    [col_Unit] NVARCHAR(50) NULL,
    CONSTRAINT [PK_tbl_SampleArea] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_SampleNormalRange] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_SampleAreaID] INT NULL,
    [col_SpeciesID] INT NULL,
    CONSTRAINT [PK_tbl_SampleNormalRange] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_SampleSub] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_SampleID] INT NULL,
    CONSTRAINT [PK_tbl_SampleSub] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_SampleTempResult] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_SampleTempResult] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_SentralLabProject] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AccountClientID] INT NULL,
    CONSTRAINT [PK_tbl_SentralLabProject] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_SettingForm] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_SettingForm] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_SettingLayout] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_SettingLayout] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_SettingUser] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NOT NULL,
    [col_FormID] INT NOT NULL,
    [col_ScreenResWidth] INT NOT NULL,
    [col_ScreenResHeight] INT NOT NULL,
    [col_ScreenDpi] INT NOT NULL,
    CONSTRAINT [PK_tbl_SettingUser] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_SettingUserControl] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserSettingID] INT NOT NULL,
    [col_ControlTypeID] INT NOT NULL,
    [col_ControlName] NVARCHAR(200) NOT NULL,
    [col_ParentControlID] INT NULL,
    [col_DepartmentID] INT NULL,
    CONSTRAINT [PK_tbl_SettingUserControl] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_SettingUserControlProperty] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ControlID] INT NOT NULL,
    [col_PropertyName] NVARCHAR(200) NOT NULL,
    [col_Value] NVARCHAR(200) NOT NULL,
    [col_Date] DATETIME NOT NULL,
    CONSTRAINT [PK_tbl_SettingUserControlProperty] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_SettingUserControlType] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ControlType] NVARCHAR(100) NOT NULL,
    [col_ClassName] NVARCHAR(200) NOT NULL,
    CONSTRAINT [PK_tbl_SettingUserControlType] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Sire] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_Sire] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_SmsMessage] (
    [col_ID] BIGINT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_ConfirmedReceivedDate] DATETIME NULL,
    [col_CreatedDate] DATETIME NULL,
    [col_DeliverToMobileDate] DATETIME NULL,
    [col_DeliverToServiceDate] DATETIME NULL,
    [col_FtpTransfer] INT NULL,
    [col_LastDeliverToMobileDate] DATETIME NULL,
    [col_Note] NVARCHAR(500) NULL,
    [col_NumberOfSms] INT NOT NULL,
    [col_Price] MONEY NULL,
    [col_Receiver] NVARCHAR(15) NULL,
    [col_Reminder] INT NULL,
    [col_Sender] NVARCHAR(15) NULL,
    [col_Status] INT NOT NULL,
    [col_Telephone] INT NULL,
    [col_Text] NVARCHAR(804) NULL,
    [col_TimeReservation] INT NULL,
    [col_Type] INT NULL,
    CONSTRAINT [PK_tbl_SmsMessage] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_SmsStatus] (
    [col_ID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_Description] NVARCHAR(500) NULL,
    [col_Status] NVARCHAR(50) NOT NULL,
    CONSTRAINT [PK_tbl_SmsStatus] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_SmsTemplate] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_MessageText] NVARCHAR(500) NOT NULL,
    [col_UserID] INT NOT NULL,
    [col_Date] DATETIME NOT NULL,
    CONSTRAINT [PK_tbl_SmsTemplate] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_SmsType] (
    [col_ID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_Description] NVARCHAR(500) NULL,
    [col_Type] NVARCHAR(50) NOT NULL,
    CONSTRAINT [PK_tbl_SmsType] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_SMSUser] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_MobileUserID] INT NOT NULL,
    [col_SMSHeadline] NVARCHAR(20) NOT NULL,
    [col_SMSMessage] NVARCHAR(320) NOT NULL,
    CONSTRAINT [PK_tbl_SMSUser] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_StandardLetter] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_FontSize] INT NULL,
    [col_HeadLine] NVARCHAR(50) NOT NULL,
    [col_Title] NVARCHAR(50) NOT NULL,
    [col_Regard] NVARCHAR(150) NULL,
    [col_Remark] NVARCHAR(MAX) NULL,
    [col_StandardLetterTypeEnumID] INT NULL,
    [col_LetterText] NVARCHAR(MAX) NULL,
    CONSTRAINT [PK_tbl_StandardLetter] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_StopWatchConfiguration] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_StopWatchConfiguration] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_StopWatchLog] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_StopWatchLog] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_StoreAdjust] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_StoreAdjust] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_StoreOrder] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_StoreSupplierID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_Barcode] NVARCHAR(50) NULL,
    [col_IsDelivered] INT NOT NULL,
    [col_DeliveredDate] DATETIME NULL,
    [col_DeliveredNumber] SMALLINT NULL,
    [col_ItemName] NVARCHAR(50) NOT NULL,
    [col_OrderDate] DATETIME NOT NULL,
    [col_OrderNumber] SMALLINT NULL,
    CONSTRAINT [PK_tbl_StoreOrder] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_StoreSupplier] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_ZipCodeID] INT NULL,
    [col_Address] NVARCHAR(50) NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_DeliveredKey] INT NULL,
    [col_Name] NVARCHAR(50) NOT NULL,
    [col_NumOfDeliveredLines] INT NULL,
    [col_NumOfOrderedLines] INT NULL,
    [col_OrderKey] INT NULL,
    [col_DeliveryTerms] NVARCHAR(150) NULL,
    [col_FreeFreightLimit] MONEY NULL,
    [col_PaymentTerms] INT NULL,
    CONSTRAINT [PK_tbl_StoreSupplier] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_StoreSupplierBarcode] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_StoreSupplierID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_BarcodeNumber] NVARCHAR(50) NOT NULL,
    [col_Text] NVARCHAR(50) NULL,
    CONSTRAINT [PK_tbl_StoreSupplierBarcode] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_SurveyQuestion] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Name] NVARCHAR(200) NOT NULL,
    [col_Type] INT NOT NULL,
    [col_MaxValue] DECIMAL(18,2) NULL,
    [col_MinValue] DECIMAL(18,2) NULL,
    [col_UserID] INT NULL,
    [col_IsSystem] BIT NOT NULL,
    [col_MinNormalValue] DECIMAL(18,2) NULL,
    [col_MaxNormalValue] DECIMAL(18,2) NULL,
    [col_BoolNormalValue] BIT NULL,
    [col_Title] NVARCHAR(200) NULL,
    [col_ClinicID] INT NULL,
    CONSTRAINT [PK_tbl_SurveyQuestion] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_SurveyQuestionOption] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_SuerveyQuestionID] INT NOT NULL,
    [col_Name] NVARCHAR(200) NOT NULL,
    [col_UserID] INT NULL,
    [col_IsNormalValue] BIT NOT NULL,
    CONSTRAINT [PK_tbl_SurveyQuestionOption] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_SurveyResult] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_SurveyQuestionID] INT NOT NULL,
    [col_Value] NVARCHAR(250) NULL,
    [col_SurveyInfoID] INT NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_SurveyResult] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_SurveyResultInfo] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UDate] DATETIME NOT NULL,
    [col_UserID] INT NOT NULL,
    [col_RefID] INT NOT NULL,
    [col_SurveyTemplateId] INT NOT NULL,
    CONSTRAINT [PK_tbl_SurveyResultInfo] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_SurveyTemplate] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Name] NVARCHAR(200) NOT NULL,
    [col_UserID] INT NULL,
    [col_TypeID] INT NOT NULL,
    [col_IsSystem] BIT NOT NULL,
    [col_IsDeleted] BIT NOT NULL,
    [col_ClinicID] INT NULL,
    CONSTRAINT [PK_tbl_SurveyTemplate] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_SurveyTemplateQuestion] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_SurveyTemplateID] INT NOT NULL,
    [col_SurveyQuestionID] INT NOT NULL,
    [col_Position] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_IsActive] BIT NOT NULL,
    CONSTRAINT [PK_tbl_SurveyTemplateQuestion] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_System] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_System] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Task] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AssignedToUserID] INT NULL,
    [col_AssignedToUserRoleNameID] INT NULL,
    [col_CompletedByUserID] INT NULL,
    [col_JournalID] INT NULL,
    [col_UserID] INT NULL,
    [col_DueDate] DATETIME NULL,
    [col_IsCompleted] INT NOT NULL,
    [col_IsImportant] INT NOT NULL,
    [col_IsReminder] INT NOT NULL,
    [col_RegisteredDate] DATETIME NULL,
    [col_ReminderDate] DATETIME NULL,
    [col_Subject] NVARCHAR(255) NOT NULL,
    [col_Text] NVARCHAR(MAX) NULL,
    [col_MyClinic] XML NULL,
    [col_MyClinicEnumID] INT NULL,
    [col_MyClinicRequestDenied] INT NULL,
    [col_IsPrivate] BIT NOT NULL,
    [col_DepartmentIDs] NVARCHAR(50) NULL,
    [col_ClinicIDs] NVARCHAR(50) NULL,
    [col_InnerRecordID] INT NOT NULL,
    [col_InnerRecordType] INT NOT NULL,
    [col_TaskType] INT NOT NULL,
    CONSTRAINT [PK_tbl_Task] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_TaskNotification] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_NotificationTypeEnumID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_UserRoleNameID] INT NULL,
    CONSTRAINT [PK_tbl_TaskNotification] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_TaxGroup] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_Name] NVARCHAR(50) NOT NULL,
    CONSTRAINT [PK_tbl_TaxGroup] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_TaxGroupPeriod] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_TaxGroupID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_Rate] DECIMAL(18,4) NOT NULL,
    [col_ValidFrom] DATETIME NOT NULL,
    [col_ValidTo] DATETIME NULL,
    CONSTRAINT [PK_tbl_TaxGroupPeriod] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_TelmezoJournal] (
    [col_AnimalID] INT NOT NULL,
    [col_Date] DATETIME NOT NULL,
    CONSTRAINT [PK_tbl_TelmezoJournal] PRIMARY KEY ([col_AnimalID], [col_Date])
)
GO

CREATE TABLE [dbo].[tbl_TelmezoParodTooth] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_TelmezoParodTooth] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_TelmezoRegularTooth] (
    [col_AnimalID] INT NOT NULL,
    [col_Date] DATETIME NOT NULL,
    [col_ToothID] INT NOT NULL,
    [col_Note] NVARCHAR(MAX) NULL,
    [col_ErrorCode] INT NULL,
    [col_TreatCode] INT NULL,
    [col_WriteTime] DATETIME NULL,
    [col_UserID] INT NULL,
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_TelmezoRegularTooth] PRIMARY KEY ([col_AnimalID], [col_Date], [col_ToothID])
)
GO

CREATE TABLE [dbo].[tbl_Temp] (
    [col_1] CHAR(50) NOT NULL,
    [col_2] CHAR(50) NULL,
    [col_3] CHAR(50) NULL,
    [col_4] CHAR(50) NULL,
    [col_5] CHAR(50) NULL,
    [col_6] CHAR(50) NULL,
    [col_7] CHAR(50) NULL,
    [col_8] CHAR(50) NULL,
    [col_9] CHAR(50) NULL,
    [col_10] CHAR(50) NULL,
    [col_11] CHAR(50) NULL,
    [col_12] CHAR(50) NULL,
    [col_13] CHAR(50) NULL,
    [col_test] NVARCHAR(50) NULL,
    [col_epost] TEXT NULL,
    [col_UserID] INT NULL,
    [col_TotalAmount] MONEY NULL
)
GO

CREATE TABLE [dbo].[tbl_TempData] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_RDate] DATETIME NOT NULL,
    [col_UDate] DATETIME NOT NULL,
    [col_UserID] INT NOT NULL,
    [col_TypeEnum] INT NOT NULL,
    [col_OwnerID] INT NOT NULL,
    [col_Data] NVARCHAR(MAX) NOT NULL,
    CONSTRAINT [PK_tbl_TempData] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_TestComputerName] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_ComputerName] NVARCHAR(50) NOT NULL,
    CONSTRAINT [PK_tbl_TestComputerName] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_TimeReservation] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AnimalID] INT NULL,
    [col_ClinicID] INT NULL,
    [col_CustomerID] INT NULL,
    [col_DepartmentID] INT NULL,
    [col_JournalID] INT NULL,
    [col_TimeReservationUserID] INT NULL,
    [col_UserID] INT NULL,
    [col_Description] NVARCHAR(MAX) NULL,
    [col_End] DATETIME NOT NULL,
    [col_Rdate] DATETIME NULL,
    [col_Start] DATETIME NOT NULL,
    [col_Subject] NVARCHAR(255) NOT NULL,
    [col_ResourceID] INT NULL,
    [col_TimeReservationStatusID] INT NOT NULL,
    [col_IsSendSms] INT NOT NULL,
    [col_IsActive] INT NULL,
    [col_IsImportedToRoster] BIT NULL,
    CONSTRAINT [PK_tbl_TimeReservation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_TimeReservationStatus] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_TimeReservationStatusEnumID] INT NULL,
    [col_UserID] INT NULL,
    [col_Color] INT NOT NULL,
    [col_IsAvailable] BIT NOT NULL,
    [col_pvRef] NVARCHAR(50) NULL,
    CONSTRAINT [PK_tbl_TimeReservationStatus] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_TimeReservationStatusTranslation] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_RefID] INT NULL,
    CONSTRAINT [PK_tbl_TimeReservationStatusTranslation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_TreatmentCode] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_TreatmentCode] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Unit] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_pvRef] NVARCHAR(50) NULL,
    [col_UnitTypeEnumID] INT NULL,
    CONSTRAINT [PK_tbl_Unit] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_UnitTranslation] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_LanguageCode] NVARCHAR(5) NOT NULL,
    [col_refID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_Unit] NVARCHAR(30) NOT NULL,
    CONSTRAINT [PK_tbl_UnitTranslation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Upgrade] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_Upgrade] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_User] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_LanguageCode] NVARCHAR(5) NULL,
    [col_UserID] INT NULL,
    [col_UserRoleNameID] INT NULL,
    [col_UserTitleID] INT NULL,
    [col_UserTypeID] INT NULL,
    [col_ZipCodeID] INT NULL,
    [col_Address] NVARCHAR(1000) NULL,
    [col_Comment] NVARCHAR(MAX) NULL,
    [col_EndDate] DATETIME NULL,
    [col_IsEconomicResponsible] INT NOT NULL,
    [col_IsResponsiblePersonal] INT NOT NULL,
    [col_IsUsingTimeReservation] INT NULL,
    [col_Name] NVARCHAR(100) NULL,
    [col_PasswordExpires] DATETIME NULL,
    [col_PrescriptionIDNo] NVARCHAR(8) NULL,
    [col_StartDate] DATETIME NULL,
    [col_UserLdapName] NVARCHAR(50) NULL,
    [col_UserName] NVARCHAR(50) NOT NULL,
    [col_VetDepNo] NVARCHAR(5) NULL,
    [col_VisitAddress] NVARCHAR(1000) NULL,
    [col_RequestLivestock] BIT NULL,
    [col_RequestReadyForConsiderTreated] BIT NULL,
    [col_RequestReadyForDehorning] BIT NULL,
    [col_RequestReadyForDryingOffTreatment] BIT NULL,
    [col_RequestReadyForHighCellcount] BIT NULL,
    [col_RequestReadyForInsemination] BIT NULL,
    [col_RequestReadyForParasiticTreatment] BIT NULL,
    [col_RequestReadyForPregnancyTest] BIT NULL,
    [col_RequestReadyForTeatSampling] BIT NULL,
    [col_RequestReadyForVaccination] BIT NULL,
    [col_TinePassword] NVARCHAR(100) NULL,
    [col_TineUsername] NVARCHAR(100) NULL,
    [col_SemenContainerNumber] NVARCHAR(5) NULL,
    [col_IsLdapUser] INT NULL,
    [col_LogoutInactiveTime] INT NULL,
    [col_LoginSelection] INT NULL,
    [col_DHPPinCode] NVARCHAR(50) NULL,
    [col_DHPProdRegUserCode] NVARCHAR(50) NULL,
    [col_PreferredSkin] VARCHAR(50) NULL,
    [col_ShowBarItems] INT NULL,
    [col_IsAccountsViewEditingEnabled] BIT NULL,
    [col_RDate] DATETIME NULL,
    [col_Mobiltype] INT NOT NULL,
    [col_PyramidionID] INT NULL,
    [col_PasswordHash] NVARCHAR(150) NULL,
    CONSTRAINT [PK_tbl_User] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_UserAccountClient] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AccountClientID] INT NOT NULL,
    [col_DepartmentID] INT NOT NULL,
    [col_RefUserID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_SpeedLogin] NVARCHAR(500) NULL,
    CONSTRAINT [PK_tbl_UserAccountClient] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_UserApplicationState] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_StateUserID] INT NULL,
    [col_StateUserDepartmentID] INT NULL,
    CONSTRAINT [PK_tbl_UserApplicationState] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_UserFormGroupForm] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_UserFormGroupForm] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_UserFormGroupName] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_UserFormGroupName] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_UserLogin] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_UserRoleNameID] INT NULL,
    [col_ComputerName] NVARCHAR(100) NOT NULL,
    [col_LastLogin] DATETIME NULL,
    [col_LoggedOut] DATETIME NULL,
    [col_UserName] NVARCHAR(50) NOT NULL,
    CONSTRAINT [PK_tbl_UserLogin] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_UserLoginLog] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Date] DATETIME NOT NULL,
    [col_LoginStatus] NVARCHAR(250) NOT NULL,
    [col_ComputerName] NVARCHAR(50) NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_UserLoginLog] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_UserRole] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_FormNameID] INT NULL,
    [col_UserID] INT NULL,
    [col_UserRoleNameID] INT NOT NULL,
    [col_IsFormNameGroup] INT NOT NULL,
    [col_ProtectionLevelEnumID] INT NOT NULL,
    [col_UserFormGroupNameID] INT NULL,
    CONSTRAINT [PK_tbl_UserRole] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_UserRoleName] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ADSecurityGroupID] INT NULL,
    [col_IsSystemAdministrator] INT NULL,
    [col_UserRoleName] NVARCHAR(50) NOT NULL,
    [col_UserID] INT NULL,
    [col_IsStudent] INT NOT NULL,
    CONSTRAINT [PK_tbl_UserRoleName] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_UserRolesFormAccessRight] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_MenuGroupName] NVARCHAR(150) NOT NULL,
    [col_UserRoleID] INT NOT NULL,
    [col_AccessPermissionID] INT NOT NULL,
    [col_UserID] INT NOT NULL,
    CONSTRAINT [PK_tbl_UserRolesFormAccessRight] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_UserSetting] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NOT NULL,
    [col_Key] NVARCHAR(200) NOT NULL,
    [col_Value] XML NULL,
    CONSTRAINT [PK_tbl_UserSetting] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_UserTitle] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_pvRef] NVARCHAR(100) NULL,
    CONSTRAINT [PK_tbl_UserTitle] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_UserTitleTranslation] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_refID] INT NULL,
    [col_LanguageCode] NVARCHAR(100) NULL,
    [col_Title] NVARCHAR(100) NULL,
    CONSTRAINT [PK_tbl_UserTitleTranslation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_UserType] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_pvRef] NVARCHAR(50) NULL,
    [col_UserID] INT NULL,
    [col_IsHealthCarePersonal] INT NULL,
    CONSTRAINT [PK_tbl_UserType] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_UserTypeTranslation] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_refID] INT NULL,
    [col_LanguageCode] NVARCHAR(100) NULL,
    [col_UserType] NVARCHAR(100) NULL,
    CONSTRAINT [PK_tbl_UserTypeTranslation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ValidationError] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_CustomerID] INT NULL,
    [col_PVID] INT NULL,
    [col_StatusCode] INT NULL,
    [col_StatusMsg] NVARCHAR(MAX) NULL,
    [col_MobileUserID] INT NULL,
    [col_UserID] INT NULL,
    [col_AnimalIdentity] NVARCHAR(50) NULL,
    [col_ProducerName] NVARCHAR(50) NULL,
    [col_VisitNoFromVetSystem] NVARCHAR(50) NULL,
    CONSTRAINT [PK_tbl_ValidationError] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ValidationScript] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_Key] NVARCHAR(50) NOT NULL,
    [col_Script] NVARCHAR(MAX) NOT NULL,
    [col_Updated] DATETIME NOT NULL,
    [col_UpdatedBy] NVARCHAR(50) NOT NULL,
    CONSTRAINT [PK_tbl_ValidationScript] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_VarForm] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_VarForm] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_VarFormControl] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_VarFormControlTypeID] INT NOT NULL,
    [col_VarFormID] INT NOT NULL,
    [col_VarFormLabelVarFormID] INT NULL,
    [col_VarFormLabelControlName] NVARCHAR(50) NULL,
    [col_ControlName] NVARCHAR(50) NOT NULL,
    [col_IsImportantField] INT NOT NULL,
    [col_Zindex] INT NOT NULL,
    [col_IsSavesData] INT NULL,
    [col_PageNumber] INT NOT NULL,
    CONSTRAINT [PK_tbl_VarFormControl] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_VarFormControlProperty] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_VarFormControlID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_Property] NVARCHAR(50) NOT NULL,
    [col_Value] NVARCHAR(MAX) NOT NULL,
    [col_ValueBinary] IMAGE NULL,
    CONSTRAINT [PK_tbl_VarFormControlProperty] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_VarFormControlType] (
    [col_ID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_ControlType] NVARCHAR(50) NOT NULL,
    CONSTRAINT [PK_tbl_VarFormControlType] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_VarFormControlUserData] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_VarFormID] INT NULL,
    [col_VarFormControlName] NVARCHAR(100) NULL,
    CONSTRAINT [PK_tbl_VarFormControlUserData] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_VarFormType] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_VarFormType] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_VarFormTypeTranslation] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_VarFormTypeTranslation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_VarReportRecievedData] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_WsTransferRecievedID] INT NOT NULL,
    [col_JournalAttachmentID] INT NOT NULL,
    [col_ValueName] NVARCHAR(100) NOT NULL,
    [col_ValueType] INT NOT NULL,
    [col_ValueText] NVARCHAR(MAX) NULL,
    [col_ValueBinary] IMAGE NULL,
    [col_ValueDate] DATETIME NULL,
    [col_RecordNo] INT NOT NULL,
    CONSTRAINT [PK_tbl_VarReportRecievedData] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_VeterinarianPostConsultation] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ParentRowID] INT NULL,
    [col_SortIndex] INT NULL,
    [col_DepartmentID] INT NULL,
    [col_Caption] NVARCHAR(250) NOT NULL,
    CONSTRAINT [PK_tbl_VeterinarianPostConsultation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_VeterinarianPostConsultationText] (
    [col_ID] INT NOT NULL,
    [col_VeterinarianPostConsultationID] INT NOT NULL,
    [col_Text] NVARCHAR(MAX) NULL,
    CONSTRAINT [PK_tbl_VeterinarianPostConsultationText] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_Visit] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_CustomerID] INT NOT NULL,
    [col_DepartmentID] INT NOT NULL,
    [col_ResponsibleUserID] INT NOT NULL,
    [col_UserID] INT NULL,
    [col_Date] DATETIME NOT NULL,
    [col_DateLeave] DATETIME NULL,
    [col_MinutesUsed] INT NULL,
    [col_DrivingKm] INT NULL,
    [col_VisitNo] INT NULL,
    [col_VisitPrefix] NVARCHAR(10) NULL,
    [col_VisitYear] INT NULL,
    [col_GUID] UNIQUEIDENTIFIER NULL,
    [col_IsAutoGenerated] BIT NOT NULL,
    [col_VisitAnamnesis] NVARCHAR(MAX) NULL,
    [col_VisitGeneralComment] NVARCHAR(MAX) NULL,
    [col_IsFinished] BIT NOT NULL,
    CONSTRAINT [PK_tbl_Visit] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_WebServiceComunicationLog] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_WsLogID] INT NOT NULL,
    [col_WsLogParentID] INT NOT NULL,
    [col_RefID] INT NOT NULL,
    [col_JournalAttachmentTypeID] INT NULL,
    [col_Date] DATETIME NOT NULL,
    [col_Message] NVARCHAR(MAX) NOT NULL,
    CONSTRAINT [PK_tbl_WebServiceComunicationLog] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_WorkTime] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_DepartmentID] INT NULL,
    [col_WorkTimeUserID] INT NULL,
    [col_UserID] INT NULL,
    [col_DateEnd] DATETIME NULL,
    [col_DateStart] DATETIME NULL,
    [col_WorkTimeTemplateID] INT NOT NULL,
    CONSTRAINT [PK_tbl_WorkTime] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_WorkTimeException] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_DepartmentID] INT NULL,
    [col_TimeReservationStatusID] INT NOT NULL,
    [col_WorkTimeExceptionUserID] INT NULL,
    [col_UserID] INT NULL,
    [col_Comment] NVARCHAR(50) NULL,
    [col_DateEnd] DATETIME NULL,
    [col_DateStart] DATETIME NULL,
    [col_TimeEnd] DATETIME NULL,
    [col_TimeStart] DATETIME NULL,
    CONSTRAINT [PK_tbl_WorkTimeException] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_WorkTimeTemplate] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_WorkTimeTemplate] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_WorkTimeTemplateSub] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_TimeReservationStatusID] INT NULL,
    CONSTRAINT [PK_tbl_WorkTimeTemplateSub] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_WorkTimeTemplateTranslation] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tbl_WorkTimeTemplateTranslation] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_WsLog] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_WsLog] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_WsResponse] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_JournalAttachmentID] INT NOT NULL,
    [col_WsTransferID] INT NULL,
    [col_Date] DATETIME NOT NULL,
    [col_Event] NVARCHAR(200) NOT NULL,
    [col_WsResponse] NVARCHAR(1000) NOT NULL,
    [col_ProviderResponse] NVARCHAR(500) NULL,
    [col_ProviderReference] NVARCHAR(100) NULL,
    [col_UserID] INT NOT NULL,
    CONSTRAINT [PK_tbl_WsResponse] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_WsServiceUserName] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_AccountClientID] INT NOT NULL,
    [col_ServiceKey] NVARCHAR(250) NOT NULL,
    [col_ServiceUserName] NVARCHAR(250) NULL,
    CONSTRAINT [PK_tbl_WsServiceUserName] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_WsTransfer] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_WsServiceUserNameID] INT NULL,
    CONSTRAINT [PK_tbl_WsTransfer] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_WsTransferRecieved] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_WsTransferID] INT NOT NULL,
    [col_DateRecieved] DATETIME NOT NULL,
    [col_ProviderAnswerNo] INT NOT NULL,
    CONSTRAINT [PK_tbl_WsTransferRecieved] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_XrReport] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_ParentID] INT NULL,
    [col_Title] NVARCHAR(50) NOT NULL,
    [col_Description] NVARCHAR(500) NULL,
    [col_Report] NVARCHAR(MAX) NULL,
    [col_IsFolder] BIT NOT NULL,
    [col_IsShared] BIT NOT NULL,
    [col_IsPermanent] BIT NOT NULL,
    [col_UserID] INT NOT NULL,
    [col_GUID] NVARCHAR(50) NULL,
    [col_Version] INT NULL,
    [col_IsActive] BIT NOT NULL DEFAULT (0),
    CONSTRAINT [PK_tbl_XrReport] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ZipCode] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_UserID] INT NULL,
    [col_City] NVARCHAR(30) NOT NULL,
    [col_ZipCode] NVARCHAR(10) NOT NULL,
    [col_CountryCode] NVARCHAR(10) NULL,
    CONSTRAINT [PK_tbl_ZipCode] PRIMARY KEY ([col_ID])
)
GO

-- Foreign keys (associations the mapping marks IsForeignKey)
ALTER TABLE [dbo].[tbl_Account] ADD CONSTRAINT [FK_tbl_Account_col_TaxGroupID] FOREIGN KEY ([col_TaxGroupID]) REFERENCES [dbo].[tbl_TaxGroup] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AccountClient] ADD CONSTRAINT [FK_tbl_AccountClient_col_ReportLayoutHeadingID] FOREIGN KEY ([col_ReportLayoutHeadingID]) REFERENCES [dbo].[tbl_ReportLayout] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AccountClient] ADD CONSTRAINT [FK_tbl_AccountClient_col_ReportLayoutBottomID] FOREIGN KEY ([col_ReportLayoutBottomID]) REFERENCES [dbo].[tbl_ReportLayout] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AccountClient] ADD CONSTRAINT [FK_tbl_AccountClient_col_InvoiceZipCodeID] FOREIGN KEY ([col_InvoiceZipCodeID]) REFERENCES [dbo].[tbl_ZipCode] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AccountClientAccountDeviations] ADD CONSTRAINT [FK_tbl_AccountClientAccountDeviations_col_AccountID] FOREIGN KEY ([col_AccountID]) REFERENCES [dbo].[tbl_Account] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AccountClientAccountDeviations] ADD CONSTRAINT [FK_tbl_AccountClientAccountDeviations_col_AccountClientID] FOREIGN KEY ([col_AccountClientID]) REFERENCES [dbo].[tbl_AccountClient] ([col_ID]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_AccountClientAccountSumDeviation] ADD CONSTRAINT [FK_tbl_AccountClientAccountSumDeviation_col_AccountID] FOREIGN KEY ([col_AccountID]) REFERENCES [dbo].[tbl_Account] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AccountClientAccountSumDeviation] ADD CONSTRAINT [FK_tbl_AccountClientAccountSumDeviation_col_AccountSumID] FOREIGN KEY ([col_AccountSumID]) REFERENCES [dbo].[tbl_Account] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AccountClientAccountSumDeviation] ADD CONSTRAINT [FK_tbl_AccountClientAccountSumDeviation_col_AccountClientID] FOREIGN KEY ([col_AccountClientID]) REFERENCES [dbo].[tbl_AccountClient] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AccountClientAccountSumDeviation] ADD CONSTRAINT [FK_tbl_AccountClientAccountSumDeviation_10] FOREIGN KEY ([col_ExportDefinitionID]) REFERENCES [dbo].[tbl_ExportDefinition] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AccountClientAutomatedExportSettings] ADD CONSTRAINT [FK_tbl_AccountClientAutomatedExportSettings_11] FOREIGN KEY ([col_AccountClientID]) REFERENCES [dbo].[tbl_AccountClient] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AccountClientAutomatedExportSettings] ADD CONSTRAINT [FK_tbl_AccountClientAutomatedExportSettings_12] FOREIGN KEY ([col_ExportDefinitionID]) REFERENCES [dbo].[tbl_ExportDefinition] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AccountClientBankAccount] ADD CONSTRAINT [FK_tbl_AccountClientBankAccount_col_AccountClientID] FOREIGN KEY ([col_AccountClientID]) REFERENCES [dbo].[tbl_AccountClient] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AccountClientExportSettings] ADD CONSTRAINT [FK_tbl_AccountClientExportSettings_col_AccountClientID] FOREIGN KEY ([col_AccountClientID]) REFERENCES [dbo].[tbl_AccountClient] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AccountClientExportSettings] ADD CONSTRAINT [FK_tbl_AccountClientExportSettings_col_ExportDefinitionID] FOREIGN KEY ([col_ExportDefinitionID]) REFERENCES [dbo].[tbl_ExportDefinition] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AccountClientLedgerExport] ADD CONSTRAINT [FK_tbl_AccountClientLedgerExport_col_AccountClientID] FOREIGN KEY ([col_AccountClientID]) REFERENCES [dbo].[tbl_AccountClient] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AccountClientLedgerExport] ADD CONSTRAINT [FK_tbl_AccountClientLedgerExport_col_CustomerID] FOREIGN KEY ([col_CustomerID]) REFERENCES [dbo].[tbl_Customer] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AccountClientTaxGroupDeviations] ADD CONSTRAINT [FK_tbl_AccountClientTaxGroupDeviations_col_TaxGroupID] FOREIGN KEY ([col_TaxGroupID]) REFERENCES [dbo].[tbl_TaxGroup] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AccountClientTaxGroupDeviations] ADD CONSTRAINT [FK_tbl_AccountClientTaxGroupDeviations_col_AccountClientID] FOREIGN KEY ([col_AccountClientID]) REFERENCES [dbo].[tbl_AccountClient] ([col_ID]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_Address] ADD CONSTRAINT [FK_tbl_Address_col_ZipCodeID] FOREIGN KEY ([col_ZipCodeID]) REFERENCES [dbo].[tbl_ZipCode] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AgriaClaim] ADD CONSTRAINT [FK_tbl_AgriaClaim_col_ResponsibleUserID] FOREIGN KEY ([col_ResponsibleUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AgriaClaim] ADD CONSTRAINT [FK_tbl_AgriaClaim_col_JournalID] FOREIGN KEY ([col_JournalID]) REFERENCES [dbo].[tbl_Journal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Animal] ADD CONSTRAINT [FK_tbl_Animal_col_AnimalBreedID] FOREIGN KEY ([col_AnimalBreedID]) REFERENCES [dbo].[tbl_AnimalBreed] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Animal] ADD CONSTRAINT [FK_tbl_Animal_col_AnimalColorID] FOREIGN KEY ([col_AnimalColorID]) REFERENCES [dbo].[tbl_AnimalColor] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Animal] ADD CONSTRAINT [FK_tbl_Animal_col_AnimalInactiveID] FOREIGN KEY ([col_AnimalInactiveID]) REFERENCES [dbo].[tbl_AnimalInactive] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Animal] ADD CONSTRAINT [FK_tbl_Animal_col_AnimalSexID] FOREIGN KEY ([col_AnimalSexID]) REFERENCES [dbo].[tbl_AnimalSex] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Animal] ADD CONSTRAINT [FK_tbl_Animal_col_AnimalSpeciesID] FOREIGN KEY ([col_AnimalSpeciesID]) REFERENCES [dbo].[tbl_AnimalSpecies] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Animal] ADD CONSTRAINT [FK_tbl_Animal_col_StatusID] FOREIGN KEY ([col_StatusID]) REFERENCES [dbo].[tbl_AnimalStatus] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Animal] ADD CONSTRAINT [FK_tbl_Animal_col_InsuranceCompanyID] FOREIGN KEY ([col_InsuranceCompanyID]) REFERENCES [dbo].[tbl_InsuranceCompany] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Animal] ADD CONSTRAINT [FK_tbl_Animal_col_CustomerID] FOREIGN KEY ([col_CustomerID]) REFERENCES [dbo].[tbl_Customer] ([col_ID]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_Animal] ADD CONSTRAINT [FK_tbl_Animal_col_PaymentByCustomerID] FOREIGN KEY ([col_PaymentByCustomerID]) REFERENCES [dbo].[tbl_Customer] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AnimalBreed] ADD CONSTRAINT [FK_tbl_AnimalBreed_col_AnimalSpeciesID] FOREIGN KEY ([col_AnimalSpeciesID]) REFERENCES [dbo].[tbl_AnimalSpecies] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AnimalBreedTranslation] ADD CONSTRAINT [FK_tbl_AnimalBreedTranslation_col_refID] FOREIGN KEY ([col_refID]) REFERENCES [dbo].[tbl_AnimalBreed] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AnimalCDB] ADD CONSTRAINT [FK_tbl_AnimalCDB_col_AnimalID] FOREIGN KEY ([col_AnimalID]) REFERENCES [dbo].[tbl_Animal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AnimalColorTranslation] ADD CONSTRAINT [FK_tbl_AnimalColorTranslation_col_refID] FOREIGN KEY ([col_refID]) REFERENCES [dbo].[tbl_AnimalColor] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AnimalFjoslogg] ADD CONSTRAINT [FK_tbl_AnimalFjoslogg_col_CustomerID] FOREIGN KEY ([col_CustomerID]) REFERENCES [dbo].[tbl_Customer] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AnimalGender] ADD CONSTRAINT [FK_tbl_AnimalGender_col_SexID] FOREIGN KEY ([col_SexID]) REFERENCES [dbo].[tbl_AnimalSex] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AnimalGender] ADD CONSTRAINT [FK_tbl_AnimalGender_col_SpeciesID] FOREIGN KEY ([col_SpeciesID]) REFERENCES [dbo].[tbl_AnimalSpecies] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AnimalInactiveTranslation] ADD CONSTRAINT [FK_tbl_AnimalInactiveTranslation_col_refID] FOREIGN KEY ([col_refID]) REFERENCES [dbo].[tbl_AnimalInactive] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AnimalMetaIconRelations] ADD CONSTRAINT [FK_tbl_AnimalMetaIconRelations_col_MetaIconId] FOREIGN KEY ([col_MetaIconId]) REFERENCES [dbo].[tbl_AnimalMetaIcons] ([col_Id]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_AnimalMetaIconRelations] ADD CONSTRAINT [FK_tbl_AnimalMetaIconRelations_col_AnimalId] FOREIGN KEY ([col_AnimalId]) REFERENCES [dbo].[tbl_Animal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AnimalSexTranslation] ADD CONSTRAINT [FK_tbl_AnimalSexTranslation_col_refID] FOREIGN KEY ([col_refID]) REFERENCES [dbo].[tbl_AnimalSex] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AnimalSpeciesTranslation] ADD CONSTRAINT [FK_tbl_AnimalSpeciesTranslation_col_refID] FOREIGN KEY ([col_refID]) REFERENCES [dbo].[tbl_AnimalSpecies] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AnimalStatusTranslation] ADD CONSTRAINT [FK_tbl_AnimalStatusTranslation_col_refID] FOREIGN KEY ([col_refID]) REFERENCES [dbo].[tbl_AnimalStatus] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AnimalWeight] ADD CONSTRAINT [FK_tbl_AnimalWeight_col_AnimalID] FOREIGN KEY ([col_AnimalID]) REFERENCES [dbo].[tbl_Animal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AnimalWeight] ADD CONSTRAINT [FK_tbl_AnimalWeight_col_JournalID] FOREIGN KEY ([col_JournalID]) REFERENCES [dbo].[tbl_Journal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Appointment] ADD CONSTRAINT [FK_tbl_Appointment_col_ResponsibleUserID] FOREIGN KEY ([col_ResponsibleUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Appointment] ADD CONSTRAINT [FK_tbl_Appointment_col_CustomerID] FOREIGN KEY ([col_CustomerID]) REFERENCES [dbo].[tbl_Customer] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AppointmentVisits] ADD CONSTRAINT [FK_tbl_AppointmentVisits_col_AnimalID] FOREIGN KEY ([col_AnimalID]) REFERENCES [dbo].[tbl_Animal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AppointmentVisits] ADD CONSTRAINT [FK_tbl_AppointmentVisits_col_AppointmentID] FOREIGN KEY ([col_AppointmentID]) REFERENCES [dbo].[tbl_RosterAppointments] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AppointmentVisits] ADD CONSTRAINT [FK_tbl_AppointmentVisits_col_JournalID] FOREIGN KEY ([col_JournalID]) REFERENCES [dbo].[tbl_Journal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AttachmentData] ADD CONSTRAINT [FK_tbl_AttachmentData_col_TemplateID] FOREIGN KEY ([col_TemplateID]) REFERENCES [dbo].[tbl_AttachmentTemplate] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AttachmentTemplate] ADD CONSTRAINT [FK_tbl_AttachmentTemplate_col_ParentID] FOREIGN KEY ([col_ParentID]) REFERENCES [dbo].[tbl_AttachmentTemplate] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AutomaticDebitationPriceJournal] ADD CONSTRAINT [FK_tbl_AutomaticDebitationPriceJournal_54] FOREIGN KEY ([col_AutomaticDebitationControlID]) REFERENCES [dbo].[tbl_AutomaticDebitationControl] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_AutomaticDebitationPriceJournal] ADD CONSTRAINT [FK_tbl_AutomaticDebitationPriceJournal_col_PriceJournalID] FOREIGN KEY ([col_PriceJournalID]) REFERENCES [dbo].[tbl_PriceJournal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Bill] ADD CONSTRAINT [FK_tbl_Bill_col_AccountClientID] FOREIGN KEY ([col_AccountClientID]) REFERENCES [dbo].[tbl_AccountClient] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Bill] ADD CONSTRAINT [FK_tbl_Bill_col_RefBillID] FOREIGN KEY ([col_RefBillID]) REFERENCES [dbo].[tbl_Bill] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Bill] ADD CONSTRAINT [FK_tbl_Bill_col_CustomerID] FOREIGN KEY ([col_CustomerID]) REFERENCES [dbo].[tbl_Customer] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Bill] ADD CONSTRAINT [FK_tbl_Bill_col_ReceiptWrittenFromDepartmentID] FOREIGN KEY ([col_ReceiptWrittenFromDepartmentID]) REFERENCES [dbo].[tbl_Department] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_BillPrint] ADD CONSTRAINT [FK_tbl_BillPrint_col_ID] FOREIGN KEY ([col_ID]) REFERENCES [dbo].[tbl_Bill] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_BillReminder] ADD CONSTRAINT [FK_tbl_BillReminder_col_BillID] FOREIGN KEY ([col_BillID]) REFERENCES [dbo].[tbl_Bill] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_BillSub] ADD CONSTRAINT [FK_tbl_BillSub_col_CardID] FOREIGN KEY ([col_CardID]) REFERENCES [dbo].[tbl_CreditCard] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_BillSub] ADD CONSTRAINT [FK_tbl_BillSub_col_AccountUserID] FOREIGN KEY ([col_AccountUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_BillSub] ADD CONSTRAINT [FK_tbl_BillSub_col_AppliedEOCRate] FOREIGN KEY ([col_AppliedEOCRate]) REFERENCES [dbo].[tbl_RosterAppointments] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_BillSub] ADD CONSTRAINT [FK_tbl_BillSub_col_BillID] FOREIGN KEY ([col_BillID]) REFERENCES [dbo].[tbl_Bill] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_BillSubExport] ADD CONSTRAINT [FK_tbl_BillSubExport_col_BillSubID] FOREIGN KEY ([col_BillSubID]) REFERENCES [dbo].[tbl_BillSub] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_BusinessRules] ADD CONSTRAINT [FK_tbl_BusinessRules_col_ClinicID] FOREIGN KEY ([col_ClinicID]) REFERENCES [dbo].[tbl_Clinic] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CashTransactionExport] ADD CONSTRAINT [FK_tbl_CashTransactionExport_col_AccountClientID] FOREIGN KEY ([col_AccountClientID]) REFERENCES [dbo].[tbl_AccountClient] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CashTransactionExport] ADD CONSTRAINT [FK_tbl_CashTransactionExport_col_CashRegister] FOREIGN KEY ([col_CashRegister]) REFERENCES [dbo].[tbl_CashRegisters] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CleanCashSettings] ADD CONSTRAINT [FK_tbl_CleanCashSettings_col_AccountClientID] FOREIGN KEY ([col_AccountClientID]) REFERENCES [dbo].[tbl_AccountClient] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Clinic] ADD CONSTRAINT [FK_tbl_Clinic_col_ConsernID] FOREIGN KEY ([col_ConsernID]) REFERENCES [dbo].[tbl_Consern] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Clinic] ADD CONSTRAINT [FK_tbl_Clinic_col_ZipCodeID] FOREIGN KEY ([col_ZipCodeID]) REFERENCES [dbo].[tbl_ZipCode] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Clinic] ADD CONSTRAINT [FK_tbl_Clinic_col_RegionID] FOREIGN KEY ([col_RegionID]) REFERENCES [dbo].[tbl_Region] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ClinicalJournal] ADD CONSTRAINT [FK_tbl_ClinicalJournal_col_JournalAttachmentID] FOREIGN KEY ([col_JournalAttachmentID]) REFERENCES [dbo].[tbl_JournalAttachment] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ClinicalJournal] ADD CONSTRAINT [FK_tbl_ClinicalJournal_col_JournalID] FOREIGN KEY ([col_JournalID]) REFERENCES [dbo].[tbl_Journal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CollectionJournal] ADD CONSTRAINT [FK_tbl_CollectionJournal_col_AnimalSpeciesID] FOREIGN KEY ([col_AnimalSpeciesID]) REFERENCES [dbo].[tbl_AnimalSpecies] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CollectionJournal] ADD CONSTRAINT [FK_tbl_CollectionJournal_col_DepartmentID] FOREIGN KEY ([col_DepartmentID]) REFERENCES [dbo].[tbl_Department] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CollectionJournalMedicine] ADD CONSTRAINT [FK_tbl_CollectionJournalMedicine_col_MedicineAdminID] FOREIGN KEY ([col_MedicineAdminID]) REFERENCES [dbo].[tbl_MedicineAdmin] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CollectionJournalMedicine] ADD CONSTRAINT [FK_tbl_CollectionJournalMedicine_col_DoseMedicineUnitID] FOREIGN KEY ([col_DoseMedicineUnitID]) REFERENCES [dbo].[tbl_MedicineUnit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CollectionJournalMedicine] ADD CONSTRAINT [FK_tbl_CollectionJournalMedicine_col_AdministratedByEnumID] FOREIGN KEY ([col_AdministratedByEnumID]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CollectionJournalMedicine] ADD CONSTRAINT [FK_tbl_CollectionJournalMedicine_81] FOREIGN KEY ([col_AdministrationReasonEnumID]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CollectionJournalMedicine] ADD CONSTRAINT [FK_tbl_CollectionJournalMedicine_82] FOREIGN KEY ([col_MedicineWithdrawalPeriodCompetitionUnitEnumID]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CollectionJournalMedicine] ADD CONSTRAINT [FK_tbl_CollectionJournalMedicine_83] FOREIGN KEY ([col_MedicineWithdrawalPeriodProductsUnitEnumID]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CollectionJournalMedicine] ADD CONSTRAINT [FK_tbl_CollectionJournalMedicine_84] FOREIGN KEY ([col_MedicineWithdrawalPeriodSlaughteringUnitEnumID]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CollectionJournalMedicine] ADD CONSTRAINT [FK_tbl_CollectionJournalMedicine_col_CollectionJournalID] FOREIGN KEY ([col_CollectionJournalID]) REFERENCES [dbo].[tbl_CollectionJournal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CollectionJournalMedicine] ADD CONSTRAINT [FK_tbl_CollectionJournalMedicine_col_MedicineID] FOREIGN KEY ([col_MedicineID]) REFERENCES [dbo].[tbl_Medicine] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CollectionJournalPrice] ADD CONSTRAINT [FK_tbl_CollectionJournalPrice_col_CollectionJournalID] FOREIGN KEY ([col_CollectionJournalID]) REFERENCES [dbo].[tbl_CollectionJournal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CollectionJournalPrice] ADD CONSTRAINT [FK_tbl_CollectionJournalPrice_col_PriceJournalID] FOREIGN KEY ([col_PriceJournalID]) REFERENCES [dbo].[tbl_PriceJournal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CollectionJournalProcedure] ADD CONSTRAINT [FK_tbl_CollectionJournalProcedure_col_CollectionID] FOREIGN KEY ([col_CollectionID]) REFERENCES [dbo].[tbl_CollectionJournal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CollectionJournalReminder] ADD CONSTRAINT [FK_tbl_CollectionJournalReminder_col_ReminderTypeID] FOREIGN KEY ([col_ReminderTypeID]) REFERENCES [dbo].[tbl_ReminderType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CollectionJournalReminder] ADD CONSTRAINT [FK_tbl_CollectionJournalReminder_col_CollectionJournalID] FOREIGN KEY ([col_CollectionJournalID]) REFERENCES [dbo].[tbl_CollectionJournal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CollectionJournalTerminateReminderGroup] ADD CONSTRAINT [FK_tbl_CollectionJournalTerminateReminderGroup_92] FOREIGN KEY ([col_CollectionJournalID]) REFERENCES [dbo].[tbl_CollectionJournal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CollectionJournalVarForm] ADD CONSTRAINT [FK_tbl_CollectionJournalVarForm_col_CollectionJournalID] FOREIGN KEY ([col_CollectionJournalID]) REFERENCES [dbo].[tbl_CollectionJournal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Consern] ADD CONSTRAINT [FK_tbl_Consern_col_ZipCodeID] FOREIGN KEY ([col_ZipCodeID]) REFERENCES [dbo].[tbl_ZipCode] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ContactAccountClient] ADD CONSTRAINT [FK_tbl_ContactAccountClient_col_ContactTypeID] FOREIGN KEY ([col_ContactTypeID]) REFERENCES [dbo].[tbl_ContactType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ContactAccountClient] ADD CONSTRAINT [FK_tbl_ContactAccountClient_col_AccountClientID] FOREIGN KEY ([col_AccountClientID]) REFERENCES [dbo].[tbl_AccountClient] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ContactAddress] ADD CONSTRAINT [FK_tbl_ContactAddress_col_AddressID] FOREIGN KEY ([col_AddressID]) REFERENCES [dbo].[tbl_Address] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ContactAddress] ADD CONSTRAINT [FK_tbl_ContactAddress_col_ContactTypeID] FOREIGN KEY ([col_ContactTypeID]) REFERENCES [dbo].[tbl_ContactType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ContactAddress] ADD CONSTRAINT [FK_tbl_ContactAddress_col_UserID] FOREIGN KEY ([col_UserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ContactClinic] ADD CONSTRAINT [FK_tbl_ContactClinic_col_ContactTypeID] FOREIGN KEY ([col_ContactTypeID]) REFERENCES [dbo].[tbl_ContactType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ContactClinic] ADD CONSTRAINT [FK_tbl_ContactClinic_col_ClinicID] FOREIGN KEY ([col_ClinicID]) REFERENCES [dbo].[tbl_Clinic] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ContactCustomer] ADD CONSTRAINT [FK_tbl_ContactCustomer_col_ContactTypeID] FOREIGN KEY ([col_ContactTypeID]) REFERENCES [dbo].[tbl_ContactType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ContactCustomer] ADD CONSTRAINT [FK_tbl_ContactCustomer_col_CustomerID] FOREIGN KEY ([col_CustomerID]) REFERENCES [dbo].[tbl_Customer] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ContactDepartment] ADD CONSTRAINT [FK_tbl_ContactDepartment_col_ContactTypeID] FOREIGN KEY ([col_ContactTypeID]) REFERENCES [dbo].[tbl_ContactType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ContactDepartment] ADD CONSTRAINT [FK_tbl_ContactDepartment_col_DepartmentID] FOREIGN KEY ([col_DepartmentID]) REFERENCES [dbo].[tbl_Department] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ContactStoreSupplier] ADD CONSTRAINT [FK_tbl_ContactStoreSupplier_col_ContactTypeID] FOREIGN KEY ([col_ContactTypeID]) REFERENCES [dbo].[tbl_ContactType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ContactStoreSupplier] ADD CONSTRAINT [FK_tbl_ContactStoreSupplier_col_SupplierID] FOREIGN KEY ([col_SupplierID]) REFERENCES [dbo].[tbl_StoreSupplier] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ContactTypeTranslation] ADD CONSTRAINT [FK_tbl_ContactTypeTranslation_col_refID] FOREIGN KEY ([col_refID]) REFERENCES [dbo].[tbl_ContactType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ContactUser] ADD CONSTRAINT [FK_tbl_ContactUser_col_ContactTypeID] FOREIGN KEY ([col_ContactTypeID]) REFERENCES [dbo].[tbl_ContactType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ContactUser] ADD CONSTRAINT [FK_tbl_ContactUser_col_RefUserID] FOREIGN KEY ([col_RefUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Customer] ADD CONSTRAINT [FK_tbl_Customer_col_MainSpeciesID] FOREIGN KEY ([col_MainSpeciesID]) REFERENCES [dbo].[tbl_AnimalSpecies] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Customer] ADD CONSTRAINT [FK_tbl_Customer_col_CustomerTypeID] FOREIGN KEY ([col_CustomerTypeID]) REFERENCES [dbo].[tbl_CustomerType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Customer] ADD CONSTRAINT [FK_tbl_Customer_col_StdUserID] FOREIGN KEY ([col_StdUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Customer] ADD CONSTRAINT [FK_tbl_Customer_col_ZipCodeID] FOREIGN KEY ([col_ZipCodeID]) REFERENCES [dbo].[tbl_ZipCode] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Customer] ADD CONSTRAINT [FK_tbl_Customer_col_DrivingRegionID] FOREIGN KEY ([col_DrivingRegionID]) REFERENCES [dbo].[tbl_DrivingRegion] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CustomerConsent] ADD CONSTRAINT [FK_tbl_CustomerConsent_col_ConsentID] FOREIGN KEY ([col_ConsentID]) REFERENCES [dbo].[tbl_Consent] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CustomerConsent] ADD CONSTRAINT [FK_tbl_CustomerConsent_col_CustomerID] FOREIGN KEY ([col_CustomerID]) REFERENCES [dbo].[tbl_Customer] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CustomerConsentExtendedValidity] ADD CONSTRAINT [FK_tbl_CustomerConsentExtendedValidity_col_ConsentID] FOREIGN KEY ([col_ConsentID]) REFERENCES [dbo].[tbl_Consent] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CustomerConsentExtendedValidity] ADD CONSTRAINT [FK_tbl_CustomerConsentExtendedValidity_col_CustomerID] FOREIGN KEY ([col_CustomerID]) REFERENCES [dbo].[tbl_Customer] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CustomerContactLog] ADD CONSTRAINT [FK_tbl_CustomerContactLog_col_TaskID] FOREIGN KEY ([col_TaskID]) REFERENCES [dbo].[tbl_Task] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CustomerContactLog] ADD CONSTRAINT [FK_tbl_CustomerContactLog_col_AnimalID] FOREIGN KEY ([col_AnimalID]) REFERENCES [dbo].[tbl_Animal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CustomerContactLog] ADD CONSTRAINT [FK_tbl_CustomerContactLog_col_ResponsibleUserID] FOREIGN KEY ([col_ResponsibleUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CustomerContactLog] ADD CONSTRAINT [FK_tbl_CustomerContactLog_col_JournalID] FOREIGN KEY ([col_JournalID]) REFERENCES [dbo].[tbl_Journal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CustomerContactLog] ADD CONSTRAINT [FK_tbl_CustomerContactLog_col_ReminderID] FOREIGN KEY ([col_ReminderID]) REFERENCES [dbo].[tbl_Reminder] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CustomerContactLog] ADD CONSTRAINT [FK_tbl_CustomerContactLog_col_CustomerID] FOREIGN KEY ([col_CustomerID]) REFERENCES [dbo].[tbl_Customer] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_CustomerTypeTranslation] ADD CONSTRAINT [FK_tbl_CustomerTypeTranslation_col_refID] FOREIGN KEY ([col_refID]) REFERENCES [dbo].[tbl_CustomerType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Department] ADD CONSTRAINT [FK_tbl_Department_col_ReportLayoutHeadingID] FOREIGN KEY ([col_ReportLayoutHeadingID]) REFERENCES [dbo].[tbl_ReportLayout] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Department] ADD CONSTRAINT [FK_tbl_Department_col_ReportLayoutBottomID] FOREIGN KEY ([col_ReportLayoutBottomID]) REFERENCES [dbo].[tbl_ReportLayout] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Department] ADD CONSTRAINT [FK_tbl_Department_col_ZipCodeId] FOREIGN KEY ([col_ZipCodeId]) REFERENCES [dbo].[tbl_ZipCode] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Department] ADD CONSTRAINT [FK_tbl_Department_col_ClinicID] FOREIGN KEY ([col_ClinicID]) REFERENCES [dbo].[tbl_Clinic] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_DepartmentComputerName] ADD CONSTRAINT [FK_tbl_DepartmentComputerName_col_DepartmentID] FOREIGN KEY ([col_DepartmentID]) REFERENCES [dbo].[tbl_Department] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_DepartmentDeviations] ADD CONSTRAINT [FK_tbl_DepartmentDeviations_col_AccountClientID] FOREIGN KEY ([col_AccountClientID]) REFERENCES [dbo].[tbl_AccountClient] ([col_ID]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_DepartmentDeviations] ADD CONSTRAINT [FK_tbl_DepartmentDeviations_col_DepartmentID] FOREIGN KEY ([col_DepartmentID]) REFERENCES [dbo].[tbl_Department] ([col_ID]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_Dieting] ADD CONSTRAINT [FK_tbl_Dieting_col_DietingFoodID] FOREIGN KEY ([col_DietingFoodID]) REFERENCES [dbo].[tbl_DietingFood] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Dieting] ADD CONSTRAINT [FK_tbl_Dieting_col_ReductionLevelEnumID] FOREIGN KEY ([col_ReductionLevelEnumID]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Dieting] ADD CONSTRAINT [FK_tbl_Dieting_col_ActivityLevelEnumID] FOREIGN KEY ([col_ActivityLevelEnumID]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Dieting] ADD CONSTRAINT [FK_tbl_Dieting_col_JournalID] FOREIGN KEY ([col_JournalID]) REFERENCES [dbo].[tbl_Journal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_DietingFood] ADD CONSTRAINT [FK_tbl_DietingFood_col_DietingFoodSupplierID] FOREIGN KEY ([col_DietingFoodSupplierID]) REFERENCES [dbo].[tbl_DietingFoodSupplier] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_DietingFoodActivity] ADD CONSTRAINT [FK_tbl_DietingFoodActivity_col_DietingFoodID] FOREIGN KEY ([col_DietingFoodID]) REFERENCES [dbo].[tbl_DietingFood] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_DietingWeightReduction] ADD CONSTRAINT [FK_tbl_DietingWeightReduction_col_AnimalSpeciesID] FOREIGN KEY ([col_AnimalSpeciesID]) REFERENCES [dbo].[tbl_AnimalSpecies] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_EnumValueTranslation] ADD CONSTRAINT [FK_tbl_EnumValueTranslation_col_RefEnumValueID] FOREIGN KEY ([col_RefEnumValueID]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Export] ADD CONSTRAINT [FK_tbl_Export_col_AccountClientID] FOREIGN KEY ([col_AccountClientID]) REFERENCES [dbo].[tbl_AccountClient] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Export] ADD CONSTRAINT [FK_tbl_Export_col_ExportDefinitionID] FOREIGN KEY ([col_ExportDefinitionID]) REFERENCES [dbo].[tbl_ExportDefinition] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ExportSub] ADD CONSTRAINT [FK_tbl_ExportSub_col_ExportID] FOREIGN KEY ([col_ExportID]) REFERENCES [dbo].[tbl_Export] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ExternalServiceAccount] ADD CONSTRAINT [FK_tbl_ExternalServiceAccount_col_ClinicID] FOREIGN KEY ([col_ClinicID]) REFERENCES [dbo].[tbl_Clinic] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ExternalServiceCase] ADD CONSTRAINT [FK_tbl_ExternalServiceCase_col_ClinicID] FOREIGN KEY ([col_ClinicID]) REFERENCES [dbo].[tbl_Clinic] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ExternalServiceCaseCommunication] ADD CONSTRAINT [FK_tbl_ExternalServiceCaseCommunication_col_CaseID] FOREIGN KEY ([col_CaseID]) REFERENCES [dbo].[tbl_ExternalServiceCase] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ExtraModuleSub] ADD CONSTRAINT [FK_tbl_ExtraModuleSub_col_ExtraModuleID] FOREIGN KEY ([col_ExtraModuleID]) REFERENCES [dbo].[tbl_ExtraModule] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_GeneralLetter] ADD CONSTRAINT [FK_tbl_GeneralLetter_col_JournalID] FOREIGN KEY ([col_JournalID]) REFERENCES [dbo].[tbl_Journal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_GroupJournalHelp] ADD CONSTRAINT [FK_tbl_GroupJournalHelp_col_ParentGroupJournalHelpID] FOREIGN KEY ([col_ParentGroupJournalHelpID]) REFERENCES [dbo].[tbl_GroupJournalHelp] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_GroupJournalHelpTranslation] ADD CONSTRAINT [FK_tbl_GroupJournalHelpTranslation_col_RefID] FOREIGN KEY ([col_RefID]) REFERENCES [dbo].[tbl_GroupJournalHelp] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Hospitalise] ADD CONSTRAINT [FK_tbl_Hospitalise_col_HospitaliseBoxID] FOREIGN KEY ([col_HospitaliseBoxID]) REFERENCES [dbo].[tbl_HospitaliseBox] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Hospitalise] ADD CONSTRAINT [FK_tbl_Hospitalise_col_SurveyTemplateID] FOREIGN KEY ([col_SurveyTemplateID]) REFERENCES [dbo].[tbl_SurveyTemplate] ([col_ID]) ON DELETE SET NULL
GO
ALTER TABLE [dbo].[tbl_Hospitalise] ADD CONSTRAINT [FK_tbl_Hospitalise_col_JournalID] FOREIGN KEY ([col_JournalID]) REFERENCES [dbo].[tbl_Journal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseBox] ADD CONSTRAINT [FK_tbl_HospitaliseBox_col_HospitaliseStableID] FOREIGN KEY ([col_HospitaliseStableID]) REFERENCES [dbo].[tbl_HospitaliseStable] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseDailyNote] ADD CONSTRAINT [FK_tbl_HospitaliseDailyNote_col_ResponsibleUserID] FOREIGN KEY ([col_ResponsibleUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseDailyNote] ADD CONSTRAINT [FK_tbl_HospitaliseDailyNote_col_HospitaliseID] FOREIGN KEY ([col_HospitaliseID]) REFERENCES [dbo].[tbl_Hospitalise] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseMedicinePlan] ADD CONSTRAINT [FK_tbl_HospitaliseMedicinePlan_col_MedicineAdminID] FOREIGN KEY ([col_MedicineAdminID]) REFERENCES [dbo].[tbl_MedicineAdmin] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseMedicinePlan] ADD CONSTRAINT [FK_tbl_HospitaliseMedicinePlan_col_HospitaliseID] FOREIGN KEY ([col_HospitaliseID]) REFERENCES [dbo].[tbl_Hospitalise] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseMedicinePlan] ADD CONSTRAINT [FK_tbl_HospitaliseMedicinePlan_col_WrittenByUserID] FOREIGN KEY ([col_WrittenByUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseMedicinePlan] ADD CONSTRAINT [FK_tbl_HospitaliseMedicinePlan_col_ResponsibleUserID] FOREIGN KEY ([col_ResponsibleUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseMedicinePlan] ADD CONSTRAINT [FK_tbl_HospitaliseMedicinePlan_col_MedicinePackageID] FOREIGN KEY ([col_MedicinePackageID]) REFERENCES [dbo].[tbl_MedicinePackage] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseMedicinePlan] ADD CONSTRAINT [FK_tbl_HospitaliseMedicinePlan_col_MedicineUnitID] FOREIGN KEY ([col_MedicineUnitID]) REFERENCES [dbo].[tbl_MedicineUnit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseMedicinePlan] ADD CONSTRAINT [FK_tbl_HospitaliseMedicinePlan_col_MedicineID] FOREIGN KEY ([col_MedicineID]) REFERENCES [dbo].[tbl_Medicine] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseMedicinePlanTemplate] ADD CONSTRAINT [FK_tbl_HospitaliseMedicinePlanTemplate_165] FOREIGN KEY ([col_HospitaliseTemplateID]) REFERENCES [dbo].[tbl_HospitaliseTemplate] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseMedicinePlanTemplate] ADD CONSTRAINT [FK_tbl_HospitaliseMedicinePlanTemplate_col_MedicineID] FOREIGN KEY ([col_MedicineID]) REFERENCES [dbo].[tbl_Medicine] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseMedicinePlanTemplate] ADD CONSTRAINT [FK_tbl_HospitaliseMedicinePlanTemplate_col_MedicineAdminID] FOREIGN KEY ([col_MedicineAdminID]) REFERENCES [dbo].[tbl_MedicineAdmin] ([col_ID]) ON DELETE SET NULL
GO
ALTER TABLE [dbo].[tbl_HospitaliseMedicinePlanTemplate] ADD CONSTRAINT [FK_tbl_HospitaliseMedicinePlanTemplate_col_MedicinePackageID] FOREIGN KEY ([col_MedicinePackageID]) REFERENCES [dbo].[tbl_MedicinePackage] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseMedicinePlanTemplate] ADD CONSTRAINT [FK_tbl_HospitaliseMedicinePlanTemplate_col_MedicineUnitID] FOREIGN KEY ([col_MedicineUnitID]) REFERENCES [dbo].[tbl_MedicineUnit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseMedicinePlanTemplate] ADD CONSTRAINT [FK_tbl_HospitaliseMedicinePlanTemplate_col_WrittenByUserID] FOREIGN KEY ([col_WrittenByUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseMedicinePlanTemplate] ADD CONSTRAINT [FK_tbl_HospitaliseMedicinePlanTemplate_col_ResponsibleUserID] FOREIGN KEY ([col_ResponsibleUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseMedicineWorklist] ADD CONSTRAINT [FK_tbl_HospitaliseMedicineWorklist_172] FOREIGN KEY ([col_HospitaliseMedicinePlanID]) REFERENCES [dbo].[tbl_HospitaliseMedicinePlan] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseMedicineWorklist] ADD CONSTRAINT [FK_tbl_HospitaliseMedicineWorklist_col_MedicineUnitID] FOREIGN KEY ([col_MedicineUnitID]) REFERENCES [dbo].[tbl_MedicineUnit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseMedicineWorklist] ADD CONSTRAINT [FK_tbl_HospitaliseMedicineWorklist_col_AdministeredByUserID] FOREIGN KEY ([col_AdministeredByUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseMedicineWorklist] ADD CONSTRAINT [FK_tbl_HospitaliseMedicineWorklist_col_JournalMedicineID] FOREIGN KEY ([col_JournalMedicineID]) REFERENCES [dbo].[tbl_JournalMedicine] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseObservation] ADD CONSTRAINT [FK_tbl_HospitaliseObservation_col_WrittenByUserID] FOREIGN KEY ([col_WrittenByUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseObservation] ADD CONSTRAINT [FK_tbl_HospitaliseObservation_col_HospitaliseID] FOREIGN KEY ([col_HospitaliseID]) REFERENCES [dbo].[tbl_Hospitalise] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseStable] ADD CONSTRAINT [FK_tbl_HospitaliseStable_col_ClinicID] FOREIGN KEY ([col_ClinicID]) REFERENCES [dbo].[tbl_Clinic] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseTemplate] ADD CONSTRAINT [FK_tbl_HospitaliseTemplate_col_SurveyTemplateID] FOREIGN KEY ([col_SurveyTemplateID]) REFERENCES [dbo].[tbl_SurveyTemplate] ([col_ID]) ON DELETE SET NULL
GO
ALTER TABLE [dbo].[tbl_HospitaliseTreatmentPlan] ADD CONSTRAINT [FK_tbl_HospitaliseTreatmentPlan_col_HospitaliseID] FOREIGN KEY ([col_HospitaliseID]) REFERENCES [dbo].[tbl_Hospitalise] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseTreatmentPlan] ADD CONSTRAINT [FK_tbl_HospitaliseTreatmentPlan_col_WrittenByUserID] FOREIGN KEY ([col_WrittenByUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseTreatmentPlan] ADD CONSTRAINT [FK_tbl_HospitaliseTreatmentPlan_col_ResponsibleUserID] FOREIGN KEY ([col_ResponsibleUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseTreatmentPlan] ADD CONSTRAINT [FK_tbl_HospitaliseTreatmentPlan_col_PriceJournalID] FOREIGN KEY ([col_PriceJournalID]) REFERENCES [dbo].[tbl_PriceJournal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseTreatmentPlanTemplate] ADD CONSTRAINT [FK_tbl_HospitaliseTreatmentPlanTemplate_184] FOREIGN KEY ([col_HospitaliseTemplateID]) REFERENCES [dbo].[tbl_HospitaliseTemplate] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseTreatmentPlanTemplate] ADD CONSTRAINT [FK_tbl_HospitaliseTreatmentPlanTemplate_col_PriceJournalID] FOREIGN KEY ([col_PriceJournalID]) REFERENCES [dbo].[tbl_PriceJournal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseTreatmentPlanTemplate] ADD CONSTRAINT [FK_tbl_HospitaliseTreatmentPlanTemplate_col_WrittenByUserID] FOREIGN KEY ([col_WrittenByUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseTreatmentPlanTemplate] ADD CONSTRAINT [FK_tbl_HospitaliseTreatmentPlanTemplate_187] FOREIGN KEY ([col_ResponsibleUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseTreatmentWorklist] ADD CONSTRAINT [FK_tbl_HospitaliseTreatmentWorklist_188] FOREIGN KEY ([col_HospitaliseTreatmentPlanID]) REFERENCES [dbo].[tbl_HospitaliseTreatmentPlan] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseTreatmentWorklist] ADD CONSTRAINT [FK_tbl_HospitaliseTreatmentWorklist_col_AdministeredByUserID] FOREIGN KEY ([col_AdministeredByUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_HospitaliseTreatmentWorklist] ADD CONSTRAINT [FK_tbl_HospitaliseTreatmentWorklist_col_JournalTreatmentID] FOREIGN KEY ([col_JournalTreatmentID]) REFERENCES [dbo].[tbl_JournalTreatment] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_IfInjury] ADD CONSTRAINT [FK_tbl_IfInjury_col_ResponsibleUserID] FOREIGN KEY ([col_ResponsibleUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_IfInjury] ADD CONSTRAINT [FK_tbl_IfInjury_col_JournalID] FOREIGN KEY ([col_JournalID]) REFERENCES [dbo].[tbl_Journal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_IfInjury] ADD CONSTRAINT [FK_tbl_IfInjury_col_BillID] FOREIGN KEY ([col_BillID]) REFERENCES [dbo].[tbl_Bill] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Insemination] ADD CONSTRAINT [FK_tbl_Insemination_col_ResponsibleUserID] FOREIGN KEY ([col_ResponsibleUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Insemination] ADD CONSTRAINT [FK_tbl_Insemination_col_VisitID] FOREIGN KEY ([col_VisitID]) REFERENCES [dbo].[tbl_Visit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InseminationSalaryCode] ADD CONSTRAINT [FK_tbl_InseminationSalaryCode_col_InseminationID] FOREIGN KEY ([col_InseminationID]) REFERENCES [dbo].[tbl_Insemination] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InseminationSalaryCode] ADD CONSTRAINT [FK_tbl_InseminationSalaryCode_col_SalaryCodeID] FOREIGN KEY ([col_SalaryCodeID]) REFERENCES [dbo].[tbl_SalaryCode] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InsuranceClaimAnswer] ADD CONSTRAINT [FK_tbl_InsuranceClaimAnswer_col_ResponseID] FOREIGN KEY ([col_ResponseID]) REFERENCES [dbo].[tbl_WsResponse] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InsuranceClaimCertificateExported] ADD CONSTRAINT [FK_tbl_InsuranceClaimCertificateExported_199] FOREIGN KEY ([col_JournalAttachmentID]) REFERENCES [dbo].[tbl_JournalAttachment] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InsuranceClaimCertificateExported] ADD CONSTRAINT [FK_tbl_InsuranceClaimCertificateExported_col_BillId] FOREIGN KEY ([col_BillId]) REFERENCES [dbo].[tbl_Bill] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InsuranceClaimCertificateExported] ADD CONSTRAINT [FK_tbl_InsuranceClaimCertificateExported_col_JournalId] FOREIGN KEY ([col_JournalId]) REFERENCES [dbo].[tbl_Journal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InsuranceClaimConnectedBillRows] ADD CONSTRAINT [FK_tbl_InsuranceClaimConnectedBillRows_202] FOREIGN KEY ([col_JournalAttachmentID]) REFERENCES [dbo].[tbl_JournalAttachment] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InsuranceClaimConnectedBillRows] ADD CONSTRAINT [FK_tbl_InsuranceClaimConnectedBillRows_col_JournalId] FOREIGN KEY ([col_JournalId]) REFERENCES [dbo].[tbl_Journal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InsuranceClaimConnectedDiagnosis] ADD CONSTRAINT [FK_tbl_InsuranceClaimConnectedDiagnosis_204] FOREIGN KEY ([col_JournalAttachmentID]) REFERENCES [dbo].[tbl_JournalAttachment] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InsuranceCompany] ADD CONSTRAINT [FK_tbl_InsuranceCompany_col_ID] FOREIGN KEY ([col_ID]) REFERENCES [dbo].[tbl_Customer] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InsuranceCompanyServiceCode] ADD CONSTRAINT [FK_tbl_InsuranceCompanyServiceCode_col_InsuranceCompanyID] FOREIGN KEY ([col_InsuranceCompanyID]) REFERENCES [dbo].[tbl_InsuranceCompany] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InsuranceCompanyServiceCode] ADD CONSTRAINT [FK_tbl_InsuranceCompanyServiceCode_col_AccountClientID] FOREIGN KEY ([col_AccountClientID]) REFERENCES [dbo].[tbl_AccountClient] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryAssembly] ADD CONSTRAINT [FK_tbl_InventoryAssembly_col_ItemID] FOREIGN KEY ([col_ItemID]) REFERENCES [dbo].[tbl_InventoryItem] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryAssembly] ADD CONSTRAINT [FK_tbl_InventoryAssembly_col_PartItemID] FOREIGN KEY ([col_PartItemID]) REFERENCES [dbo].[tbl_InventoryItem] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryAssemblyParts] ADD CONSTRAINT [FK_tbl_InventoryAssemblyParts_col_InventoryUnitID] FOREIGN KEY ([col_InventoryUnitID]) REFERENCES [dbo].[tbl_InventoryUnit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryAssemblyParts] ADD CONSTRAINT [FK_tbl_InventoryAssemblyParts_col_AssemblyPartID] FOREIGN KEY ([col_AssemblyPartID]) REFERENCES [dbo].[tbl_InventoryUnit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryBatch] ADD CONSTRAINT [FK_tbl_InventoryBatch_col_BatchID] FOREIGN KEY ([col_BatchID]) REFERENCES [dbo].[tbl_InventoryMovement] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryClinicPermission] ADD CONSTRAINT [FK_tbl_InventoryClinicPermission_col_LocationID] FOREIGN KEY ([col_LocationID]) REFERENCES [dbo].[tbl_InventoryLocation] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryClinicPermission] ADD CONSTRAINT [FK_tbl_InventoryClinicPermission_col_ID] FOREIGN KEY ([col_ID]) REFERENCES [dbo].[tbl_InventoryUnitLocalPermission] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryClinicPermission] ADD CONSTRAINT [FK_tbl_InventoryClinicPermission_col_ClinicID] FOREIGN KEY ([col_ClinicID]) REFERENCES [dbo].[tbl_Clinic] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryItem] ADD CONSTRAINT [FK_tbl_InventoryItem_col_AccountID] FOREIGN KEY ([col_AccountID]) REFERENCES [dbo].[tbl_Account] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryItem] ADD CONSTRAINT [FK_tbl_InventoryItem_col_AccountingEntityID] FOREIGN KEY ([col_AccountingEntityID]) REFERENCES [dbo].[tbl_AccountClient] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryItem] ADD CONSTRAINT [FK_tbl_InventoryItem_col_ItemGroupID] FOREIGN KEY ([col_ItemGroupID]) REFERENCES [dbo].[tbl_InventoryItemGroup] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryItem] ADD CONSTRAINT [FK_tbl_InventoryItem_col_PriceSettingMethod] FOREIGN KEY ([col_PriceSettingMethod]) REFERENCES [dbo].[tbl_InventoryItemPriceSettingMethod] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryItem] ADD CONSTRAINT [FK_tbl_InventoryItem_col_TypeID] FOREIGN KEY ([col_TypeID]) REFERENCES [dbo].[tbl_InventoryType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryItem] ADD CONSTRAINT [FK_tbl_InventoryItem_col_TaxGroupID] FOREIGN KEY ([col_TaxGroupID]) REFERENCES [dbo].[tbl_TaxGroup] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryItem] ADD CONSTRAINT [FK_tbl_InventoryItem_col_SalesUnit] FOREIGN KEY ([col_SalesUnit]) REFERENCES [dbo].[tbl_Unit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryItemCategory] ADD CONSTRAINT [FK_tbl_InventoryItemCategory_col_AccountingEntityID] FOREIGN KEY ([col_AccountingEntityID]) REFERENCES [dbo].[tbl_AccountClient] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryItemGroup] ADD CONSTRAINT [FK_tbl_InventoryItemGroup_col_CategoryID] FOREIGN KEY ([col_CategoryID]) REFERENCES [dbo].[tbl_InventoryItemCategory] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryItemSupplier] ADD CONSTRAINT [FK_tbl_InventoryItemSupplier_col_SupplierID] FOREIGN KEY ([col_SupplierID]) REFERENCES [dbo].[tbl_InventorySupplier] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryItemSupplier] ADD CONSTRAINT [FK_tbl_InventoryItemSupplier_col_InventoryItemID] FOREIGN KEY ([col_InventoryItemID]) REFERENCES [dbo].[tbl_InventoryUnit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryLocation] ADD CONSTRAINT [FK_tbl_InventoryLocation_col_AccountClientID] FOREIGN KEY ([col_AccountClientID]) REFERENCES [dbo].[tbl_AccountClient] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryLocation] ADD CONSTRAINT [FK_tbl_InventoryLocation_col_ParentID] FOREIGN KEY ([col_ParentID]) REFERENCES [dbo].[tbl_InventoryLocation] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryLocation] ADD CONSTRAINT [FK_tbl_InventoryLocation_col_TopLevelLocationID] FOREIGN KEY ([col_TopLevelLocationID]) REFERENCES [dbo].[tbl_InventoryLocation] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryLocation] ADD CONSTRAINT [FK_tbl_InventoryLocation_col_PostalCodeID] FOREIGN KEY ([col_PostalCodeID]) REFERENCES [dbo].[tbl_ZipCode] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryMovement] ADD CONSTRAINT [FK_tbl_InventoryMovement_col_ReversalOfMovementID] FOREIGN KEY ([col_ReversalOfMovementID]) REFERENCES [dbo].[tbl_InventoryMovement] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryMovement] ADD CONSTRAINT [FK_tbl_InventoryMovement_col_BatchID] FOREIGN KEY ([col_BatchID]) REFERENCES [dbo].[tbl_InventoryMovement] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryMovement] ADD CONSTRAINT [FK_tbl_InventoryMovement_col_ReturnOfMovementID] FOREIGN KEY ([col_ReturnOfMovementID]) REFERENCES [dbo].[tbl_InventoryMovement] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryMovement] ADD CONSTRAINT [FK_tbl_InventoryMovement_col_InventoryUnitID] FOREIGN KEY ([col_InventoryUnitID]) REFERENCES [dbo].[tbl_InventoryUnit] ([col_ID]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_InventoryMovement] ADD CONSTRAINT [FK_tbl_InventoryMovement_col_InventoryLocationID] FOREIGN KEY ([col_InventoryLocationID]) REFERENCES [dbo].[tbl_InventoryLocation] ([col_ID]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_InventoryMovement] ADD CONSTRAINT [FK_tbl_InventoryMovement_col_InventoryPermissionID] FOREIGN KEY ([col_InventoryPermissionID]) REFERENCES [dbo].[tbl_InventoryUnitLocalPermission] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryMovement] ADD CONSTRAINT [FK_tbl_InventoryMovement_col_SalesJournalID] FOREIGN KEY ([col_SalesJournalID]) REFERENCES [dbo].[tbl_Bill] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryMovement] ADD CONSTRAINT [FK_tbl_InventoryMovement_col_MovementTypeID] FOREIGN KEY ([col_MovementTypeID]) REFERENCES [dbo].[tbl_InventoryMovementType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryMovement] ADD CONSTRAINT [FK_tbl_InventoryMovement_col_PurchaseOrderID] FOREIGN KEY ([col_PurchaseOrderID]) REFERENCES [dbo].[tbl_InventoryPurchaseOrder] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryMovement] ADD CONSTRAINT [FK_tbl_InventoryMovement_col_RecipientUser] FOREIGN KEY ([col_RecipientUser]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryMovementDetail] ADD CONSTRAINT [FK_tbl_InventoryMovementDetail_col_BillSubID] FOREIGN KEY ([col_BillSubID]) REFERENCES [dbo].[tbl_BillSub] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryMovementDetail] ADD CONSTRAINT [FK_tbl_InventoryMovementDetail_col_ItemID] FOREIGN KEY ([col_ItemID]) REFERENCES [dbo].[tbl_InventoryItem] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryMovementDetail] ADD CONSTRAINT [FK_tbl_InventoryMovementDetail_col_MovementID] FOREIGN KEY ([col_MovementID]) REFERENCES [dbo].[tbl_InventoryMovement] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryMovementDetail] ADD CONSTRAINT [FK_tbl_InventoryMovementDetail_col_WarehouseID] FOREIGN KEY ([col_WarehouseID]) REFERENCES [dbo].[tbl_InventoryWarehouse] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryMovementDetail] ADD CONSTRAINT [FK_tbl_InventoryMovementDetail_col_LocationID] FOREIGN KEY ([col_LocationID]) REFERENCES [dbo].[tbl_InventoryWarehouseShelf] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryNotification] ADD CONSTRAINT [FK_tbl_InventoryNotification_col_InventoryUnitID] FOREIGN KEY ([col_InventoryUnitID]) REFERENCES [dbo].[tbl_InventoryUnit] ([col_ID]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_InventoryOrderDelivery] ADD CONSTRAINT [FK_tbl_InventoryOrderDelivery_col_OrderID] FOREIGN KEY ([col_OrderID]) REFERENCES [dbo].[tbl_InventoryPurchaseOrder] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryOrderDeliveryDetail] ADD CONSTRAINT [FK_tbl_InventoryOrderDeliveryDetail_col_DeliveryID] FOREIGN KEY ([col_DeliveryID]) REFERENCES [dbo].[tbl_InventoryOrderDelivery] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryOrderDeliveryDetail] ADD CONSTRAINT [FK_tbl_InventoryOrderDeliveryDetail_249] FOREIGN KEY ([col_InventoryPurchaseOrderDetailID]) REFERENCES [dbo].[tbl_InventoryPurchaseOrderDetail] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryPurchaseOrder] ADD CONSTRAINT [FK_tbl_InventoryPurchaseOrder_col_AccountClientID] FOREIGN KEY ([col_AccountClientID]) REFERENCES [dbo].[tbl_AccountClient] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryPurchaseOrder] ADD CONSTRAINT [FK_tbl_InventoryPurchaseOrder_col_SupplierID] FOREIGN KEY ([col_SupplierID]) REFERENCES [dbo].[tbl_InventorySupplier] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryPurchaseOrder] ADD CONSTRAINT [FK_tbl_InventoryPurchaseOrder_col_LocationDestinationID] FOREIGN KEY ([col_LocationDestinationID]) REFERENCES [dbo].[tbl_InventoryLocation] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryPurchaseOrder] ADD CONSTRAINT [FK_tbl_InventoryPurchaseOrder_col_ShipViaID] FOREIGN KEY ([col_ShipViaID]) REFERENCES [dbo].[tbl_InventoryShippingType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryPurchaseOrder] ADD CONSTRAINT [FK_tbl_InventoryPurchaseOrder_col_WarehouseID] FOREIGN KEY ([col_WarehouseID]) REFERENCES [dbo].[tbl_InventoryWarehouse] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryPurchaseOrder] ADD CONSTRAINT [FK_tbl_InventoryPurchaseOrder_col_ResponsibleUserID] FOREIGN KEY ([col_ResponsibleUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryPurchaseOrderDetail] ADD CONSTRAINT [FK_tbl_InventoryPurchaseOrderDetail_col_OrderID] FOREIGN KEY ([col_OrderID]) REFERENCES [dbo].[tbl_InventoryPurchaseOrder] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryPurchaseOrderDetail] ADD CONSTRAINT [FK_tbl_InventoryPurchaseOrderDetail_col_InventoryUnitID] FOREIGN KEY ([col_InventoryUnitID]) REFERENCES [dbo].[tbl_InventoryUnit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryPurchaseOrderDetails] ADD CONSTRAINT [FK_tbl_InventoryPurchaseOrderDetails_col_ItemID] FOREIGN KEY ([col_ItemID]) REFERENCES [dbo].[tbl_InventoryItem] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryPurchaseOrderDetails] ADD CONSTRAINT [FK_tbl_InventoryPurchaseOrderDetails_col_PurchaseOrderID] FOREIGN KEY ([col_PurchaseOrderID]) REFERENCES [dbo].[tbl_InventoryPurchaseOrder] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryPurchaseOrderDetails] ADD CONSTRAINT [FK_tbl_InventoryPurchaseOrderDetails_col_TaxGroupID] FOREIGN KEY ([col_TaxGroupID]) REFERENCES [dbo].[tbl_TaxGroup] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryPurchaseOrderDetails] ADD CONSTRAINT [FK_tbl_InventoryPurchaseOrderDetails_col_InventoryUnitID] FOREIGN KEY ([col_InventoryUnitID]) REFERENCES [dbo].[tbl_InventoryUnit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventorySettingsByAccountingEntity] ADD CONSTRAINT [FK_tbl_InventorySettingsByAccountingEntity_262] FOREIGN KEY ([col_AccountingEntityID]) REFERENCES [dbo].[tbl_AccountClient] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventorySettingsByAccountingEntity] ADD CONSTRAINT [FK_tbl_InventorySettingsByAccountingEntity_263] FOREIGN KEY ([col_InventoryMethodID]) REFERENCES [dbo].[tbl_InventorySettingsCalculationMethod] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryStockCount] ADD CONSTRAINT [FK_tbl_InventoryStockCount_col_AccountClientID] FOREIGN KEY ([col_AccountClientID]) REFERENCES [dbo].[tbl_AccountClient] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryStockCount] ADD CONSTRAINT [FK_tbl_InventoryStockCount_col_InventoryLocationID] FOREIGN KEY ([col_InventoryLocationID]) REFERENCES [dbo].[tbl_InventoryLocation] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryStockCountItem] ADD CONSTRAINT [FK_tbl_InventoryStockCountItem_col_InventoryStorageID] FOREIGN KEY ([col_InventoryStorageID]) REFERENCES [dbo].[tbl_InventoryLocation] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryStockCountItem] ADD CONSTRAINT [FK_tbl_InventoryStockCountItem_col_InventoryStockCountID] FOREIGN KEY ([col_InventoryStockCountID]) REFERENCES [dbo].[tbl_InventoryStockCount] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryStockCountItem] ADD CONSTRAINT [FK_tbl_InventoryStockCountItem_col_InventoryUnitID] FOREIGN KEY ([col_InventoryUnitID]) REFERENCES [dbo].[tbl_InventoryUnit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryStockLevel] ADD CONSTRAINT [FK_tbl_InventoryStockLevel_col_InventoryUnitID] FOREIGN KEY ([col_InventoryUnitID]) REFERENCES [dbo].[tbl_InventoryUnit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryStockLevel] ADD CONSTRAINT [FK_tbl_InventoryStockLevel_col_InventoryLocationID] FOREIGN KEY ([col_InventoryLocationID]) REFERENCES [dbo].[tbl_InventoryLocation] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventorySupplier] ADD CONSTRAINT [FK_tbl_InventorySupplier_col_PostalCode] FOREIGN KEY ([col_PostalCode]) REFERENCES [dbo].[tbl_ZipCode] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventorySupplierContact] ADD CONSTRAINT [FK_tbl_InventorySupplierContact_col_SupplierID] FOREIGN KEY ([col_SupplierID]) REFERENCES [dbo].[tbl_InventorySupplier] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventorySupplierItem] ADD CONSTRAINT [FK_tbl_InventorySupplierItem_col_InventoryItemID] FOREIGN KEY ([col_InventoryItemID]) REFERENCES [dbo].[tbl_InventoryItem] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventorySupplierItem] ADD CONSTRAINT [FK_tbl_InventorySupplierItem_col_SaleItemID] FOREIGN KEY ([col_SaleItemID]) REFERENCES [dbo].[tbl_SaleItem] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryUnit] ADD CONSTRAINT [FK_tbl_InventoryUnit_col_AccountClientID] FOREIGN KEY ([col_AccountClientID]) REFERENCES [dbo].[tbl_AccountClient] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryUnit] ADD CONSTRAINT [FK_tbl_InventoryUnit_col_MetricSystemUnitID] FOREIGN KEY ([col_MetricSystemUnitID]) REFERENCES [dbo].[tbl_MetricSystemUnit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryUnit] ADD CONSTRAINT [FK_tbl_InventoryUnit_col_PriceJournalID] FOREIGN KEY ([col_PriceJournalID]) REFERENCES [dbo].[tbl_PriceJournal] ([col_ID]) ON DELETE SET NULL
GO
ALTER TABLE [dbo].[tbl_InventoryUnitLocalPermission] ADD CONSTRAINT [FK_tbl_InventoryUnitLocalPermission_col_DepartmentID] FOREIGN KEY ([col_DepartmentID]) REFERENCES [dbo].[tbl_Department] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryUnitLocalPermission] ADD CONSTRAINT [FK_tbl_InventoryUnitLocalPermission_279] FOREIGN KEY ([col_InventoryStorageOutID]) REFERENCES [dbo].[tbl_InventoryLocation] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryUnitLocalPermission] ADD CONSTRAINT [FK_tbl_InventoryUnitLocalPermission_col_InventoryStorageInID] FOREIGN KEY ([col_InventoryStorageInID]) REFERENCES [dbo].[tbl_InventoryLocation] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryUnitLocalPermission] ADD CONSTRAINT [FK_tbl_InventoryUnitLocalPermission_col_InventoryUnitID] FOREIGN KEY ([col_InventoryUnitID]) REFERENCES [dbo].[tbl_InventoryUnit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryUnitLocationDefaultLevel] ADD CONSTRAINT [FK_tbl_InventoryUnitLocationDefaultLevel_col_InventoryUnitID] FOREIGN KEY ([col_InventoryUnitID]) REFERENCES [dbo].[tbl_InventoryUnit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryUnitLocationDefaultLevel] ADD CONSTRAINT [FK_tbl_InventoryUnitLocationDefaultLevel_283] FOREIGN KEY ([col_InventoryLocationID]) REFERENCES [dbo].[tbl_InventoryLocation] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryWarehouse] ADD CONSTRAINT [FK_tbl_InventoryWarehouse_col_AccountingEntityID] FOREIGN KEY ([col_AccountingEntityID]) REFERENCES [dbo].[tbl_AccountClient] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryWarehouse] ADD CONSTRAINT [FK_tbl_InventoryWarehouse_col_PostalCode] FOREIGN KEY ([col_PostalCode]) REFERENCES [dbo].[tbl_ZipCode] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryWarehouse] ADD CONSTRAINT [FK_tbl_InventoryWarehouse_col_ResponsibleUserID] FOREIGN KEY ([col_ResponsibleUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_InventoryWarehouseShelf] ADD CONSTRAINT [FK_tbl_InventoryWarehouseShelf_col_WarehouseID] FOREIGN KEY ([col_WarehouseID]) REFERENCES [dbo].[tbl_InventoryWarehouse] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Journal] ADD CONSTRAINT [FK_tbl_Journal_col_AnimalID] FOREIGN KEY ([col_AnimalID]) REFERENCES [dbo].[tbl_Animal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Journal] ADD CONSTRAINT [FK_tbl_Journal_col_DepartmentID] FOREIGN KEY ([col_DepartmentID]) REFERENCES [dbo].[tbl_Department] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Journal] ADD CONSTRAINT [FK_tbl_Journal_col_StatusID] FOREIGN KEY ([col_StatusID]) REFERENCES [dbo].[tbl_JournalStatus] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Journal] ADD CONSTRAINT [FK_tbl_Journal_col_ActiveEOCRateID] FOREIGN KEY ([col_ActiveEOCRateID]) REFERENCES [dbo].[tbl_RosterAppointments] ([col_ID]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_Journal] ADD CONSTRAINT [FK_tbl_Journal_col_ResponsibleUserID] FOREIGN KEY ([col_ResponsibleUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Journal] ADD CONSTRAINT [FK_tbl_Journal_col_VisitID] FOREIGN KEY ([col_VisitID]) REFERENCES [dbo].[tbl_Visit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Journal] ADD CONSTRAINT [FK_tbl_Journal_col_ReferralAddressID] FOREIGN KEY ([col_ReferralAddressID]) REFERENCES [dbo].[tbl_Customer] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalAnamnesis] ADD CONSTRAINT [FK_tbl_JournalAnamnesis_col_UserID] FOREIGN KEY ([col_UserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalAnamnesis] ADD CONSTRAINT [FK_tbl_JournalAnamnesis_col_ResponsibleUserID] FOREIGN KEY ([col_ResponsibleUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalAnamnesis] ADD CONSTRAINT [FK_tbl_JournalAnamnesis_col_JournalID] FOREIGN KEY ([col_JournalID]) REFERENCES [dbo].[tbl_Journal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalAttachment] ADD CONSTRAINT [FK_tbl_JournalAttachment_col_JournalAttachmentTypeID] FOREIGN KEY ([col_JournalAttachmentTypeID]) REFERENCES [dbo].[tbl_JournalAttachmentType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalAttachment] ADD CONSTRAINT [FK_tbl_JournalAttachment_col_ResponsibleUserID] FOREIGN KEY ([col_ResponsibleUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalAttachment] ADD CONSTRAINT [FK_tbl_JournalAttachment_col_JournalID] FOREIGN KEY ([col_JournalID]) REFERENCES [dbo].[tbl_Journal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalAttachment] ADD CONSTRAINT [FK_tbl_JournalAttachment_col_JournalAttachmentParentID] FOREIGN KEY ([col_JournalAttachmentParentID]) REFERENCES [dbo].[tbl_JournalAttachment] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalAttachment] ADD CONSTRAINT [FK_tbl_JournalAttachment_col_WsTransferID] FOREIGN KEY ([col_WsTransferID]) REFERENCES [dbo].[tbl_WsTransfer] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalAttachmentType] ADD CONSTRAINT [FK_tbl_JournalAttachmentType_col_GroupJournalHelpID] FOREIGN KEY ([col_GroupJournalHelpID]) REFERENCES [dbo].[tbl_GroupJournalHelp] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalAttachmentType] ADD CONSTRAINT [FK_tbl_JournalAttachmentType_col_ReportLayoutID] FOREIGN KEY ([col_ReportLayoutID]) REFERENCES [dbo].[tbl_ReportLayout] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalAttachmentType] ADD CONSTRAINT [FK_tbl_JournalAttachmentType_col_VarFormID] FOREIGN KEY ([col_VarFormID]) REFERENCES [dbo].[tbl_VarForm] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalAttachmentType] ADD CONSTRAINT [FK_tbl_JournalAttachmentType_col_AttachmentTemplateID] FOREIGN KEY ([col_AttachmentTemplateID]) REFERENCES [dbo].[tbl_AttachmentTemplate] ([col_ID]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_JournalAttachmentTypeReportDefinitions] ADD CONSTRAINT [FK_tbl_JournalAttachmentTypeReportDefinitions_307] FOREIGN KEY ([col_JournalAttachmentTypeId]) REFERENCES [dbo].[tbl_JournalAttachmentType] ([col_ID]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_JournalAttachmentTypeTranslation] ADD CONSTRAINT [FK_tbl_JournalAttachmentTypeTranslation_col_refID] FOREIGN KEY ([col_refID]) REFERENCES [dbo].[tbl_JournalAttachmentType] ([col_ID]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_JournalDiagnosis] ADD CONSTRAINT [FK_tbl_JournalDiagnosis_col_UserID] FOREIGN KEY ([col_UserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalDiagnosis] ADD CONSTRAINT [FK_tbl_JournalDiagnosis_col_ResponsibleUserID] FOREIGN KEY ([col_ResponsibleUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalDiagnosis] ADD CONSTRAINT [FK_tbl_JournalDiagnosis_col_JournalID] FOREIGN KEY ([col_JournalID]) REFERENCES [dbo].[tbl_Journal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalDiagnosisLocation] ADD CONSTRAINT [FK_tbl_JournalDiagnosisLocation_col_JournalDiagnosisID] FOREIGN KEY ([col_JournalDiagnosisID]) REFERENCES [dbo].[tbl_JournalDiagnosis] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalFreeText] ADD CONSTRAINT [FK_tbl_JournalFreeText_col_DepartmentID] FOREIGN KEY ([col_DepartmentID]) REFERENCES [dbo].[tbl_Department] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalFreeText] ADD CONSTRAINT [FK_tbl_JournalFreeText_col_FreeTextTypeID] FOREIGN KEY ([col_FreeTextTypeID]) REFERENCES [dbo].[tbl_JournalFreetextType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalFreeText] ADD CONSTRAINT [FK_tbl_JournalFreeText_col_ResponsibleUserID] FOREIGN KEY ([col_ResponsibleUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalFreeText] ADD CONSTRAINT [FK_tbl_JournalFreeText_col_JournalID] FOREIGN KEY ([col_JournalID]) REFERENCES [dbo].[tbl_Journal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalInvestigate] ADD CONSTRAINT [FK_tbl_JournalInvestigate_col_ResponsibleUserID] FOREIGN KEY ([col_ResponsibleUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalInvestigate] ADD CONSTRAINT [FK_tbl_JournalInvestigate_col_UserID] FOREIGN KEY ([col_UserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalInvestigate] ADD CONSTRAINT [FK_tbl_JournalInvestigate_col_JournalID] FOREIGN KEY ([col_JournalID]) REFERENCES [dbo].[tbl_Journal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalMedicine] ADD CONSTRAINT [FK_tbl_JournalMedicine_col_MedicineWPCompetitionUnitEnumID] FOREIGN KEY ([col_MedicineWPCompetitionUnitEnumID]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalMedicine] ADD CONSTRAINT [FK_tbl_JournalMedicine_col_MedicineWPProductsUnitEnumID] FOREIGN KEY ([col_MedicineWPProductsUnitEnumID]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalMedicine] ADD CONSTRAINT [FK_tbl_JournalMedicine_col_MedicineWPSlaughteringUnitEnumID] FOREIGN KEY ([col_MedicineWPSlaughteringUnitEnumID]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalMedicine] ADD CONSTRAINT [FK_tbl_JournalMedicine_col_AdministratedByEnumID] FOREIGN KEY ([col_AdministratedByEnumID]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalMedicine] ADD CONSTRAINT [FK_tbl_JournalMedicine_col_AdministrationReasonEnumID] FOREIGN KEY ([col_AdministrationReasonEnumID]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalMedicine] ADD CONSTRAINT [FK_tbl_JournalMedicine_col_MedicineIntervalEnumID1] FOREIGN KEY ([col_MedicineIntervalEnumID1]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalMedicine] ADD CONSTRAINT [FK_tbl_JournalMedicine_col_MedicineIntervalEnumID2] FOREIGN KEY ([col_MedicineIntervalEnumID2]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalMedicine] ADD CONSTRAINT [FK_tbl_JournalMedicine_col_MedicineIntervalEnumID3] FOREIGN KEY ([col_MedicineIntervalEnumID3]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalMedicine] ADD CONSTRAINT [FK_tbl_JournalMedicine_col_MedicineAdminID] FOREIGN KEY ([col_MedicineAdminID]) REFERENCES [dbo].[tbl_MedicineAdmin] ([col_ID]) ON DELETE SET NULL
GO
ALTER TABLE [dbo].[tbl_JournalMedicine] ADD CONSTRAINT [FK_tbl_JournalMedicine_col_UserID] FOREIGN KEY ([col_UserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalMedicine] ADD CONSTRAINT [FK_tbl_JournalMedicine_col_ResponsibleUserID] FOREIGN KEY ([col_ResponsibleUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalMedicine] ADD CONSTRAINT [FK_tbl_JournalMedicine_col_AdministeredByUserID] FOREIGN KEY ([col_AdministeredByUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalMedicine] ADD CONSTRAINT [FK_tbl_JournalMedicine_col_JournalID] FOREIGN KEY ([col_JournalID]) REFERENCES [dbo].[tbl_Journal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalMedicine] ADD CONSTRAINT [FK_tbl_JournalMedicine_col_JournalDiagnosisID] FOREIGN KEY ([col_JournalDiagnosisID]) REFERENCES [dbo].[tbl_JournalDiagnosis] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalMedicine] ADD CONSTRAINT [FK_tbl_JournalMedicine_col_PrescriptionID] FOREIGN KEY ([col_PrescriptionID]) REFERENCES [dbo].[tbl_Prescription] ([col_ID]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_JournalPriceClinicFactor] ADD CONSTRAINT [FK_tbl_JournalPriceClinicFactor_col_ClinicID] FOREIGN KEY ([col_ClinicID]) REFERENCES [dbo].[tbl_Clinic] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalPriceClinicFactor] ADD CONSTRAINT [FK_tbl_JournalPriceClinicFactor_col_PriceJournalID] FOREIGN KEY ([col_PriceJournalID]) REFERENCES [dbo].[tbl_PriceJournal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalSectionType] ADD CONSTRAINT [FK_tbl_JournalSectionType_col_UserId] FOREIGN KEY ([col_UserId]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalStatusTranslation] ADD CONSTRAINT [FK_tbl_JournalStatusTranslation_col_refID] FOREIGN KEY ([col_refID]) REFERENCES [dbo].[tbl_JournalStatus] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalStructureAttachmentType] ADD CONSTRAINT [FK_tbl_JournalStructureAttachmentType_col_Docking] FOREIGN KEY ([col_Docking]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalStructureAttachmentType] ADD CONSTRAINT [FK_tbl_JournalStructureAttachmentType_340] FOREIGN KEY ([col_JournalAttachmentTypeId]) REFERENCES [dbo].[tbl_JournalAttachmentType] ([col_ID]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_JournalStructureAttachmentType] ADD CONSTRAINT [FK_tbl_JournalStructureAttachmentType_341] FOREIGN KEY ([col_JournalStructureNodeId]) REFERENCES [dbo].[tbl_JournalStructureNode] ([col_Id]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_JournalStructureAttachmentType] ADD CONSTRAINT [FK_tbl_JournalStructureAttachmentType_col_UserId] FOREIGN KEY ([col_UserId]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalStructureDepartment] ADD CONSTRAINT [FK_tbl_JournalStructureDepartment_col_DepartmentId] FOREIGN KEY ([col_DepartmentId]) REFERENCES [dbo].[tbl_Department] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalStructureDepartment] ADD CONSTRAINT [FK_tbl_JournalStructureDepartment_col_JournalSchemaNodeId] FOREIGN KEY ([col_JournalSchemaNodeId]) REFERENCES [dbo].[tbl_JournalStructureNode] ([col_Id]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_JournalStructureDepartment] ADD CONSTRAINT [FK_tbl_JournalStructureDepartment_col_UserId] FOREIGN KEY ([col_UserId]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalStructureNode] ADD CONSTRAINT [FK_tbl_JournalStructureNode_col_JournalSectionTypeId] FOREIGN KEY ([col_JournalSectionTypeId]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalStructureNode] ADD CONSTRAINT [FK_tbl_JournalStructureNode_col_ShowSubItemsAs] FOREIGN KEY ([col_ShowSubItemsAs]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalStructureNode] ADD CONSTRAINT [FK_tbl_JournalStructureNode_col_FreetextTypeId] FOREIGN KEY ([col_FreetextTypeId]) REFERENCES [dbo].[tbl_JournalFreetextType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalStructureNode] ADD CONSTRAINT [FK_tbl_JournalStructureNode_col_ParentId] FOREIGN KEY ([col_ParentId]) REFERENCES [dbo].[tbl_JournalStructureNode] ([col_Id])
GO
ALTER TABLE [dbo].[tbl_JournalStructureNode] ADD CONSTRAINT [FK_tbl_JournalStructureNode_col_SchemaId] FOREIGN KEY ([col_SchemaId]) REFERENCES [dbo].[tbl_JournalStructureSchema] ([col_Id]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_JournalStructureNode] ADD CONSTRAINT [FK_tbl_JournalStructureNode_col_UserId] FOREIGN KEY ([col_UserId]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalStructureNodeRTFTemplateFolders] ADD CONSTRAINT [FK_tbl_JournalStructureNodeRTFTemplateFolders_352] FOREIGN KEY ([col_StructureNodeID]) REFERENCES [dbo].[tbl_JournalStructureNode] ([col_Id]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_JournalStructureNodeRTFTemplateFolders] ADD CONSTRAINT [FK_tbl_JournalStructureNodeRTFTemplateFolders_353] FOREIGN KEY ([col_RTFTemplateMetaDataFolderID]) REFERENCES [dbo].[tbl_RTFTemplateMetaData] ([col_ID]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_JournalStructureSchema] ADD CONSTRAINT [FK_tbl_JournalStructureSchema_col_UserId] FOREIGN KEY ([col_UserId]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalSummary] ADD CONSTRAINT [FK_tbl_JournalSummary_col_JournalAttachmentID] FOREIGN KEY ([col_JournalAttachmentID]) REFERENCES [dbo].[tbl_JournalAttachment] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalTreatment] ADD CONSTRAINT [FK_tbl_JournalTreatment_col_UserID] FOREIGN KEY ([col_UserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalTreatment] ADD CONSTRAINT [FK_tbl_JournalTreatment_col_ResponsibleUserID] FOREIGN KEY ([col_ResponsibleUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_JournalTreatment] ADD CONSTRAINT [FK_tbl_JournalTreatment_col_JournalID] FOREIGN KEY ([col_JournalID]) REFERENCES [dbo].[tbl_Journal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_KnowledgeBase] ADD CONSTRAINT [FK_tbl_KnowledgeBase_col_ParentID] FOREIGN KEY ([col_ParentID]) REFERENCES [dbo].[tbl_KnowledgeBase] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Lab] ADD CONSTRAINT [FK_tbl_Lab_col_AddressID] FOREIGN KEY ([col_AddressID]) REFERENCES [dbo].[tbl_Customer] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabAnalysis] ADD CONSTRAINT [FK_tbl_LabAnalysis_col_LabSampleTypeID] FOREIGN KEY ([col_LabSampleTypeID]) REFERENCES [dbo].[tbl_LabSampleType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabAnalysis] ADD CONSTRAINT [FK_tbl_LabAnalysis_col_PriceJournalID] FOREIGN KEY ([col_PriceJournalID]) REFERENCES [dbo].[tbl_PriceJournal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabAnalysisAvailable] ADD CONSTRAINT [FK_tbl_LabAnalysisAvailable_col_LabAnalysisID] FOREIGN KEY ([col_LabAnalysisID]) REFERENCES [dbo].[tbl_LabAnalysis] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabAnalysisAvailable] ADD CONSTRAINT [FK_tbl_LabAnalysisAvailable_col_LabID] FOREIGN KEY ([col_LabID]) REFERENCES [dbo].[tbl_Lab] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabAnalysisProfile] ADD CONSTRAINT [FK_tbl_LabAnalysisProfile_col_LabAnalysisID] FOREIGN KEY ([col_LabAnalysisID]) REFERENCES [dbo].[tbl_LabAnalysis] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabAnalysisProfile] ADD CONSTRAINT [FK_tbl_LabAnalysisProfile_col_LabProfileID] FOREIGN KEY ([col_LabProfileID]) REFERENCES [dbo].[tbl_LabProfile] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabAnalysisReferenceValue] ADD CONSTRAINT [FK_tbl_LabAnalysisReferenceValue_col_AnimalSpeciesID] FOREIGN KEY ([col_AnimalSpeciesID]) REFERENCES [dbo].[tbl_AnimalSpecies] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabAnalysisReferenceValue] ADD CONSTRAINT [FK_tbl_LabAnalysisReferenceValue_col_ReferenceSignEnumID] FOREIGN KEY ([col_ReferenceSignEnumID]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabAnalysisReferenceValue] ADD CONSTRAINT [FK_tbl_LabAnalysisReferenceValue_col_LabAnalysisID] FOREIGN KEY ([col_LabAnalysisID]) REFERENCES [dbo].[tbl_LabAnalysis] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabAnalysisReferenceValue] ADD CONSTRAINT [FK_tbl_LabAnalysisReferenceValue_col_UnitID] FOREIGN KEY ([col_UnitID]) REFERENCES [dbo].[tbl_Unit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabBasicCharge] ADD CONSTRAINT [FK_tbl_LabBasicCharge_col_LabSampleTypeID] FOREIGN KEY ([col_LabSampleTypeID]) REFERENCES [dbo].[tbl_LabSampleType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabBasicCharge] ADD CONSTRAINT [FK_tbl_LabBasicCharge_col_PriceJournalID] FOREIGN KEY ([col_PriceJournalID]) REFERENCES [dbo].[tbl_PriceJournal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabBasicCharge] ADD CONSTRAINT [FK_tbl_LabBasicCharge_col_LabID] FOREIGN KEY ([col_LabID]) REFERENCES [dbo].[tbl_Lab] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabConfigurationWS] ADD CONSTRAINT [FK_tbl_LabConfigurationWS_col_DepartmentID] FOREIGN KEY ([col_DepartmentID]) REFERENCES [dbo].[tbl_Department] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabConfigurationWS] ADD CONSTRAINT [FK_tbl_LabConfigurationWS_col_UserID] FOREIGN KEY ([col_UserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabDepartment] ADD CONSTRAINT [FK_tbl_LabDepartment_col_DepartmentID] FOREIGN KEY ([col_DepartmentID]) REFERENCES [dbo].[tbl_Department] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabDepartment] ADD CONSTRAINT [FK_tbl_LabDepartment_col_LabID] FOREIGN KEY ([col_LabID]) REFERENCES [dbo].[tbl_Lab] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabOrder] ADD CONSTRAINT [FK_tbl_LabOrder_col_OrderedByUserID] FOREIGN KEY ([col_OrderedByUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabOrder] ADD CONSTRAINT [FK_tbl_LabOrder_col_LabID] FOREIGN KEY ([col_LabID]) REFERENCES [dbo].[tbl_Lab] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabOrder] ADD CONSTRAINT [FK_tbl_LabOrder_col_StatusEnumID] FOREIGN KEY ([col_StatusEnumID]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabOrderSub] ADD CONSTRAINT [FK_tbl_LabOrderSub_col_ProfileAnalysisEnumID] FOREIGN KEY ([col_ProfileAnalysisEnumID]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabOrderSub] ADD CONSTRAINT [FK_tbl_LabOrderSub_col_LabOrderID] FOREIGN KEY ([col_LabOrderID]) REFERENCES [dbo].[tbl_LabOrder] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabOrderSub] ADD CONSTRAINT [FK_tbl_LabOrderSub_col_ParentID] FOREIGN KEY ([col_ParentID]) REFERENCES [dbo].[tbl_LabOrderSub] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabOrderSubWS] ADD CONSTRAINT [FK_tbl_LabOrderSubWS_col_ProfileAnalysisEnumID] FOREIGN KEY ([col_ProfileAnalysisEnumID]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabOrderSubWS] ADD CONSTRAINT [FK_tbl_LabOrderSubWS_col_ParentID] FOREIGN KEY ([col_ParentID]) REFERENCES [dbo].[tbl_LabOrderSubWS] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabOrderSubWS] ADD CONSTRAINT [FK_tbl_LabOrderSubWS_col_LabOrderID] FOREIGN KEY ([col_LabOrderID]) REFERENCES [dbo].[tbl_LabOrderWS] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabOrderWS] ADD CONSTRAINT [FK_tbl_LabOrderWS_col_DepartmentID] FOREIGN KEY ([col_DepartmentID]) REFERENCES [dbo].[tbl_Department] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabOrderWS] ADD CONSTRAINT [FK_tbl_LabOrderWS_col_StatusEnumID] FOREIGN KEY ([col_StatusEnumID]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabOrderWS] ADD CONSTRAINT [FK_tbl_LabOrderWS_col_JournalAttachmentID] FOREIGN KEY ([col_JournalAttachmentID]) REFERENCES [dbo].[tbl_JournalAttachment] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabOrderWS] ADD CONSTRAINT [FK_tbl_LabOrderWS_col_OrderFormInstanceJournalAttachmentID] FOREIGN KEY ([col_OrderFormInstanceJournalAttachmentID]) REFERENCES [dbo].[tbl_JournalAttachment] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabOrderWS] ADD CONSTRAINT [FK_tbl_LabOrderWS_col_OrderedByUserID] FOREIGN KEY ([col_OrderedByUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabProfile] ADD CONSTRAINT [FK_tbl_LabProfile_col_PriceJournalID] FOREIGN KEY ([col_PriceJournalID]) REFERENCES [dbo].[tbl_PriceJournal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabProfile] ADD CONSTRAINT [FK_tbl_LabProfile_col_LabID] FOREIGN KEY ([col_LabID]) REFERENCES [dbo].[tbl_Lab] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabProfileAnimalSpecies] ADD CONSTRAINT [FK_tbl_LabProfileAnimalSpecies_col_AnimalSpeciesID] FOREIGN KEY ([col_AnimalSpeciesID]) REFERENCES [dbo].[tbl_AnimalSpecies] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabProfileAnimalSpecies] ADD CONSTRAINT [FK_tbl_LabProfileAnimalSpecies_col_LabProfileID] FOREIGN KEY ([col_LabProfileID]) REFERENCES [dbo].[tbl_LabProfile] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabResult] ADD CONSTRAINT [FK_tbl_LabResult_col_CalculatedLabResultStatusEnumID] FOREIGN KEY ([col_CalculatedLabResultStatusEnumID]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabResult] ADD CONSTRAINT [FK_tbl_LabResult_col_JournalAttachmentID] FOREIGN KEY ([col_JournalAttachmentID]) REFERENCES [dbo].[tbl_JournalAttachment] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabResult] ADD CONSTRAINT [FK_tbl_LabResult_col_LabOrderID] FOREIGN KEY ([col_LabOrderID]) REFERENCES [dbo].[tbl_LabOrder] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabResult] ADD CONSTRAINT [FK_tbl_LabResult_col_ResponsibleUserID] FOREIGN KEY ([col_ResponsibleUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabResultSub] ADD CONSTRAINT [FK_tbl_LabResultSub_col_LabResultStatusEnumID] FOREIGN KEY ([col_LabResultStatusEnumID]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabResultSub] ADD CONSTRAINT [FK_tbl_LabResultSub_col_ReferenceSignEnumID] FOREIGN KEY ([col_ReferenceSignEnumID]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabResultSub] ADD CONSTRAINT [FK_tbl_LabResultSub_col_LabResultID] FOREIGN KEY ([col_LabResultID]) REFERENCES [dbo].[tbl_LabResult] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabResultSub] ADD CONSTRAINT [FK_tbl_LabResultSub_col_UnitID] FOREIGN KEY ([col_UnitID]) REFERENCES [dbo].[tbl_Unit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabResultSubWS] ADD CONSTRAINT [FK_tbl_LabResultSubWS_col_LabResultStatusEnumID] FOREIGN KEY ([col_LabResultStatusEnumID]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabResultSubWS] ADD CONSTRAINT [FK_tbl_LabResultSubWS_col_ReferenceSignEnumID] FOREIGN KEY ([col_ReferenceSignEnumID]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabResultSubWS] ADD CONSTRAINT [FK_tbl_LabResultSubWS_col_UnitID] FOREIGN KEY ([col_UnitID]) REFERENCES [dbo].[tbl_Unit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabResultSubWS] ADD CONSTRAINT [FK_tbl_LabResultSubWS_col_LabResultID] FOREIGN KEY ([col_LabResultID]) REFERENCES [dbo].[tbl_LabResultWS] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabResultWS] ADD CONSTRAINT [FK_tbl_LabResultWS_col_ResponsibleUserID] FOREIGN KEY ([col_ResponsibleUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabResultWS] ADD CONSTRAINT [FK_tbl_LabResultWS_col_LabOrderID] FOREIGN KEY ([col_LabOrderID]) REFERENCES [dbo].[tbl_LabOrderWS] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_LabResultWS] ADD CONSTRAINT [FK_tbl_LabResultWS_col_CalculatedLabResultStatusEnumID] FOREIGN KEY ([col_CalculatedLabResultStatusEnumID]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MailMerge] ADD CONSTRAINT [FK_tbl_MailMerge_col_CustomerID] FOREIGN KEY ([col_CustomerID]) REFERENCES [dbo].[tbl_Customer] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MailMerge2] ADD CONSTRAINT [FK_tbl_MailMerge2_col_SendMethodEnumID] FOREIGN KEY ([col_SendMethodEnumID]) REFERENCES [dbo].[tbl_MailMergeSendMethod] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MailMergeCustomer] ADD CONSTRAINT [FK_tbl_MailMergeCustomer_col_CustomerID] FOREIGN KEY ([col_CustomerID]) REFERENCES [dbo].[tbl_Customer] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MailMergeCustomer] ADD CONSTRAINT [FK_tbl_MailMergeCustomer_col_MailMergeID] FOREIGN KEY ([col_MailMergeID]) REFERENCES [dbo].[tbl_MailMerge2] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MailMergeCustomer2] ADD CONSTRAINT [FK_tbl_MailMergeCustomer2_col_CustomerID] FOREIGN KEY ([col_CustomerID]) REFERENCES [dbo].[tbl_Customer] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MailMergeCustomer2] ADD CONSTRAINT [FK_tbl_MailMergeCustomer2_col_MailMergeID] FOREIGN KEY ([col_MailMergeID]) REFERENCES [dbo].[tbl_MailMerge2] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MailMergeCustomerSearch] ADD CONSTRAINT [FK_tbl_MailMergeCustomerSearch_col_AnimalID] FOREIGN KEY ([col_AnimalID]) REFERENCES [dbo].[tbl_Animal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MailMergeCustomerSearch] ADD CONSTRAINT [FK_tbl_MailMergeCustomerSearch_col_CustomerID] FOREIGN KEY ([col_CustomerID]) REFERENCES [dbo].[tbl_Customer] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MailMergeCustomerSearch] ADD CONSTRAINT [FK_tbl_MailMergeCustomerSearch_col_RosterAppointmentID] FOREIGN KEY ([col_RosterAppointmentID]) REFERENCES [dbo].[tbl_RosterAppointments] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MailMergeCustomerSearch] ADD CONSTRAINT [FK_tbl_MailMergeCustomerSearch_col_JournalID] FOREIGN KEY ([col_JournalID]) REFERENCES [dbo].[tbl_Journal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Medicine] ADD CONSTRAINT [FK_tbl_Medicine_col_DepartmentID] FOREIGN KEY ([col_DepartmentID]) REFERENCES [dbo].[tbl_Department] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Medicine] ADD CONSTRAINT [FK_tbl_Medicine_col_MedicineATCID] FOREIGN KEY ([col_MedicineATCID]) REFERENCES [dbo].[tbl_MedicineATC] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Medicine] ADD CONSTRAINT [FK_tbl_Medicine_col_MedicinePreparationID] FOREIGN KEY ([col_MedicinePreparationID]) REFERENCES [dbo].[tbl_MedicinePreparation] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Medicine] ADD CONSTRAINT [FK_tbl_Medicine_col_MedicinePrescriptionCategoryID] FOREIGN KEY ([col_MedicinePrescriptionCategoryID]) REFERENCES [dbo].[tbl_MedicinePrescriptionCategory] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Medicine] ADD CONSTRAINT [FK_tbl_Medicine_col_MedicinePrescriptionDurationID] FOREIGN KEY ([col_MedicinePrescriptionDurationID]) REFERENCES [dbo].[tbl_MedicinePrescriptionDuration] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Medicine] ADD CONSTRAINT [FK_tbl_Medicine_col_MedicineProducerID] FOREIGN KEY ([col_MedicineProducerID]) REFERENCES [dbo].[tbl_MedicineProducer] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Medicine] ADD CONSTRAINT [FK_tbl_Medicine_col_MedicineSPCID] FOREIGN KEY ([col_MedicineSPCID]) REFERENCES [dbo].[tbl_MedicineSPC] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Medicine] ADD CONSTRAINT [FK_tbl_Medicine_col_MedicineTypeID] FOREIGN KEY ([col_MedicineTypeID]) REFERENCES [dbo].[tbl_MedicineType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Medicine] ADD CONSTRAINT [FK_tbl_Medicine_col_MedicineVaccineInfoID] FOREIGN KEY ([col_MedicineVaccineInfoID]) REFERENCES [dbo].[tbl_MedicineVaccineInfo] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MedicineAdmin] ADD CONSTRAINT [FK_tbl_MedicineAdmin_col_PriceJournalID] FOREIGN KEY ([col_PriceJournalID]) REFERENCES [dbo].[tbl_PriceJournal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MedicineDosage] ADD CONSTRAINT [FK_tbl_MedicineDosage_col_AnimalSpeciesID] FOREIGN KEY ([col_AnimalSpeciesID]) REFERENCES [dbo].[tbl_AnimalSpecies] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MedicineDosage] ADD CONSTRAINT [FK_tbl_MedicineDosage_col_MedicineUnitID] FOREIGN KEY ([col_MedicineUnitID]) REFERENCES [dbo].[tbl_MedicineUnit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MedicineDosage] ADD CONSTRAINT [FK_tbl_MedicineDosage_col_MedicineID] FOREIGN KEY ([col_MedicineID]) REFERENCES [dbo].[tbl_Medicine] ([col_ID]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_MedicineMedicineSubstanceStrength] ADD CONSTRAINT [FK_tbl_MedicineMedicineSubstanceStrength_434] FOREIGN KEY ([col_MedicineSubstanceStrengthID]) REFERENCES [dbo].[tbl_MedicineSubstanceStrength] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MedicineMedicineSubstanceStrength] ADD CONSTRAINT [FK_tbl_MedicineMedicineSubstanceStrength_col_MedicineID] FOREIGN KEY ([col_MedicineID]) REFERENCES [dbo].[tbl_Medicine] ([col_ID]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_MedicinePackage] ADD CONSTRAINT [FK_tbl_MedicinePackage_col_CollectionJournalID] FOREIGN KEY ([col_CollectionJournalID]) REFERENCES [dbo].[tbl_CollectionJournal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MedicinePackage] ADD CONSTRAINT [FK_tbl_MedicinePackage_col_MedicineID] FOREIGN KEY ([col_MedicineID]) REFERENCES [dbo].[tbl_Medicine] ([col_ID]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_MedicinePackage] ADD CONSTRAINT [FK_tbl_MedicinePackage_col_MedicineAdminID] FOREIGN KEY ([col_MedicineAdminID]) REFERENCES [dbo].[tbl_MedicineAdmin] ([col_ID]) ON DELETE SET NULL
GO
ALTER TABLE [dbo].[tbl_MedicinePackage] ADD CONSTRAINT [FK_tbl_MedicinePackage_col_MedicinePackageTypeID] FOREIGN KEY ([col_MedicinePackageTypeID]) REFERENCES [dbo].[tbl_MedicinePackageType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MedicinePackage] ADD CONSTRAINT [FK_tbl_MedicinePackage_col_MedicineUnitID] FOREIGN KEY ([col_MedicineUnitID]) REFERENCES [dbo].[tbl_MedicineUnit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MedicinePackage] ADD CONSTRAINT [FK_tbl_MedicinePackage_col_DefaultMedicineUnitID] FOREIGN KEY ([col_DefaultMedicineUnitID]) REFERENCES [dbo].[tbl_MedicineUnit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MedicinePackage] ADD CONSTRAINT [FK_tbl_MedicinePackage_col_PriceJournalID] FOREIGN KEY ([col_PriceJournalID]) REFERENCES [dbo].[tbl_PriceJournal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MedicinePackageClinic] ADD CONSTRAINT [FK_tbl_MedicinePackageClinic_col_ClinicID] FOREIGN KEY ([col_ClinicID]) REFERENCES [dbo].[tbl_Clinic] ([col_ID]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_MedicinePackageClinic] ADD CONSTRAINT [FK_tbl_MedicinePackageClinic_col_MedicinePackageID] FOREIGN KEY ([col_MedicinePackageID]) REFERENCES [dbo].[tbl_MedicinePackage] ([col_ID]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_MedicinePreparation] ADD CONSTRAINT [FK_tbl_MedicinePreparation_col_MedicineUnitID] FOREIGN KEY ([col_MedicineUnitID]) REFERENCES [dbo].[tbl_MedicineUnit] ([col_ID]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_MedicinePrice] ADD CONSTRAINT [FK_tbl_MedicinePrice_col_MedicineID] FOREIGN KEY ([col_MedicineID]) REFERENCES [dbo].[tbl_Medicine] ([col_ID]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_MedicinePrice] ADD CONSTRAINT [FK_tbl_MedicinePrice_col_PriceJournalID] FOREIGN KEY ([col_PriceJournalID]) REFERENCES [dbo].[tbl_PriceJournal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MedicineSubstanceRef] ADD CONSTRAINT [FK_tbl_MedicineSubstanceRef_col_MedicineSubstanceID] FOREIGN KEY ([col_MedicineSubstanceID]) REFERENCES [dbo].[tbl_MedicineSubstance] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MedicineSubstanceRef] ADD CONSTRAINT [FK_tbl_MedicineSubstanceRef_col_MedicineID] FOREIGN KEY ([col_MedicineID]) REFERENCES [dbo].[tbl_Medicine] ([col_ID]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_MedicineSubstanceStrength] ADD CONSTRAINT [FK_tbl_MedicineSubstanceStrength_col_MedicineSubstanceID] FOREIGN KEY ([col_MedicineSubstanceID]) REFERENCES [dbo].[tbl_MedicineSubstance] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MedicineSubstanceStrength] ADD CONSTRAINT [FK_tbl_MedicineSubstanceStrength_col_StrengthMedicineUnitID] FOREIGN KEY ([col_StrengthMedicineUnitID]) REFERENCES [dbo].[tbl_MedicineUnit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MedicineSubstanceStrength] ADD CONSTRAINT [FK_tbl_MedicineSubstanceStrength_col_NamingMedicineUnitID] FOREIGN KEY ([col_NamingMedicineUnitID]) REFERENCES [dbo].[tbl_MedicineUnit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MedicineWithdrawalPeriod] ADD CONSTRAINT [FK_tbl_MedicineWithdrawalPeriod_col_AnimalSpeciesID] FOREIGN KEY ([col_AnimalSpeciesID]) REFERENCES [dbo].[tbl_AnimalSpecies] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MedicineWithdrawalPeriod] ADD CONSTRAINT [FK_tbl_MedicineWithdrawalPeriod_col_WithdrawalPeriodTypeID] FOREIGN KEY ([col_WithdrawalPeriodTypeID]) REFERENCES [dbo].[tbl_MedicineWithdrawalPeriodType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MedicineWithdrawalPeriod] ADD CONSTRAINT [FK_tbl_MedicineWithdrawalPeriod_col_MedicineID] FOREIGN KEY ([col_MedicineID]) REFERENCES [dbo].[tbl_Medicine] ([col_ID]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_MetricSystemDerivedUnit] ADD CONSTRAINT [FK_tbl_MetricSystemDerivedUnit_col_MetricSystemUnitID] FOREIGN KEY ([col_MetricSystemUnitID]) REFERENCES [dbo].[tbl_MetricSystemUnit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MetricSystemDerivedUnitTranslation] ADD CONSTRAINT [FK_tbl_MetricSystemDerivedUnitTranslation_col_RefID] FOREIGN KEY ([col_RefID]) REFERENCES [dbo].[tbl_MetricSystemDerivedUnit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MetricSystemUnitTranslation] ADD CONSTRAINT [FK_tbl_MetricSystemUnitTranslation_col_RefID] FOREIGN KEY ([col_RefID]) REFERENCES [dbo].[tbl_MetricSystemUnit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_MyClinicLogin] ADD CONSTRAINT [FK_tbl_MyClinicLogin_col_CustomerID] FOREIGN KEY ([col_CustomerID]) REFERENCES [dbo].[tbl_Customer] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Offer] ADD CONSTRAINT [FK_tbl_Offer_col_CustomerID] FOREIGN KEY ([col_CustomerID]) REFERENCES [dbo].[tbl_Customer] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Offer] ADD CONSTRAINT [FK_tbl_Offer_col_ResponsibleUserID] FOREIGN KEY ([col_ResponsibleUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_PartnerSub] ADD CONSTRAINT [FK_tbl_PartnerSub_col_PartnerID] FOREIGN KEY ([col_PartnerID]) REFERENCES [dbo].[tbl_Partner] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_PaymentServiceImportLog] ADD CONSTRAINT [FK_tbl_PaymentServiceImportLog_col_BillID] FOREIGN KEY ([col_BillID]) REFERENCES [dbo].[tbl_Bill] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_PaymentServiceLog] ADD CONSTRAINT [FK_tbl_PaymentServiceLog_col_PaymentServiceID] FOREIGN KEY ([col_PaymentServiceID]) REFERENCES [dbo].[tbl_PaymentService] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_PaymentServiceLog] ADD CONSTRAINT [FK_tbl_PaymentServiceLog_col_OriginalBillID] FOREIGN KEY ([col_OriginalBillID]) REFERENCES [dbo].[tbl_Bill] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_PaymentServiceLog] ADD CONSTRAINT [FK_tbl_PaymentServiceLog_col_PaymentServiceBillID] FOREIGN KEY ([col_PaymentServiceBillID]) REFERENCES [dbo].[tbl_Bill] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_PaymentServiceSettings] ADD CONSTRAINT [FK_tbl_PaymentServiceSettings_col_AccountClientID] FOREIGN KEY ([col_AccountClientID]) REFERENCES [dbo].[tbl_AccountClient] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_PaymentServiceSettings] ADD CONSTRAINT [FK_tbl_PaymentServiceSettings_col_PaymentServiceID] FOREIGN KEY ([col_PaymentServiceID]) REFERENCES [dbo].[tbl_PaymentService] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_PayTerminalTransactionLog] ADD CONSTRAINT [FK_tbl_PayTerminalTransactionLog_col_BillSubID] FOREIGN KEY ([col_BillSubID]) REFERENCES [dbo].[tbl_BillSub] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Prescription] ADD CONSTRAINT [FK_tbl_Prescription_col_JournalID] FOREIGN KEY ([col_JournalID]) REFERENCES [dbo].[tbl_Journal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_PriceFactor] ADD CONSTRAINT [FK_tbl_PriceFactor_col_ClinicID] FOREIGN KEY ([col_ClinicID]) REFERENCES [dbo].[tbl_Clinic] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_PriceFactor] ADD CONSTRAINT [FK_tbl_PriceFactor_col_RegionID] FOREIGN KEY ([col_RegionID]) REFERENCES [dbo].[tbl_Region] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_PriceFactor] ADD CONSTRAINT [FK_tbl_PriceFactor_col_PriceID] FOREIGN KEY ([col_PriceID]) REFERENCES [dbo].[tbl_PriceJournal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_PriceJournal] ADD CONSTRAINT [FK_tbl_PriceJournal_col_AccountIDFee] FOREIGN KEY ([col_AccountIDFee]) REFERENCES [dbo].[tbl_Account] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_PriceJournal] ADD CONSTRAINT [FK_tbl_PriceJournal_col_AnimalSpeciesID] FOREIGN KEY ([col_AnimalSpeciesID]) REFERENCES [dbo].[tbl_AnimalSpecies] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_PriceJournal] ADD CONSTRAINT [FK_tbl_PriceJournal_col_DepartmentID] FOREIGN KEY ([col_DepartmentID]) REFERENCES [dbo].[tbl_Department] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_PriceJournal] ADD CONSTRAINT [FK_tbl_PriceJournal_col_PartnerID] FOREIGN KEY ([col_PartnerID]) REFERENCES [dbo].[tbl_Partner] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_PriceJournal] ADD CONSTRAINT [FK_tbl_PriceJournal_col_SupplierID] FOREIGN KEY ([col_SupplierID]) REFERENCES [dbo].[tbl_StoreSupplier] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_PriceJournal] ADD CONSTRAINT [FK_tbl_PriceJournal_col_AccountIDMedicine] FOREIGN KEY ([col_AccountIDMedicine]) REFERENCES [dbo].[tbl_Account] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_PriceJournal] ADD CONSTRAINT [FK_tbl_PriceJournal_col_AccountIDEquipment] FOREIGN KEY ([col_AccountIDEquipment]) REFERENCES [dbo].[tbl_Account] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_PriceJournal] ADD CONSTRAINT [FK_tbl_PriceJournal_col_ImplyDeadAnimal] FOREIGN KEY ([col_ImplyDeadAnimal]) REFERENCES [dbo].[tbl_AnimalInactive] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_PriceJournal] ADD CONSTRAINT [FK_tbl_PriceJournal_col_ChangeGenderTo] FOREIGN KEY ([col_ChangeGenderTo]) REFERENCES [dbo].[tbl_AnimalSex] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_PriceJournal] ADD CONSTRAINT [FK_tbl_PriceJournal_col_PriceGroupID] FOREIGN KEY ([col_PriceGroupID]) REFERENCES [dbo].[tbl_PriceGroup] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_PriceJournal] ADD CONSTRAINT [FK_tbl_PriceJournal_col_PriceHeadlineIDEquipment] FOREIGN KEY ([col_PriceHeadlineIDEquipment]) REFERENCES [dbo].[tbl_PriceHeadline] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_PriceJournal] ADD CONSTRAINT [FK_tbl_PriceJournal_col_PriceHeadlineIDFee] FOREIGN KEY ([col_PriceHeadlineIDFee]) REFERENCES [dbo].[tbl_PriceHeadline] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_PriceJournal] ADD CONSTRAINT [FK_tbl_PriceJournal_col_PriceHeadlineIDMedicine] FOREIGN KEY ([col_PriceHeadlineIDMedicine]) REFERENCES [dbo].[tbl_PriceHeadline] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_PriceJournal] ADD CONSTRAINT [FK_tbl_PriceJournal_col_TriggerTemplateId] FOREIGN KEY ([col_TriggerTemplateId]) REFERENCES [dbo].[tbl_RTFTemplateMetaData] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RadAnatomyLevel1] ADD CONSTRAINT [FK_tbl_RadAnatomyLevel1_col_RadModalityID] FOREIGN KEY ([col_RadModalityID]) REFERENCES [dbo].[tbl_RadModality] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RadAnatomyLevel2] ADD CONSTRAINT [FK_tbl_RadAnatomyLevel2_col_RadAnatomyLevel1ID] FOREIGN KEY ([col_RadAnatomyLevel1ID]) REFERENCES [dbo].[tbl_RadAnatomyLevel1] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RadExamination] ADD CONSTRAINT [FK_tbl_RadExamination_col_RadAnatomyLevel2ID] FOREIGN KEY ([col_RadAnatomyLevel2ID]) REFERENCES [dbo].[tbl_RadAnatomyLevel2] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RadExaminationPriceJournal] ADD CONSTRAINT [FK_tbl_RadExaminationPriceJournal_col_RadAnatomyLevel1ID] FOREIGN KEY ([col_RadAnatomyLevel1ID]) REFERENCES [dbo].[tbl_RadAnatomyLevel1] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RadExaminationPriceJournal] ADD CONSTRAINT [FK_tbl_RadExaminationPriceJournal_col_RadAnatomyLevel2ID] FOREIGN KEY ([col_RadAnatomyLevel2ID]) REFERENCES [dbo].[tbl_RadAnatomyLevel2] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RadExaminationPriceJournal] ADD CONSTRAINT [FK_tbl_RadExaminationPriceJournal_col_RadExaminationID] FOREIGN KEY ([col_RadExaminationID]) REFERENCES [dbo].[tbl_RadExamination] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RadExaminationPriceJournal] ADD CONSTRAINT [FK_tbl_RadExaminationPriceJournal_col_PriceJournalID] FOREIGN KEY ([col_PriceJournalID]) REFERENCES [dbo].[tbl_PriceJournal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RadiologyModAndSurveyFinding] ADD CONSTRAINT [FK_tbl_RadiologyModAndSurveyFinding_col_RadiologyModProID] FOREIGN KEY ([col_RadiologyModProID]) REFERENCES [dbo].[tbl_RadiologyModPro] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RadiologyModPro] ADD CONSTRAINT [FK_tbl_RadiologyModPro_col_RadiologyModaletyID] FOREIGN KEY ([col_RadiologyModaletyID]) REFERENCES [dbo].[tbl_RadiologyModalety] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RadiologyModPro] ADD CONSTRAINT [FK_tbl_RadiologyModPro_col_RadiologyProjectionID] FOREIGN KEY ([col_RadiologyProjectionID]) REFERENCES [dbo].[tbl_RadiologyProjection] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RadModality] ADD CONSTRAINT [FK_tbl_RadModality_col_JournalAttachmentTypeID] FOREIGN KEY ([col_JournalAttachmentTypeID]) REFERENCES [dbo].[tbl_JournalAttachmentType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RadModality] ADD CONSTRAINT [FK_tbl_RadModality_col_ModalityTypeID] FOREIGN KEY ([col_ModalityTypeID]) REFERENCES [dbo].[tbl_RadModalityType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RadModality] ADD CONSTRAINT [FK_tbl_RadModality_col_BasicChargePriceJournalID] FOREIGN KEY ([col_BasicChargePriceJournalID]) REFERENCES [dbo].[tbl_PriceJournal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RadOrder] ADD CONSTRAINT [FK_tbl_RadOrder_col_JournalID] FOREIGN KEY ([col_JournalID]) REFERENCES [dbo].[tbl_Journal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RadOrderSub] ADD CONSTRAINT [FK_tbl_RadOrderSub_col_RadOrderID] FOREIGN KEY ([col_RadOrderID]) REFERENCES [dbo].[tbl_RadOrder] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RadResult] ADD CONSTRAINT [FK_tbl_RadResult_col_RadOrderID] FOREIGN KEY ([col_RadOrderID]) REFERENCES [dbo].[tbl_RadOrder] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RadResultObservation] ADD CONSTRAINT [FK_tbl_RadResultObservation_col_RadResultSubId] FOREIGN KEY ([col_RadResultSubId]) REFERENCES [dbo].[tbl_RadResultSub] ([col_ID]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_RadResultSub] ADD CONSTRAINT [FK_tbl_RadResultSub_col_RadResultID] FOREIGN KEY ([col_RadResultID]) REFERENCES [dbo].[tbl_RadResult] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Referral] ADD CONSTRAINT [FK_tbl_Referral_col_AnimalID] FOREIGN KEY ([col_AnimalID]) REFERENCES [dbo].[tbl_Animal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Referral] ADD CONSTRAINT [FK_tbl_Referral_col_RosterAppointmentID] FOREIGN KEY ([col_RosterAppointmentID]) REFERENCES [dbo].[tbl_RosterAppointments] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Referral] ADD CONSTRAINT [FK_tbl_Referral_col_ResponsibleUserID] FOREIGN KEY ([col_ResponsibleUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Referral] ADD CONSTRAINT [FK_tbl_Referral_col_JournalID] FOREIGN KEY ([col_JournalID]) REFERENCES [dbo].[tbl_Journal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Referral] ADD CONSTRAINT [FK_tbl_Referral_col_AddressID] FOREIGN KEY ([col_AddressID]) REFERENCES [dbo].[tbl_Customer] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ReferralSub] ADD CONSTRAINT [FK_tbl_ReferralSub_col_ReferralID] FOREIGN KEY ([col_ReferralID]) REFERENCES [dbo].[tbl_Referral] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Reminder] ADD CONSTRAINT [FK_tbl_Reminder_col_AnimalID] FOREIGN KEY ([col_AnimalID]) REFERENCES [dbo].[tbl_Animal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Reminder] ADD CONSTRAINT [FK_tbl_Reminder_col_DepartmentID] FOREIGN KEY ([col_DepartmentID]) REFERENCES [dbo].[tbl_Department] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Reminder] ADD CONSTRAINT [FK_tbl_Reminder_col_CollectionJournalTypeEnumID] FOREIGN KEY ([col_CollectionJournalTypeEnumID]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Reminder] ADD CONSTRAINT [FK_tbl_Reminder_col_CommunicationTypeEnumID] FOREIGN KEY ([col_CommunicationTypeEnumID]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Reminder] ADD CONSTRAINT [FK_tbl_Reminder_col_StatusEnumID] FOREIGN KEY ([col_StatusEnumID]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Reminder] ADD CONSTRAINT [FK_tbl_Reminder_col_JournalID] FOREIGN KEY ([col_JournalID]) REFERENCES [dbo].[tbl_Journal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Reminder] ADD CONSTRAINT [FK_tbl_Reminder_col_MetJournalID] FOREIGN KEY ([col_MetJournalID]) REFERENCES [dbo].[tbl_Journal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Reminder] ADD CONSTRAINT [FK_tbl_Reminder_col_CancelledJournalID] FOREIGN KEY ([col_CancelledJournalID]) REFERENCES [dbo].[tbl_Journal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Reminder] ADD CONSTRAINT [FK_tbl_Reminder_col_ReminderTypeID] FOREIGN KEY ([col_ReminderTypeID]) REFERENCES [dbo].[tbl_ReminderType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ReminderHistorySub] ADD CONSTRAINT [FK_tbl_ReminderHistorySub_col_ReminderHistoryID] FOREIGN KEY ([col_ReminderHistoryID]) REFERENCES [dbo].[tbl_ReminderHistory] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ReminderPriceJournal] ADD CONSTRAINT [FK_tbl_ReminderPriceJournal_col_ReminderTypeID] FOREIGN KEY ([col_ReminderTypeID]) REFERENCES [dbo].[tbl_ReminderType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ReminderPriceJournal] ADD CONSTRAINT [FK_tbl_ReminderPriceJournal_col_PriceJournalID] FOREIGN KEY ([col_PriceJournalID]) REFERENCES [dbo].[tbl_PriceJournal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ReminderType] ADD CONSTRAINT [FK_tbl_ReminderType_col_AnimalSpeciesID] FOREIGN KEY ([col_AnimalSpeciesID]) REFERENCES [dbo].[tbl_AnimalSpecies] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ReminderType] ADD CONSTRAINT [FK_tbl_ReminderType_col_ReminderLetterID] FOREIGN KEY ([col_ReminderLetterID]) REFERENCES [dbo].[tbl_ReminderLetter] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ReportLayoutBand] ADD CONSTRAINT [FK_tbl_ReportLayoutBand_col_ReportLayoutControlTypeID] FOREIGN KEY ([col_ReportLayoutControlTypeID]) REFERENCES [dbo].[tbl_ReportLayoutControlType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ReportLayoutControl] ADD CONSTRAINT [FK_tbl_ReportLayoutControl_col_ReportBandID] FOREIGN KEY ([col_ReportBandID]) REFERENCES [dbo].[tbl_ReportLayoutBand] ([col_ID]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_ReportLayoutControl] ADD CONSTRAINT [FK_tbl_ReportLayoutControl_col_ReportLayoutControlTypeID] FOREIGN KEY ([col_ReportLayoutControlTypeID]) REFERENCES [dbo].[tbl_ReportLayoutControlType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ReportLayoutControlProperty] ADD CONSTRAINT [FK_tbl_ReportLayoutControlProperty_col_ReportLayoutControlID] FOREIGN KEY ([col_ReportLayoutControlID]) REFERENCES [dbo].[tbl_ReportLayoutControl] ([col_ID]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_RosterAppointments] ADD CONSTRAINT [FK_tbl_RosterAppointments_col_OneTimeChargePrice] FOREIGN KEY ([col_OneTimeChargePrice]) REFERENCES [dbo].[tbl_PriceJournal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RosterAppointmentsChangelog] ADD CONSTRAINT [FK_tbl_RosterAppointmentsChangelog_col_AppointmentRowID] FOREIGN KEY ([col_AppointmentRowID]) REFERENCES [dbo].[tbl_RosterAppointments] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RosterEmployeeDelegates] ADD CONSTRAINT [FK_tbl_RosterEmployeeDelegates_col_Delegator] FOREIGN KEY ([col_Delegator]) REFERENCES [dbo].[tbl_RosterEmployees] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RosterEmployeeDelegates] ADD CONSTRAINT [FK_tbl_RosterEmployeeDelegates_col_Delegee] FOREIGN KEY ([col_Delegee]) REFERENCES [dbo].[tbl_RosterEmployees] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RosterEmployeeDepartments] ADD CONSTRAINT [FK_tbl_RosterEmployeeDepartments_col_DepartmentID] FOREIGN KEY ([col_DepartmentID]) REFERENCES [dbo].[tbl_Department] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RosterEmployeeDepartments] ADD CONSTRAINT [FK_tbl_RosterEmployeeDepartments_col_EmployeeID] FOREIGN KEY ([col_EmployeeID]) REFERENCES [dbo].[tbl_RosterEmployees] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RosterEmployeeFunctions] ADD CONSTRAINT [FK_tbl_RosterEmployeeFunctions_col_EmployeeID] FOREIGN KEY ([col_EmployeeID]) REFERENCES [dbo].[tbl_RosterEmployees] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RosterEmployeeFunctions] ADD CONSTRAINT [FK_tbl_RosterEmployeeFunctions_col_FunctionID] FOREIGN KEY ([col_FunctionID]) REFERENCES [dbo].[tbl_RosterFunctions] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RosterEmployees] ADD CONSTRAINT [FK_tbl_RosterEmployees_col_DepartmentID] FOREIGN KEY ([col_DepartmentID]) REFERENCES [dbo].[tbl_Department] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RosterEmployees] ADD CONSTRAINT [FK_tbl_RosterEmployees_col_RefUserID] FOREIGN KEY ([col_RefUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RosterFunctionDelegates] ADD CONSTRAINT [FK_tbl_RosterFunctionDelegates_col_Delegee] FOREIGN KEY ([col_Delegee]) REFERENCES [dbo].[tbl_RosterEmployees] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RosterFunctionDelegates] ADD CONSTRAINT [FK_tbl_RosterFunctionDelegates_col_FunctionID] FOREIGN KEY ([col_FunctionID]) REFERENCES [dbo].[tbl_RosterFunctions] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RosterFunctions] ADD CONSTRAINT [FK_tbl_RosterFunctions_col_DepartmentID] FOREIGN KEY ([col_DepartmentID]) REFERENCES [dbo].[tbl_Department] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RosterFunctions] ADD CONSTRAINT [FK_tbl_RosterFunctions_col_ImportedUserID] FOREIGN KEY ([col_ImportedUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RosterLabels] ADD CONSTRAINT [FK_tbl_RosterLabels_col_SmsTemplateID] FOREIGN KEY ([col_SmsTemplateID]) REFERENCES [dbo].[tbl_SmsTemplate] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RTFDocumentContent] ADD CONSTRAINT [FK_tbl_RTFDocumentContent_col_UserID] FOREIGN KEY ([col_UserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RTFDocumentMetaData] ADD CONSTRAINT [FK_tbl_RTFDocumentMetaData_col_DepartmentId] FOREIGN KEY ([col_DepartmentId]) REFERENCES [dbo].[tbl_Department] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RTFDocumentMetaData] ADD CONSTRAINT [FK_tbl_RTFDocumentMetaData_col_ContentId] FOREIGN KEY ([col_ContentId]) REFERENCES [dbo].[tbl_RTFDocumentContent] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RTFDocumentMetaData] ADD CONSTRAINT [FK_tbl_RTFDocumentMetaData_col_StandardLetterTypeEnum] FOREIGN KEY ([col_StandardLetterTypeEnum]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RTFDocumentMetaData] ADD CONSTRAINT [FK_tbl_RTFDocumentMetaData_col_FormID] FOREIGN KEY ([col_FormID]) REFERENCES [dbo].[tbl_FormName] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RTFDocumentMetaData] ADD CONSTRAINT [FK_tbl_RTFDocumentMetaData_col_AnimalID] FOREIGN KEY ([col_AnimalID]) REFERENCES [dbo].[tbl_Animal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RTFDocumentMetaData] ADD CONSTRAINT [FK_tbl_RTFDocumentMetaData_col_UserID] FOREIGN KEY ([col_UserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RTFDocumentMetaData] ADD CONSTRAINT [FK_tbl_RTFDocumentMetaData_col_PrintedBy] FOREIGN KEY ([col_PrintedBy]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RTFDocumentMetaData] ADD CONSTRAINT [FK_tbl_RTFDocumentMetaData_col_CustomerID] FOREIGN KEY ([col_CustomerID]) REFERENCES [dbo].[tbl_Customer] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RTFTemplateDepartment] ADD CONSTRAINT [FK_tbl_RTFTemplateDepartment_col_DepartmentID] FOREIGN KEY ([col_DepartmentID]) REFERENCES [dbo].[tbl_Department] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RTFTemplateDepartment] ADD CONSTRAINT [FK_tbl_RTFTemplateDepartment_col_TemplateID] FOREIGN KEY ([col_TemplateID]) REFERENCES [dbo].[tbl_RTFTemplateMetaData] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RTFTemplateMetaData] ADD CONSTRAINT [FK_tbl_RTFTemplateMetaData_col_ContentID] FOREIGN KEY ([col_ContentID]) REFERENCES [dbo].[tbl_RTFTemplateContent] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RTFTemplateSpecies] ADD CONSTRAINT [FK_tbl_RTFTemplateSpecies_col_SpeciesID] FOREIGN KEY ([col_SpeciesID]) REFERENCES [dbo].[tbl_AnimalSpecies] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_RTFTemplateSpecies] ADD CONSTRAINT [FK_tbl_RTFTemplateSpecies_col_TemplateID] FOREIGN KEY ([col_TemplateID]) REFERENCES [dbo].[tbl_RTFTemplateMetaData] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_SalaryCode] ADD CONSTRAINT [FK_tbl_SalaryCode_col_ParentID] FOREIGN KEY ([col_ParentID]) REFERENCES [dbo].[tbl_SalaryCode] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Sale] ADD CONSTRAINT [FK_tbl_Sale_col_DepartmentID] FOREIGN KEY ([col_DepartmentID]) REFERENCES [dbo].[tbl_Department] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Sale] ADD CONSTRAINT [FK_tbl_Sale_col_JournalAttachmentID] FOREIGN KEY ([col_JournalAttachmentID]) REFERENCES [dbo].[tbl_JournalAttachment] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Sale] ADD CONSTRAINT [FK_tbl_Sale_col_AnimalID] FOREIGN KEY ([col_AnimalID]) REFERENCES [dbo].[tbl_Animal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Sale] ADD CONSTRAINT [FK_tbl_Sale_col_UserID] FOREIGN KEY ([col_UserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Sale] ADD CONSTRAINT [FK_tbl_Sale_col_CustomerID] FOREIGN KEY ([col_CustomerID]) REFERENCES [dbo].[tbl_Customer] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_SaleItem] ADD CONSTRAINT [FK_tbl_SaleItem_col_AccountID] FOREIGN KEY ([col_AccountID]) REFERENCES [dbo].[tbl_Account] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_SaleItem] ADD CONSTRAINT [FK_tbl_SaleItem_col_PartnerID] FOREIGN KEY ([col_PartnerID]) REFERENCES [dbo].[tbl_Partner] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_SaleItem] ADD CONSTRAINT [FK_tbl_SaleItem_col_SaleItemGroupID] FOREIGN KEY ([col_SaleItemGroupID]) REFERENCES [dbo].[tbl_PriceGroup] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_SaleItem] ADD CONSTRAINT [FK_tbl_SaleItem_col_SupplierID] FOREIGN KEY ([col_SupplierID]) REFERENCES [dbo].[tbl_StoreSupplier] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_SampleNormalRange] ADD CONSTRAINT [FK_tbl_SampleNormalRange_col_SampleAreaID] FOREIGN KEY ([col_SampleAreaID]) REFERENCES [dbo].[tbl_SampleArea] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_SampleNormalRange] ADD CONSTRAINT [FK_tbl_SampleNormalRange_col_SpeciesID] FOREIGN KEY ([col_SpeciesID]) REFERENCES [dbo].[tbl_AnimalSpecies] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_SampleSub] ADD CONSTRAINT [FK_tbl_SampleSub_col_SampleID] FOREIGN KEY ([col_SampleID]) REFERENCES [dbo].[tbl_Sample] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_SentralLabProject] ADD CONSTRAINT [FK_tbl_SentralLabProject_col_AccountClientID] FOREIGN KEY ([col_AccountClientID]) REFERENCES [dbo].[tbl_AccountClient] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_SettingUserControl] ADD CONSTRAINT [FK_tbl_SettingUserControl_col_DepartmentID] FOREIGN KEY ([col_DepartmentID]) REFERENCES [dbo].[tbl_Department] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_SettingUserControl] ADD CONSTRAINT [FK_tbl_SettingUserControl_col_UserSettingID] FOREIGN KEY ([col_UserSettingID]) REFERENCES [dbo].[tbl_SettingUser] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_SettingUserControl] ADD CONSTRAINT [FK_tbl_SettingUserControl_col_ParentControlID] FOREIGN KEY ([col_ParentControlID]) REFERENCES [dbo].[tbl_SettingUserControl] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_SettingUserControl] ADD CONSTRAINT [FK_tbl_SettingUserControl_col_ControlTypeID] FOREIGN KEY ([col_ControlTypeID]) REFERENCES [dbo].[tbl_SettingUserControlType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_SettingUserControlProperty] ADD CONSTRAINT [FK_tbl_SettingUserControlProperty_col_ControlID] FOREIGN KEY ([col_ControlID]) REFERENCES [dbo].[tbl_SettingUserControl] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_SMSUser] ADD CONSTRAINT [FK_tbl_SMSUser_col_MobileUserID] FOREIGN KEY ([col_MobileUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_StoreOrder] ADD CONSTRAINT [FK_tbl_StoreOrder_col_StoreSupplierID] FOREIGN KEY ([col_StoreSupplierID]) REFERENCES [dbo].[tbl_StoreSupplier] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_StoreSupplier] ADD CONSTRAINT [FK_tbl_StoreSupplier_col_ZipCodeID] FOREIGN KEY ([col_ZipCodeID]) REFERENCES [dbo].[tbl_ZipCode] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_StoreSupplierBarcode] ADD CONSTRAINT [FK_tbl_StoreSupplierBarcode_col_StoreSupplierID] FOREIGN KEY ([col_StoreSupplierID]) REFERENCES [dbo].[tbl_StoreSupplier] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_SurveyQuestion] ADD CONSTRAINT [FK_tbl_SurveyQuestion_col_ClinicID] FOREIGN KEY ([col_ClinicID]) REFERENCES [dbo].[tbl_Clinic] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_SurveyQuestionOption] ADD CONSTRAINT [FK_tbl_SurveyQuestionOption_col_SuerveyQuestionID] FOREIGN KEY ([col_SuerveyQuestionID]) REFERENCES [dbo].[tbl_SurveyQuestion] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_SurveyResult] ADD CONSTRAINT [FK_tbl_SurveyResult_col_SurveyInfoID] FOREIGN KEY ([col_SurveyInfoID]) REFERENCES [dbo].[tbl_SurveyResultInfo] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_SurveyResult] ADD CONSTRAINT [FK_tbl_SurveyResult_col_SurveyQuestionID] FOREIGN KEY ([col_SurveyQuestionID]) REFERENCES [dbo].[tbl_SurveyQuestion] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_SurveyTemplate] ADD CONSTRAINT [FK_tbl_SurveyTemplate_col_ClinicID] FOREIGN KEY ([col_ClinicID]) REFERENCES [dbo].[tbl_Clinic] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_SurveyTemplateQuestion] ADD CONSTRAINT [FK_tbl_SurveyTemplateQuestion_col_SurveyQuestionID] FOREIGN KEY ([col_SurveyQuestionID]) REFERENCES [dbo].[tbl_SurveyQuestion] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_SurveyTemplateQuestion] ADD CONSTRAINT [FK_tbl_SurveyTemplateQuestion_col_SurveyTemplateID] FOREIGN KEY ([col_SurveyTemplateID]) REFERENCES [dbo].[tbl_SurveyTemplate] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Task] ADD CONSTRAINT [FK_tbl_Task_col_AssignedToUserID] FOREIGN KEY ([col_AssignedToUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Task] ADD CONSTRAINT [FK_tbl_Task_col_CompletedByUserID] FOREIGN KEY ([col_CompletedByUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Task] ADD CONSTRAINT [FK_tbl_Task_col_AssignedToUserRoleNameID] FOREIGN KEY ([col_AssignedToUserRoleNameID]) REFERENCES [dbo].[tbl_UserRoleName] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Task] ADD CONSTRAINT [FK_tbl_Task_col_JournalID] FOREIGN KEY ([col_JournalID]) REFERENCES [dbo].[tbl_Journal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_TaskNotification] ADD CONSTRAINT [FK_tbl_TaskNotification_col_NotificationTypeEnumID] FOREIGN KEY ([col_NotificationTypeEnumID]) REFERENCES [dbo].[tbl_EnumValue] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_TaskNotification] ADD CONSTRAINT [FK_tbl_TaskNotification_col_UserRoleNameID] FOREIGN KEY ([col_UserRoleNameID]) REFERENCES [dbo].[tbl_UserRoleName] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_TaskNotification] ADD CONSTRAINT [FK_tbl_TaskNotification_col_UserID] FOREIGN KEY ([col_UserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_TaxGroupPeriod] ADD CONSTRAINT [FK_tbl_TaxGroupPeriod_col_TaxGroupID] FOREIGN KEY ([col_TaxGroupID]) REFERENCES [dbo].[tbl_TaxGroup] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_TelmezoJournal] ADD CONSTRAINT [FK_tbl_TelmezoJournal_col_AnimalID] FOREIGN KEY ([col_AnimalID]) REFERENCES [dbo].[tbl_Animal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_TelmezoRegularTooth] ADD CONSTRAINT [FK_tbl_TelmezoRegularTooth_col_AnimalID_col_Date] FOREIGN KEY ([col_AnimalID], [col_Date]) REFERENCES [dbo].[tbl_TelmezoJournal] ([col_AnimalID], [col_Date])
GO
ALTER TABLE [dbo].[tbl_TimeReservation] ADD CONSTRAINT [FK_tbl_TimeReservation_col_DepartmentID] FOREIGN KEY ([col_DepartmentID]) REFERENCES [dbo].[tbl_Department] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_TimeReservation] ADD CONSTRAINT [FK_tbl_TimeReservation_col_ResourceID] FOREIGN KEY ([col_ResourceID]) REFERENCES [dbo].[tbl_Resource] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_TimeReservation] ADD CONSTRAINT [FK_tbl_TimeReservation_col_AnimalID] FOREIGN KEY ([col_AnimalID]) REFERENCES [dbo].[tbl_Animal] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_TimeReservation] ADD CONSTRAINT [FK_tbl_TimeReservation_col_TimeReservationUserID] FOREIGN KEY ([col_TimeReservationUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_TimeReservation] ADD CONSTRAINT [FK_tbl_TimeReservation_col_ClinicID] FOREIGN KEY ([col_ClinicID]) REFERENCES [dbo].[tbl_Clinic] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_TimeReservation] ADD CONSTRAINT [FK_tbl_TimeReservation_col_JournalID] FOREIGN KEY ([col_JournalID]) REFERENCES [dbo].[tbl_Journal] ([col_ID]) ON DELETE SET NULL
GO
ALTER TABLE [dbo].[tbl_TimeReservation] ADD CONSTRAINT [FK_tbl_TimeReservation_col_CustomerID] FOREIGN KEY ([col_CustomerID]) REFERENCES [dbo].[tbl_Customer] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_TimeReservationStatusTranslation] ADD CONSTRAINT [FK_tbl_TimeReservationStatusTranslation_col_RefID] FOREIGN KEY ([col_RefID]) REFERENCES [dbo].[tbl_TimeReservationStatus] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_UnitTranslation] ADD CONSTRAINT [FK_tbl_UnitTranslation_col_refID] FOREIGN KEY ([col_refID]) REFERENCES [dbo].[tbl_Unit] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_User] ADD CONSTRAINT [FK_tbl_User_col_UserRoleNameID] FOREIGN KEY ([col_UserRoleNameID]) REFERENCES [dbo].[tbl_UserRoleName] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_User] ADD CONSTRAINT [FK_tbl_User_col_UserTitleID] FOREIGN KEY ([col_UserTitleID]) REFERENCES [dbo].[tbl_UserTitle] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_User] ADD CONSTRAINT [FK_tbl_User_col_UserTypeID] FOREIGN KEY ([col_UserTypeID]) REFERENCES [dbo].[tbl_UserType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_User] ADD CONSTRAINT [FK_tbl_User_col_ZipCodeID] FOREIGN KEY ([col_ZipCodeID]) REFERENCES [dbo].[tbl_ZipCode] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_UserAccountClient] ADD CONSTRAINT [FK_tbl_UserAccountClient_col_DepartmentID] FOREIGN KEY ([col_DepartmentID]) REFERENCES [dbo].[tbl_Department] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_UserAccountClient] ADD CONSTRAINT [FK_tbl_UserAccountClient_col_RefUserID] FOREIGN KEY ([col_RefUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_UserAccountClient] ADD CONSTRAINT [FK_tbl_UserAccountClient_col_AccountClientID] FOREIGN KEY ([col_AccountClientID]) REFERENCES [dbo].[tbl_AccountClient] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_UserApplicationState] ADD CONSTRAINT [FK_tbl_UserApplicationState_col_StateUserID] FOREIGN KEY ([col_StateUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_UserApplicationState] ADD CONSTRAINT [FK_tbl_UserApplicationState_col_StateUserDepartmentID] FOREIGN KEY ([col_StateUserDepartmentID]) REFERENCES [dbo].[tbl_Department] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_UserLogin] ADD CONSTRAINT [FK_tbl_UserLogin_col_UserRoleNameID] FOREIGN KEY ([col_UserRoleNameID]) REFERENCES [dbo].[tbl_UserRoleName] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_UserRole] ADD CONSTRAINT [FK_tbl_UserRole_col_FormNameID] FOREIGN KEY ([col_FormNameID]) REFERENCES [dbo].[tbl_FormName] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_UserRole] ADD CONSTRAINT [FK_tbl_UserRole_col_UserFormGroupNameID] FOREIGN KEY ([col_UserFormGroupNameID]) REFERENCES [dbo].[tbl_UserFormGroupName] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_UserRole] ADD CONSTRAINT [FK_tbl_UserRole_col_UserRoleNameID] FOREIGN KEY ([col_UserRoleNameID]) REFERENCES [dbo].[tbl_UserRoleName] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_UserRolesFormAccessRight] ADD CONSTRAINT [FK_tbl_UserRolesFormAccessRight_col_UserRoleID] FOREIGN KEY ([col_UserRoleID]) REFERENCES [dbo].[tbl_UserRoleName] ([col_ID]) ON DELETE CASCADE
GO
ALTER TABLE [dbo].[tbl_UserTitleTranslation] ADD CONSTRAINT [FK_tbl_UserTitleTranslation_col_refID] FOREIGN KEY ([col_refID]) REFERENCES [dbo].[tbl_UserTitle] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_UserTypeTranslation] ADD CONSTRAINT [FK_tbl_UserTypeTranslation_col_refID] FOREIGN KEY ([col_refID]) REFERENCES [dbo].[tbl_UserType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ValidationError] ADD CONSTRAINT [FK_tbl_ValidationError_col_MobileUserID] FOREIGN KEY ([col_MobileUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_ValidationError] ADD CONSTRAINT [FK_tbl_ValidationError_col_CustomerID] FOREIGN KEY ([col_CustomerID]) REFERENCES [dbo].[tbl_Customer] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_VarFormControl] ADD CONSTRAINT [FK_tbl_VarFormControl_col_VarFormID] FOREIGN KEY ([col_VarFormID]) REFERENCES [dbo].[tbl_VarForm] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_VarFormControl] ADD CONSTRAINT [FK_tbl_VarFormControl_col_VarFormControlTypeID] FOREIGN KEY ([col_VarFormControlTypeID]) REFERENCES [dbo].[tbl_VarFormControlType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_VarFormControlProperty] ADD CONSTRAINT [FK_tbl_VarFormControlProperty_col_VarFormControlID] FOREIGN KEY ([col_VarFormControlID]) REFERENCES [dbo].[tbl_VarFormControl] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_VarReportRecievedData] ADD CONSTRAINT [FK_tbl_VarReportRecievedData_col_JournalAttachmentID] FOREIGN KEY ([col_JournalAttachmentID]) REFERENCES [dbo].[tbl_JournalAttachment] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_VarReportRecievedData] ADD CONSTRAINT [FK_tbl_VarReportRecievedData_col_WsTransferRecievedID] FOREIGN KEY ([col_WsTransferRecievedID]) REFERENCES [dbo].[tbl_WsTransferRecieved] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_VeterinarianPostConsultation] ADD CONSTRAINT [FK_tbl_VeterinarianPostConsultation_col_DepartmentID] FOREIGN KEY ([col_DepartmentID]) REFERENCES [dbo].[tbl_Department] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_VeterinarianPostConsultationText] ADD CONSTRAINT [FK_tbl_VeterinarianPostConsultationText_632] FOREIGN KEY ([col_VeterinarianPostConsultationID]) REFERENCES [dbo].[tbl_VeterinarianPostConsultation] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Visit] ADD CONSTRAINT [FK_tbl_Visit_col_DepartmentID] FOREIGN KEY ([col_DepartmentID]) REFERENCES [dbo].[tbl_Department] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Visit] ADD CONSTRAINT [FK_tbl_Visit_col_ResponsibleUserID] FOREIGN KEY ([col_ResponsibleUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_Visit] ADD CONSTRAINT [FK_tbl_Visit_col_CustomerID] FOREIGN KEY ([col_CustomerID]) REFERENCES [dbo].[tbl_Customer] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_WebServiceComunicationLog] ADD CONSTRAINT [FK_tbl_WebServiceComunicationLog_col_JournalAttachmentTypeID] FOREIGN KEY ([col_JournalAttachmentTypeID]) REFERENCES [dbo].[tbl_JournalAttachmentType] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_WorkTime] ADD CONSTRAINT [FK_tbl_WorkTime_col_DepartmentID] FOREIGN KEY ([col_DepartmentID]) REFERENCES [dbo].[tbl_Department] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_WorkTime] ADD CONSTRAINT [FK_tbl_WorkTime_col_WorkTimeTemplateID] FOREIGN KEY ([col_WorkTimeTemplateID]) REFERENCES [dbo].[tbl_WorkTimeTemplate] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_WorkTime] ADD CONSTRAINT [FK_tbl_WorkTime_col_WorkTimeUserID] FOREIGN KEY ([col_WorkTimeUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_WorkTimeException] ADD CONSTRAINT [FK_tbl_WorkTimeException_col_DepartmentID] FOREIGN KEY ([col_DepartmentID]) REFERENCES [dbo].[tbl_Department] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_WorkTimeException] ADD CONSTRAINT [FK_tbl_WorkTimeException_col_TimeReservationStatusID] FOREIGN KEY ([col_TimeReservationStatusID]) REFERENCES [dbo].[tbl_TimeReservationStatus] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_WorkTimeException] ADD CONSTRAINT [FK_tbl_WorkTimeException_col_WorkTimeExceptionUserID] FOREIGN KEY ([col_WorkTimeExceptionUserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_WorkTimeTemplateSub] ADD CONSTRAINT [FK_tbl_WorkTimeTemplateSub_col_TimeReservationStatusID] FOREIGN KEY ([col_TimeReservationStatusID]) REFERENCES [dbo].[tbl_TimeReservationStatus] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_WsLog] ADD CONSTRAINT [FK_tbl_WsLog_col_UserID] FOREIGN KEY ([col_UserID]) REFERENCES [dbo].[tbl_User] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_WsResponse] ADD CONSTRAINT [FK_tbl_WsResponse_col_JournalAttachmentID] FOREIGN KEY ([col_JournalAttachmentID]) REFERENCES [dbo].[tbl_JournalAttachment] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_WsResponse] ADD CONSTRAINT [FK_tbl_WsResponse_col_WsTransferID] FOREIGN KEY ([col_WsTransferID]) REFERENCES [dbo].[tbl_WsTransfer] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_WsServiceUserName] ADD CONSTRAINT [FK_tbl_WsServiceUserName_col_AccountClientID] FOREIGN KEY ([col_AccountClientID]) REFERENCES [dbo].[tbl_AccountClient] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_WsTransfer] ADD CONSTRAINT [FK_tbl_WsTransfer_col_WsServiceUserNameID] FOREIGN KEY ([col_WsServiceUserNameID]) REFERENCES [dbo].[tbl_WsServiceUserName] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_WsTransferRecieved] ADD CONSTRAINT [FK_tbl_WsTransferRecieved_col_WsTransferID] FOREIGN KEY ([col_WsTransferID]) REFERENCES [dbo].[tbl_WsTransfer] ([col_ID])
GO
ALTER TABLE [dbo].[tbl_XrReport] ADD CONSTRAINT [FK_tbl_XrReport_col_ParentID] FOREIGN KEY ([col_ParentID]) REFERENCES [dbo].[tbl_XrReport] ([col_ID])
GO


-- Tables the data layer and the main window read with their own SQL (no mapping class)
CREATE TABLE [dbo].[tbl_ApplicationSettings] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_SettingsDefinition] XML NOT NULL,
    CONSTRAINT [PK_tbl_ApplicationSettings] PRIMARY KEY ([col_ID])
)
GO

CREATE TABLE [dbo].[tbl_ChangeNotifications] (
    [col_ID] INT IDENTITY(1,1) NOT NULL,
    [col_TableName] NVARCHAR(100) NOT NULL,
    [col_RowID] INT NOT NULL,
    [col_Operation] INT NOT NULL,
    [col_UpdatedAt] DATETIME NOT NULL DEFAULT GETDATE(),
    [col_UserID] INT NULL,
    CONSTRAINT [PK_tbl_ChangeNotifications] PRIMARY KEY ([col_ID])
)
GO

-- Views the data layer reads

-- Active substances of each medicine with their strength and unit (DataCache.GetMedicineSubstances).
CREATE VIEW [dbo].[vie_MedicineSubstance]
AS
SELECT mss.[col_MedicineID] AS [MedicineId],
       ISNULL(mss.[col_SubstanceOrder], 0) AS [SubstanceOrder],
       CAST(s.[col_SubstanceName] AS NVARCHAR(225)) AS [SubstanceName],
       ss.[col_Strength] AS [SubstanceStrength],
       su.[col_MedicineUnit] AS [SubstanceUnit],
       ss.[col_Naming] AS [Naming],
       nu.[col_MedicineUnit] AS [NamingUnit]
  FROM [dbo].[tbl_MedicineMedicineSubstanceStrength] mss
 INNER JOIN [dbo].[tbl_MedicineSubstanceStrength] ss ON ss.[col_ID] = mss.[col_MedicineSubstanceStrengthID]
 INNER JOIN [dbo].[tbl_MedicineSubstance] s ON s.[col_ID] = ss.[col_MedicineSubstanceID]
  LEFT JOIN [dbo].[tbl_MedicineUnit] su ON su.[col_ID] = ss.[col_StrengthMedicineUnitID]
  LEFT JOIN [dbo].[tbl_MedicineUnit] nu ON nu.[col_ID] = ss.[col_NamingMedicineUnitID]
GO

-- Routines

-- Journal the item of a bill line belongs to: the line names the item by its collection type
-- (DevTypes.CollectionType) and row id: Journal (1) and Journal_AllergiesBook (15) name the journal itself,
-- Journal_Medicine (12) a tbl_JournalMedicine row, Journal_Subjournal (13) and Journal_Treatment (14) a tbl_JournalTreatment row.
CREATE FUNCTION [dbo].[ufn_JournalIDForCollectionTypeEnumIDAndRefID](@CollectionTypeEnumID INT, @RefID INT) RETURNS INT
AS
BEGIN
    RETURN (CASE
        WHEN @CollectionTypeEnumID IN (1, 15) THEN (SELECT j.[col_ID] FROM [dbo].[tbl_Journal] j WHERE j.[col_ID] = @RefID)
        WHEN @CollectionTypeEnumID = 12 THEN (SELECT m.[col_JournalID] FROM [dbo].[tbl_JournalMedicine] m WHERE m.[col_ID] = @RefID)
        WHEN @CollectionTypeEnumID IN (13, 14) THEN (SELECT t.[col_JournalID] FROM [dbo].[tbl_JournalTreatment] t WHERE t.[col_ID] = @RefID)
    END)
END
GO

-- Payment method of a bill (its PayMethod enum value), NULL when none is set.
CREATE FUNCTION [dbo].[ufn_BillPaymentMethod](@BillID INT) RETURNS INT
AS
BEGIN
    RETURN (SELECT b.[col_PayMethodEnumID] FROM [dbo].[tbl_Bill] b WHERE b.[col_ID] = @BillID)
END
GO

-- Diagnoses of all the animal's journals as one text.
CREATE FUNCTION [dbo].[ufn_GetAnimalDiagnosesAsString](@AnimalID INT) RETURNS NVARCHAR(MAX)
AS
BEGIN
    RETURN (SELECT STRING_AGG(d.[col_SkilledDiagnosis], ', ')
              FROM [dbo].[tbl_JournalDiagnosis] d
             INNER JOIN [dbo].[tbl_Journal] j ON j.[col_ID] = d.[col_JournalID]
             WHERE j.[col_AnimalID] = @AnimalID AND d.[col_SkilledDiagnosis] IS NOT NULL)
END
GO

-- Medicines given or prescribed in all the animal's journals, as one text.
CREATE FUNCTION [dbo].[ufn_GetAnimalMedicationsAsString](@AnimalID INT) RETURNS NVARCHAR(MAX)
AS
BEGIN
    RETURN (SELECT STRING_AGG(m.[col_MedicineName], ', ')
              FROM [dbo].[tbl_JournalMedicine] m
             INNER JOIN [dbo].[tbl_Journal] j ON j.[col_ID] = m.[col_JournalID]
             WHERE j.[col_AnimalID] = @AnimalID AND m.[col_MedicineName] IS NOT NULL)
END
GO

-- Active animals whose name starts with the typed text, with their owner (change owner, merge animals).
CREATE PROCEDURE [dbo].[usp_ActiveAnimalAndOwnerByName] @pName NVARCHAR(10)
AS
BEGIN
    SET NOCOUNT ON
    SELECT a.[col_ID],
           CAST(a.[col_RYear] + '-' + CAST(a.[col_RYearId] AS NVARCHAR(6)) AS NVARCHAR(9)) AS [JournalNo],
           a.[col_Name] + ' - ' + c.[col_Customer] AS [AnimalAndOwner],
           c.[col_Address] AS [Address],
           ISNULL(z.[col_ZipCode], '') AS [PostalCode],
           ISNULL(z.[col_City], '') AS [City],
           a.[col_StatusID] AS [StatusID]
      FROM [dbo].[tbl_Animal] a
     INNER JOIN [dbo].[tbl_Customer] c ON c.[col_ID] = a.[col_CustomerID]
      LEFT JOIN [dbo].[tbl_ZipCode] z ON z.[col_ID] = c.[col_ZipCodeID]
     WHERE (a.[col_Name] LIKE @pName + '%' OR c.[col_Customer] LIKE @pName + '%' OR c.[col_LastName] LIKE @pName + '%' OR c.[col_FirstName] LIKE @pName + '%')
       AND a.[col_AnimalInactiveID] IS NULL
       AND a.[col_InactiveDate] IS NULL
       AND a.[col_IsRemovedFromList] = 0
       AND c.[col_IsInActive] = 0
     ORDER BY a.[col_Name], c.[col_Customer]
END
GO

-- Date of the animal's last appointment before now (output @Date, NULL when there is none).
CREATE PROCEDURE [dbo].[usp_GetAnimalsLatestAppointment] @AnimalID INT, @CustomerID INT, @Date DATETIME OUTPUT
AS
BEGIN
    SET NOCOUNT ON
    SELECT @Date = MAX(r.[col_StartDate])
      FROM [dbo].[tbl_RosterAppointments] r
     WHERE r.[col_CustomerID] = @CustomerID
       AND r.[col_AnimalID] LIKE '%AnimalID="' + CAST(@AnimalID AS NVARCHAR(12)) + '"%'
       AND r.[col_Deleted] = 0
       AND r.[col_StartDate] <= GETDATE()
    RETURN 0
END
GO

-- The animal's past appointments with their subject, latest first.
CREATE PROCEDURE [dbo].[usp_GetAnimalsAppointmentsWithSubject] @AnimalID INT, @CustomerID INT
AS
BEGIN
    SET NOCOUNT ON
    SELECT r.[col_StartDate], r.[col_ID] AS [colAppointmentID], r.[col_Subject]
      FROM [dbo].[tbl_RosterAppointments] r
     WHERE r.[col_CustomerID] = @CustomerID
       AND r.[col_AnimalID] LIKE '%AnimalID="' + CAST(@AnimalID AS NVARCHAR(12)) + '"%'
       AND r.[col_Deleted] = 0
       AND r.[col_StartDate] <= GETDATE()
     ORDER BY r.[col_StartDate] DESC
END
GO

-- The animal's next appointments, soonest first, at most @NumberOfAppointments.
CREATE PROCEDURE [dbo].[usp_GetAnimalsFutureAppointments] @AnimalID INT, @CustomerID INT, @NumberOfAppointments INT
AS
BEGIN
    SET NOCOUNT ON
    SELECT TOP (@NumberOfAppointments) r.[col_StartDate], r.[col_ID] AS [colAppointmentID], r.[col_Subject]
      FROM [dbo].[tbl_RosterAppointments] r
     WHERE r.[col_CustomerID] = @CustomerID
       AND r.[col_AnimalID] LIKE '%AnimalID="' + CAST(@AnimalID AS NVARCHAR(12)) + '"%'
       AND r.[col_Deleted] = 0
       AND r.[col_StartDate] > GETDATE()
     ORDER BY r.[col_StartDate]
END
GO

-- Returns 1 when the customer's revenue of the last @Months months is among the top @Percentage percent of customers.
CREATE PROCEDURE [dbo].[usp_GetIsGoldCustomer] @CustomerID INT, @Percentage INT, @Months INT
AS
BEGIN
    SET NOCOUNT ON
    DECLARE @Since DATETIME = DATEADD(month, -@Months, GETDATE())
    DECLARE @Revenue MONEY
    DECLARE @Customers INT
    DECLARE @Above INT
    SELECT @Revenue = ISNULL(SUM(b.[col_AmountInclTax]), 0)
      FROM [dbo].[tbl_Bill] b
     WHERE b.[col_CustomerID] = @CustomerID AND b.[col_AccountingDate] >= @Since
    IF @Revenue <= 0 RETURN 0
    SELECT @Customers = COUNT(DISTINCT b.[col_CustomerID])
      FROM [dbo].[tbl_Bill] b
     WHERE b.[col_AccountingDate] >= @Since
    SELECT @Above = COUNT(*)
      FROM (SELECT b.[col_CustomerID] FROM [dbo].[tbl_Bill] b
             WHERE b.[col_AccountingDate] >= @Since
             GROUP BY b.[col_CustomerID]
            HAVING SUM(b.[col_AmountInclTax]) > @Revenue) t
    IF @Above * 100 < @Customers * @Percentage RETURN 1
    RETURN 0
END
GO

-- Bills that hold a line for an item of the journal.
CREATE PROCEDURE [dbo].[usp_GetBillByJournalID] @col_JournalID INT
AS
BEGIN
    SET NOCOUNT ON
    SELECT b.*
      FROM [dbo].[tbl_Bill] b
     WHERE EXISTS (SELECT 1 FROM [dbo].[tbl_BillSub] s
                    WHERE s.[col_BillID] = b.[col_ID]
                      AND [dbo].[ufn_JournalIDForCollectionTypeEnumIDAndRefID](s.[col_CollectionTypeEnumID], s.[col_RefID]) = @col_JournalID)
END
GO

-- Users with each department they work in (roster: import users as employees).
CREATE PROCEDURE [dbo].[usp_RosterGetUsersWithDepartments]
AS
BEGIN
    SET NOCOUNT ON
    SELECT u.[col_ID],
           u.[col_Name],
           LEFT(u.[col_Name], CHARINDEX(' ', u.[col_Name] + ' ') - 1) AS [col_FirstName],
           LTRIM(SUBSTRING(u.[col_Name], CHARINDEX(' ', u.[col_Name] + ' ') + 1, 100)) AS [col_LastName],
           u.[col_EndDate],
           uac.[col_DepartmentID]
      FROM [dbo].[tbl_User] u
      LEFT JOIN [dbo].[tbl_UserAccountClient] uac ON uac.[col_RefUserID] = u.[col_ID]
     ORDER BY u.[col_Name]
END
GO

-- Sum of a bill's lines, with each line's tax added when @InclusiveTaxes = 1; NULL for a bill without lines.
CREATE FUNCTION [dbo].[ufn_BillTotal](@BillID INT, @InclusiveTaxes BIT) RETURNS MONEY
AS
BEGIN
    RETURN (SELECT SUM(CASE WHEN @InclusiveTaxes = 1 THEN s.[col_Amount] * (100 + COALESCE(s.[col_TaxRate], 0)) / 100 ELSE s.[col_Amount] END)
              FROM [dbo].[tbl_BillSub] s
             WHERE s.[col_BillID] = @BillID)
END
GO

-- Stock layers of an item in a warehouse (FIFO: the layer last touched earliest first). A layer is the priced lines
-- (col_ItemTotalStock set) of one cost, batch and shelf; only layers with stock left. Date: when the layer first came in.
CREATE PROCEDURE [dbo].[usp_InventoryGetFIFOAggregatedCostUnitMovements] @ItemID INT, @WarehouseID INT
AS
BEGIN
    SET NOCOUNT ON
    SELECT MIN(m.[col_Date]) AS [Date], d.[col_MovementUnitCost] AS [Cost], CAST(SUM(d.[col_MovementQuantity]) AS DECIMAL(38,2)) AS [Stock],
           d.[col_BatchID] AS [Batch], d.[col_LocationID] AS [Location]
      FROM [dbo].[tbl_InventoryMovementDetail] d
     INNER JOIN [dbo].[tbl_InventoryMovement] m ON m.[col_ID] = d.[col_MovementID]
     WHERE d.[col_ItemID] = @ItemID AND d.[col_WarehouseID] = @WarehouseID AND d.[col_ItemTotalStock] IS NOT NULL
     GROUP BY d.[col_MovementUnitCost], d.[col_BatchID], d.[col_LocationID]
    HAVING SUM(d.[col_MovementQuantity]) > 0
     ORDER BY MAX(d.[col_ID])
END
GO

-- The same layers, the one last touched latest first (LIFO).
CREATE PROCEDURE [dbo].[usp_InventoryGetLIFOAggregatedCostUnitMovements] @ItemID INT, @WarehouseID INT
AS
BEGIN
    SET NOCOUNT ON
    SELECT MIN(m.[col_Date]) AS [Date], d.[col_MovementUnitCost] AS [Cost], CAST(SUM(d.[col_MovementQuantity]) AS DECIMAL(38,2)) AS [Stock],
           d.[col_BatchID] AS [Batch], d.[col_LocationID] AS [Location]
      FROM [dbo].[tbl_InventoryMovementDetail] d
     INNER JOIN [dbo].[tbl_InventoryMovement] m ON m.[col_ID] = d.[col_MovementID]
     WHERE d.[col_ItemID] = @ItemID AND d.[col_WarehouseID] = @WarehouseID AND d.[col_ItemTotalStock] IS NOT NULL
     GROUP BY d.[col_MovementUnitCost], d.[col_BatchID], d.[col_LocationID]
    HAVING SUM(d.[col_MovementQuantity]) > 0
     ORDER BY MAX(d.[col_ID]) DESC
END
GO

-- Stock of an item in a warehouse per batch and shelf at its average cost (value of the lines / quantity).
CREATE PROCEDURE [dbo].[usp_InventoryGetAverageAggregatedCostUnitMovements] @ItemID INT, @WarehouseID INT
AS
BEGIN
    SET NOCOUNT ON
    SELECT MIN(m.[col_Date]) AS [Date],
           CAST(SUM(d.[col_MovementQuantity] * d.[col_MovementUnitCost]) / SUM(d.[col_MovementQuantity]) AS DECIMAL(29,12)) AS [Cost],
           CAST(SUM(d.[col_MovementQuantity]) AS DECIMAL(38,2)) AS [Stock],
           d.[col_BatchID] AS [Batch], d.[col_LocationID] AS [Location]
      FROM [dbo].[tbl_InventoryMovementDetail] d
     INNER JOIN [dbo].[tbl_InventoryMovement] m ON m.[col_ID] = d.[col_MovementID]
     WHERE d.[col_ItemID] = @ItemID AND d.[col_WarehouseID] = @WarehouseID AND d.[col_ItemTotalStock] IS NOT NULL
     GROUP BY d.[col_BatchID], d.[col_LocationID]
    HAVING SUM(d.[col_MovementQuantity]) > 0
     ORDER BY MAX(d.[col_ID])
END
GO

-- The cost and stock of the layer a FIFO withdrawal takes next (nothing when the warehouse holds none).
CREATE PROCEDURE [dbo].[usp_InventoryGetFIFOCurrentUnitCostAndCount] @ItemID INT, @WarehouseID INT
AS
BEGIN
    SET NOCOUNT ON
    SELECT TOP (1) MIN(m.[col_Date]) AS [Date], d.[col_MovementUnitCost] AS [Cost], CAST(SUM(d.[col_MovementQuantity]) AS DECIMAL(38,2)) AS [Stock]
      FROM [dbo].[tbl_InventoryMovementDetail] d
     INNER JOIN [dbo].[tbl_InventoryMovement] m ON m.[col_ID] = d.[col_MovementID]
     WHERE d.[col_ItemID] = @ItemID AND d.[col_WarehouseID] = @WarehouseID AND d.[col_ItemTotalStock] IS NOT NULL
     GROUP BY d.[col_MovementUnitCost], d.[col_BatchID], d.[col_LocationID]
    HAVING SUM(d.[col_MovementQuantity]) > 0
     ORDER BY MAX(d.[col_ID])
END
GO

-- The cost and stock of the layer a LIFO withdrawal takes next.
CREATE PROCEDURE [dbo].[usp_InventoryGetLIFOCurrentUnitCostAndCount] @ItemID INT, @WarehouseID INT
AS
BEGIN
    SET NOCOUNT ON
    SELECT TOP (1) MIN(m.[col_Date]) AS [Date], d.[col_MovementUnitCost] AS [Cost], CAST(SUM(d.[col_MovementQuantity]) AS DECIMAL(38,2)) AS [Stock]
      FROM [dbo].[tbl_InventoryMovementDetail] d
     INNER JOIN [dbo].[tbl_InventoryMovement] m ON m.[col_ID] = d.[col_MovementID]
     WHERE d.[col_ItemID] = @ItemID AND d.[col_WarehouseID] = @WarehouseID AND d.[col_ItemTotalStock] IS NOT NULL
     GROUP BY d.[col_MovementUnitCost], d.[col_BatchID], d.[col_LocationID]
    HAVING SUM(d.[col_MovementQuantity]) > 0
     ORDER BY MAX(d.[col_ID]) DESC
END
GO

-- The item's stock (all warehouses) at the end of each of the last @Count days it moved, latest day first, with its levels.
CREATE PROCEDURE [dbo].[usp_InventoryGetStockLevelsPerDay] @ItemID INT, @Count INT
AS
BEGIN
    SET NOCOUNT ON
    SELECT TOP (@Count) x.[MoveDate],
           CAST((SELECT COALESCE(SUM(d2.[col_MovementQuantity]), 0)
                   FROM [dbo].[tbl_InventoryMovementDetail] d2
                  INNER JOIN [dbo].[tbl_InventoryMovement] m2 ON m2.[col_ID] = d2.[col_MovementID]
                  WHERE d2.[col_ItemID] = @ItemID AND d2.[col_ItemTotalStock] IS NOT NULL
                    AND m2.[col_Date] < DATEADD(day, 1, x.[MoveDate])) AS DECIMAL(7,2)) AS [Stock],
           i.[col_MaxLevel] AS [MaxLevel], i.[col_MinLevel] AS [MinLevel], i.[col_ReorderLevel] AS [ReorderLevel]
      FROM (SELECT DISTINCT CAST(CONVERT(DATE, m.[col_Date]) AS DATETIME) AS [MoveDate]
              FROM [dbo].[tbl_InventoryMovementDetail] d
             INNER JOIN [dbo].[tbl_InventoryMovement] m ON m.[col_ID] = d.[col_MovementID]
             WHERE d.[col_ItemID] = @ItemID AND d.[col_ItemTotalStock] IS NOT NULL) x
     CROSS JOIN [dbo].[tbl_InventoryItem] i
     WHERE i.[col_ID] = @ItemID
     ORDER BY x.[MoveDate] DESC
END
GO

-- Each item's stock and its value (all warehouses) at @Date.
CREATE FUNCTION [dbo].[ufn_GetStockBalanceOnDate](@Date DATETIME) RETURNS TABLE
AS
RETURN (SELECT i.[col_ID] AS [ItemId], i.[col_Name] AS [Item],
               CAST(SUM(d.[col_MovementQuantity]) AS DECIMAL(7,2)) AS [ItemTotalQuantity],
               CAST(SUM(d.[col_MovementQuantity] * d.[col_MovementUnitCost]) AS DECIMAL(7,2)) AS [ItemTotalCost]
          FROM [dbo].[tbl_InventoryItem] i
         INNER JOIN [dbo].[tbl_InventoryMovementDetail] d ON d.[col_ItemID] = i.[col_ID]
         INNER JOIN [dbo].[tbl_InventoryMovement] m ON m.[col_ID] = d.[col_MovementID]
         WHERE m.[col_Date] <= @Date AND d.[col_ItemTotalStock] IS NOT NULL
         GROUP BY i.[col_ID], i.[col_Name])
GO

-- Each item's quantity and value moved from @DateFrom to @DateTo, per movement type (tbl_InventoryMovementType).
CREATE FUNCTION [dbo].[ufn_GetStockMovementsInPeriod](@DateFrom DATETIME, @DateTo DATETIME) RETURNS TABLE
AS
RETURN (SELECT i.[col_ID] AS [ItemId], i.[col_Name] AS [Item],
               CAST(SUM(d.[col_MovementQuantity]) AS DECIMAL(7,2)) AS [ItemMovementQuantity],
               CAST(SUM(d.[col_MovementQuantity] * d.[col_MovementUnitCost]) AS DECIMAL(7,2)) AS [ItemMovementCost],
               m.[col_MovementTypeID] AS [MovementType]
          FROM [dbo].[tbl_InventoryItem] i
         INNER JOIN [dbo].[tbl_InventoryMovementDetail] d ON d.[col_ItemID] = i.[col_ID]
         INNER JOIN [dbo].[tbl_InventoryMovement] m ON m.[col_ID] = d.[col_MovementID]
         WHERE m.[col_Date] >= @DateFrom AND m.[col_Date] <= @DateTo AND d.[col_ItemTotalStock] IS NOT NULL
         GROUP BY i.[col_ID], i.[col_Name], m.[col_MovementTypeID])
GO

-- Each item's stock at @dateFrom, what each kind of movement (tbl_InventoryMovementType 1-7: procurement, movement,
-- losses, sale, return, withdrawals, obsolescence) added or took from @dateFrom to @dateTo, and the stock at @dateTo.
CREATE FUNCTION [dbo].[ufn_GetStockBalanceOnPeriod](@dateFrom DATETIME, @dateTo DATETIME) RETURNS TABLE
AS
RETURN (SELECT i.[col_ID] AS [ItemId], i.[col_Name] AS [Item],
               CAST(SUM(CASE WHEN m.[col_Date] < @dateFrom THEN d.[col_MovementQuantity] ELSE 0 END) AS DECIMAL(7,2)) AS [OpeningBalance],
               CAST(SUM(CASE WHEN m.[col_Date] >= @dateFrom AND m.[col_MovementTypeID] = 1 THEN d.[col_MovementQuantity] ELSE 0 END) AS DECIMAL(7,2)) AS [Procurement],
               CAST(SUM(CASE WHEN m.[col_Date] >= @dateFrom AND m.[col_MovementTypeID] = 2 THEN d.[col_MovementQuantity] ELSE 0 END) AS DECIMAL(7,2)) AS [Movement],
               CAST(SUM(CASE WHEN m.[col_Date] >= @dateFrom AND m.[col_MovementTypeID] = 3 THEN d.[col_MovementQuantity] ELSE 0 END) AS DECIMAL(7,2)) AS [Losses],
               CAST(SUM(CASE WHEN m.[col_Date] >= @dateFrom AND m.[col_MovementTypeID] = 4 THEN d.[col_MovementQuantity] ELSE 0 END) AS DECIMAL(7,2)) AS [Sale],
               CAST(SUM(CASE WHEN m.[col_Date] >= @dateFrom AND m.[col_MovementTypeID] = 5 THEN d.[col_MovementQuantity] ELSE 0 END) AS DECIMAL(7,2)) AS [Return],
               CAST(SUM(CASE WHEN m.[col_Date] >= @dateFrom AND m.[col_MovementTypeID] = 6 THEN d.[col_MovementQuantity] ELSE 0 END) AS DECIMAL(7,2)) AS [Withdrawals],
               CAST(SUM(CASE WHEN m.[col_Date] >= @dateFrom AND m.[col_MovementTypeID] = 7 THEN d.[col_MovementQuantity] ELSE 0 END) AS DECIMAL(7,2)) AS [Obsolescence],
               CAST(SUM(d.[col_MovementQuantity]) AS DECIMAL(7,2)) AS [EndingBalance]
          FROM [dbo].[tbl_InventoryItem] i
         INNER JOIN [dbo].[tbl_InventoryMovementDetail] d ON d.[col_ItemID] = i.[col_ID]
         INNER JOIN [dbo].[tbl_InventoryMovement] m ON m.[col_ID] = d.[col_MovementID]
         WHERE m.[col_Date] <= @dateTo AND d.[col_ItemTotalStock] IS NOT NULL
         GROUP BY i.[col_ID], i.[col_Name])
GO

-- The next bill number of a year and prefix (one above the highest given, in tbl_BillNumbering or on a bill), recorded
-- for the bill in tbl_BillNumbering; a bill that already holds a number of that year and prefix keeps it.
CREATE PROCEDURE [dbo].[usp_BillNumberGetNextOrdinal] @BillID INT, @BillYear INT, @BillPrefix NVARCHAR(10), @NextOrdinal INT OUTPUT
AS
BEGIN
    SET NOCOUNT ON
    SET @NextOrdinal = NULL
    SELECT @NextOrdinal = n.[col_BillNo]
      FROM [dbo].[tbl_BillNumbering] n
     WHERE n.[col_BillID] = @BillID AND n.[col_BillYear] = @BillYear AND n.[col_BillPrefix] = @BillPrefix
    IF @NextOrdinal IS NOT NULL RETURN 0
    SELECT @NextOrdinal = COALESCE(MAX(x.[col_BillNo]), 0) + 1
      FROM (SELECT n.[col_BillNo] FROM [dbo].[tbl_BillNumbering] n
             WHERE n.[col_BillYear] = @BillYear AND n.[col_BillPrefix] = @BillPrefix
            UNION ALL
            SELECT b.[col_BillNo] FROM [dbo].[tbl_Bill] b
             WHERE b.[col_BillYear] = @BillYear AND b.[col_BillPrefix] = @BillPrefix) x
    INSERT INTO [dbo].[tbl_BillNumbering] ([col_BillNo], [col_BillYear], [col_BillPrefix], [col_BillID], [col_CreatedDate])
    VALUES (@NextOrdinal, @BillYear, @BillPrefix, @BillID, GETDATE())
    RETURN 0
END
GO

-- A new customer without a number gets the next one after the highest given (in turn when several come at once).
CREATE TRIGGER [dbo].[trg_tbl_Customer_CustomerNumber] ON [dbo].[tbl_Customer] AFTER INSERT
AS
BEGIN
    SET NOCOUNT ON
    UPDATE [dbo].[tbl_Customer]
       SET [col_CustomerNumber] = (SELECT COALESCE(MAX(c.[col_CustomerNumber]), 0) FROM [dbo].[tbl_Customer] c)
                                + (SELECT COUNT(*) FROM inserted i WHERE i.[col_CustomerNumber] IS NULL AND i.[col_ID] <= [tbl_Customer].[col_ID])
     WHERE [col_CustomerNumber] IS NULL AND [col_ID] IN (SELECT i.[col_ID] FROM inserted i)
END
GO

-- A new journal without a number gets the next one within its prefix (none being a prefix of its own) and year.
CREATE TRIGGER [dbo].[trg_tbl_Journal_JournalNo] ON [dbo].[tbl_Journal] AFTER INSERT
AS
BEGIN
    SET NOCOUNT ON
    UPDATE [dbo].[tbl_Journal]
       SET [col_JournalNo] = (SELECT COALESCE(MAX(j.[col_JournalNo]), 0) FROM [dbo].[tbl_Journal] j
                               WHERE ISNULL(j.[col_JournalPrefix], '') = ISNULL([tbl_Journal].[col_JournalPrefix], '') AND j.[col_JournalYear] = [tbl_Journal].[col_JournalYear])
                           + (SELECT COUNT(*) FROM inserted i
                               WHERE i.[col_JournalNo] IS NULL AND i.[col_ID] <= [tbl_Journal].[col_ID]
                                 AND ISNULL(i.[col_JournalPrefix], '') = ISNULL([tbl_Journal].[col_JournalPrefix], '') AND i.[col_JournalYear] = [tbl_Journal].[col_JournalYear])
     WHERE [col_JournalNo] IS NULL AND [col_ID] IN (SELECT i.[col_ID] FROM inserted i)
END
GO

-- The language of each translation row and of a user is one of tbl_Country's cultures.
ALTER TABLE [dbo].[tbl_AnimalColorTranslation] ADD CONSTRAINT [FK_tbl_AnimalColorTranslation_col_LanguageCode] FOREIGN KEY ([col_LanguageCode]) REFERENCES [dbo].[tbl_Country] ([col_Culturename])
GO
ALTER TABLE [dbo].[tbl_AnimalInactiveTranslation] ADD CONSTRAINT [FK_tbl_AnimalInactiveTranslation_col_LanguageCode] FOREIGN KEY ([col_LanguageCode]) REFERENCES [dbo].[tbl_Country] ([col_Culturename])
GO
ALTER TABLE [dbo].[tbl_AnimalSexTranslation] ADD CONSTRAINT [FK_tbl_AnimalSexTranslation_col_LanguageCode] FOREIGN KEY ([col_LanguageCode]) REFERENCES [dbo].[tbl_Country] ([col_Culturename])
GO
ALTER TABLE [dbo].[tbl_JournalStatusTranslation] ADD CONSTRAINT [FK_tbl_JournalStatusTranslation_col_LanguageCode] FOREIGN KEY ([col_LanguageCode]) REFERENCES [dbo].[tbl_Country] ([col_Culturename])
GO
ALTER TABLE [dbo].[tbl_MetricSystemUnitTranslation] ADD CONSTRAINT [FK_tbl_MetricSystemUnitTranslation_col_LanguageCode] FOREIGN KEY ([col_LanguageCode]) REFERENCES [dbo].[tbl_Country] ([col_Culturename])
GO
ALTER TABLE [dbo].[tbl_ContactTypeTranslation] ADD CONSTRAINT [FK_tbl_ContactTypeTranslation_col_LanguageCode] FOREIGN KEY ([col_LanguageCode]) REFERENCES [dbo].[tbl_Country] ([col_Culturename])
GO
ALTER TABLE [dbo].[tbl_User] ADD CONSTRAINT [FK_tbl_User_col_LanguageCode] FOREIGN KEY ([col_LanguageCode]) REFERENCES [dbo].[tbl_Country] ([col_Culturename])
GO
ALTER TABLE [dbo].[tbl_MetricSystemDerivedUnitTranslation] ADD CONSTRAINT [FK_tbl_MetricSystemDerivedUnitTranslation_col_LanguageCode] FOREIGN KEY ([col_LanguageCode]) REFERENCES [dbo].[tbl_Country] ([col_Culturename])
GO
ALTER TABLE [dbo].[tbl_AnimalBreedTranslation] ADD CONSTRAINT [FK_tbl_AnimalBreedTranslation_col_LanguageCode] FOREIGN KEY ([col_LanguageCode]) REFERENCES [dbo].[tbl_Country] ([col_Culturename])
GO
ALTER TABLE [dbo].[tbl_CustomerTypeTranslation] ADD CONSTRAINT [FK_tbl_CustomerTypeTranslation_col_LanguageCode] FOREIGN KEY ([col_LanguageCode]) REFERENCES [dbo].[tbl_Country] ([col_Culturename])
GO
ALTER TABLE [dbo].[tbl_UnitTranslation] ADD CONSTRAINT [FK_tbl_UnitTranslation_col_LanguageCode] FOREIGN KEY ([col_LanguageCode]) REFERENCES [dbo].[tbl_Country] ([col_Culturename])
GO
ALTER TABLE [dbo].[tbl_AnimalStatusTranslation] ADD CONSTRAINT [FK_tbl_AnimalStatusTranslation_col_LanguageCode] FOREIGN KEY ([col_LanguageCode]) REFERENCES [dbo].[tbl_Country] ([col_Culturename])
GO
ALTER TABLE [dbo].[tbl_GroupJournalHelpTranslation] ADD CONSTRAINT [FK_tbl_GroupJournalHelpTranslation_col_LanguageCode] FOREIGN KEY ([col_LanguageCode]) REFERENCES [dbo].[tbl_Country] ([col_Culturename])
GO
ALTER TABLE [dbo].[tbl_AnimalSpeciesTranslation] ADD CONSTRAINT [FK_tbl_AnimalSpeciesTranslation_col_LanguageCode] FOREIGN KEY ([col_LanguageCode]) REFERENCES [dbo].[tbl_Country] ([col_Culturename])
GO

-- The change log as the record screens read it (one row per changed column).
CREATE VIEW [dbo].[vie_ChangeLog] AS
SELECT c.[col_ID], c.[col_UserID], c.[col_ColumnName], c.[col_Date], c.[col_OldValue], c.[col_NewValue],
       c.[col_OldBinaryValue], c.[col_NewBinaryValue], c.[col_RowID], c.[col_TableName]
  FROM [dbo].[tbl_ChangeLog] c
GO
