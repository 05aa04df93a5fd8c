Namespace Torritix.Common.DevTypes

    ''' <summary>Account keys (tbl_Account.col_AccountKeyEnumID, rows of tbl_EnumValue).</summary>
    Public Enum AccountKey
        Medicine = 1
        Medicines = 2
        Medicin = 3
        Treatments = 4
        Analyses = 5
        Administrations = 6
        AdministeredMedicines = 7
        Vaccines = 8
        Materials = 9
        Material = 10
        Equipment = 11
        Accessories = 12
        Food = 13
        Fees = 14
        Sales = 15
        Salg = 16
        Kontant = 17
        Bankkonto = 18
        Bankkort = 19
        BankkortLocal = 20
        Check = 21
        Csv = 22
        KlarnaAccount = 23
        VippsAccount = 24
        Forsikringsdekning = 25
        Forsikringstakstgodtkjent = 26
        AddedTax = 27
        VATLiabilities = 28
        Avrunding = 29
        Ligningsanalyse = 30
        Surgical_instruments = 31
        Veterinary = 32
    End Enum

    ''' <summary>Kinds of rich text templates and standard letters (col_StandardLetterTypeEnumID).</summary>
    Public Enum RichTextTemplate
        Standard = 0
        Templates = 1
        StandardLetters = 2
        Journal = 3
        Behandling = 4
        Recept = 5
        Remiss = 6
        Kundfaktura = 7
        Apotekslista = 8
        Receipt = 9
        CashSaleTemplateFolderid = 10
        BerichtDefault = 11
    End Enum

    Public Enum StandardLetterType
        Standard = 0
        _80200_Novinky = 80200
    End Enum

    Public Enum CollectionType
        Placeholder = 0
        Journal = 1
        Treatment = 2
        Medicine = 3
        Investigate = 4
        InvestigationDetail = 5
        Sale = 6
        Sales = 7
        DepartmentCharge = 8
        TelephoneConsultation = 9
        MedicinePackages = 10
        Lukitus = 11
        Journal_Medicine = 12
        Journal_Subjournal = 13
        Journal_Treatment = 14
        Journal_AllergiesBook = 15
    End Enum

    Public Enum AppointmentTypes
        Roster = 0
        EOC = 1
        EOCRates = 2
        StaffFunction = 3
        Employee_Leave = 4
        Employee_Training = 5
    End Enum

    Public Enum AppointmentStatus
        Booked = 0
        Finished = 2
    End Enum

    Public Enum RadOrderStatus
        [New] = 0
        Ordered = 1
        Scheduled = 2
        Performed = 3
        Reported = 4
        Cancelled = 5
        New_OrderGenerated = 6
        Results_OrderGenerated = 7
        Canceled_OrderGenerated = 8
    End Enum

    Public Enum MedicineWithdrawalPeriodType
        Meat = 0
        Milk = 1
        Produce = 2
        CompetitionDog = 3
        Other = 4
    End Enum

    Public Enum ComparativeOperators
        Equals = 0
        LessOrEqualsThan = 1
        MoreOrEqualsThan = 2
        Between = 3
    End Enum

    ''' <summary>Contact types (tbl_ContactType.col_ContactTypeEnumID): 170 e-mail, 171 mobile, 172 other phone, 176 work phone.</summary>
    Public Enum ContactTypeCode
        EMail = 170
        PhoneMobile = 171
        PhoneHome = 172
        SMSFritid = 173
        SMSJobb = 174
        SMSOvrig = 175
        PhoneWork = 176
        ContactCustomerEmail = EMail
    End Enum

    ''' <summary>The contact type rows (tbl_ContactType.col_ID) the contact rules look at: e-mail, the SMS-capable mobile phone, another phone.</summary>
    Public Enum ContactType
        Email = 1
        SMS = 2
        Phone = 3
    End Enum

    Public Enum AnimalStatusID
        Active = 0
        Dead = 1
        Disappeared = 2
        NeedsReview = 3
    End Enum

    ''' <summary>Bill states (tbl_Bill.col_BillStatusEnumID).</summary>
    Public Enum BillStatus
        Opprettet = 0
        Faktureringsklar = 1
        SlettetPåOppdrag = 2
    End Enum

    Public Enum BillStatusEnum
        Open = BillStatus.Opprettet
    End Enum

    Public Enum BillTypes
        KreditnotaKunde = 2
    End Enum

    Public Enum AdAtTyper
        Debet = DebitCredit.Debit
        Credit = DebitCredit.Credit
    End Enum

    Public Enum eDebitCredit
        Debit = DebitCredit.Debit
        Credit = DebitCredit.Credit
    End Enum

    ''' <summary>Account keys of the customer ledger postings.</summary>
    Public Enum eAccountKey
        Pay = 40
        Discount = 41
        Tax = 42
        Loss = 43
        CustomerReceivables = 44
        RealizedExchrateDifferences = 45
    End Enum

    Public Enum ePaymentServicePaymentStatus
        CanceledWithCreditBill = 2
    End Enum

    ''' <summary>Fixed drop-down values of a medicine line: who gave it.</summary>
    Public Enum DropDownHardCoding
        Veterinar = 1
        Terapi = 2
    End Enum

    Public Enum AnimalTypeEnum
        [Single] = 0
        Group = 1
    End Enum

    Public Enum AnimalSpeciesCode
        Fish = 13
    End Enum

    Public Enum JournalKeyStatus
        Open = 0
        kjsOpened = 1
        PatientIsAtTheClinic = 2
        ClosedAsRecovered = 3
        Failure = 4
    End Enum

    Public Enum JournalHistoryFilter
        Latest = 0
        LastYear = 1
        OlderThan = 3
        AllRecords = 4
    End Enum

    Public Enum JournalSectionTypes
        Anamnesis = 0
        Treatment = 1
        TreatmentProposal = 2
        Prescription = 3
    End Enum

    Public Enum EnmJournalSectionTypes
        Анамнез = 0
        Предварительный_диагноз = 1
        Результаты_обследования = 2
        Лечение = 3
        Рецепты = 4
        Вес_питомца = 5
        Clinic_Fields_Insert_Sevice_Treatment = 6
    End Enum

    Public Enum PackagePriceType
        ВОПАКОВКА = 0
    End Enum

    Public Enum PackagePriceRelation
        None = 0
        Unit = 1
        PriceJournal = 1
        CollectionJournal = 2
    End Enum

    Public Enum DebitCredit
        Debit = 1
        Credit = 2
    End Enum

    Public Enum SortDirection
        Ascending = 0
    End Enum

    Public Enum DiagnosisLocationRegistryType
        unspecified = 0
        Diagnosis = 1
        LPR = 2
        S100 = 3
    End Enum

    ''' <summary>The mode the program runs in after its licence check.</summary>
    Public Enum ProgramModus
        Invalid = 0
        Unrestricted = 1
        EnterpriseServer = 2
        EnterpriseCashierProxy = 3
        EnterpriseReadOnly = 4
        EnterpriseSchedulerOnly = 5
        Grafana = 6
    End Enum

    ''' <summary>The forms documents can belong to (tbl_RTFDocumentMetaData.col_FormID).</summary>
    Public Enum FormType
        formJournal = 1
        _40_MedicalRecord = 40
    End Enum

    Public Enum MedicineInterval
        None = 0
        Daily = 1
        Weekly = 2
        Monthly = 3
        Yearly = 4
    End Enum

    Public Enum ConsentResponse
        NotAnswered = 0
        Yes = 1
        No = 2
    End Enum

    Public Enum ConsentSource
        Clinic = 0
        Web = 1
        Phone = 2
        Letter = 3
    End Enum

    ''' <summary>The record a form shows, by which its documents are filtered.</summary>
    Public Class FormRecord
        Public Property FormId As Integer?
        Public Property RecordId As Integer?
        Public Property AnimalId As Integer?
        Public Property CustomerId As Integer?
        Public Property [ReadOnly] As Boolean
        ''' <summary>The standard letter types the form offers (empty: all).</summary>
        Public Property UseStandarLetterTypes As Integer()

        ''' <summary>True when the form and the record are known.</summary>
        Public ReadOnly Property HasValues As Boolean
            Get
                Return FormId.HasValue AndAlso RecordId.HasValue
            End Get
        End Property
    End Class

    ''' <summary>Which documents of a form record are shown.</summary>
    Public Class FormRecordFilter

        Public Enum RecordPermissions
            AccessGranted = 0
            ReadWriteOwn = 1
            ShowOwnerAndUnassignedRecords = 3
        End Enum

        Public Property UserPermission As RecordPermissions = RecordPermissions.AccessGranted
        Public Property Record As Boolean = True
        Public Property Animal As Boolean
        Public Property Customer As Boolean
        Public Property DocumentTypes As Boolean
    End Class

End Namespace

Namespace Torritix.Common.DevTypes

    ''' <summary>Contact types (col_ContactTypeEnumID) under which Pyramidion service credentials are kept for a user.</summary>
    Public Enum PyramidionContactTypeCode
        PyramidionUserName = 195
        PyramidionPassword = 196
    End Enum

    ''' <summary>What a bill is to the payment service (tbl_PaymentServiceLog.col_PaymentServiceBillType).</summary>
    Public Enum PaymentServiceBillType
        Invoice = 0
    End Enum

    ''' <summary>How the POS id of a clean cash register is made up.</summary>
    Public Enum PosIDFormat As Short
        organizationNrAndRegisterNumber = 0
        registerNumberAndOrganizationNr = 1
        registerNumber = 2
        registerNumberEx = 3
    End Enum

    ''' <summary>How many entries a medical record node has for this visit and in the animal's history.</summary>
    Public Structure JournalRecordCount
        Public RecordCount As Integer
        Public HistoryCount As Integer
        Public ShowCountOnNode As Boolean
    End Structure

End Namespace

Namespace Torritix.Common.DevTypes

    ''' <summary>How a medicine package is priced (col_PriceUnitEnumID): 510 per dose, 511 per volume.</summary>
    Public Enum PriceUnit
        Dose = 510
        Volume = 511
    End Enum

    ''' <summary>Whether the medical record tree shows entry counts on its nodes (col_ShowRecordCountOnNodes).</summary>
    Public Enum recordCountTypes
        none = 0
    End Enum

    ''' <summary>What a metric system unit measures (tbl_MetricSystemUnit.col_MeasurementTypeID).</summary>
    Public Enum MeasurementType
        Weight = 1
        Volume = 2
        Length = 3
        Temperature = 4
    End Enum

End Namespace
