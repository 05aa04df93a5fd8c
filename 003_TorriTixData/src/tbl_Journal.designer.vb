Imports System
Imports System.Collections.Generic
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports System.Windows.Forms
Imports pvStdLib.DataModel
Imports DevExpress.XtraEditors
Imports Torritix.Security
Imports Torritix.Common
Imports Torritix.Journal.Bll


<Table(Name:="dbo.tbl_Journal")>
Partial Public Class tbl_Journal
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private LeaveDateSet As Boolean = False

    Private _col_ID As Integer
    Private _col_AnimalID As Integer
    Private _col_DepartmentID As Integer
    Private _col_ReferralAddressID As System.Nullable(Of Integer)
    Private _col_ResponsibleUserID As System.Nullable(Of Integer)
    Private _col_StatusID As Integer
    Private _col_UserID As Integer
    Private _col_Date As System.Nullable(Of Date)
    Private _col_IsJournalLocked As System.Nullable(Of Integer)
    Private _col_JournalNo As System.Nullable(Of Integer)
    Private _col_JournalPrefix As String
    Private _col_JournalYear As System.Nullable(Of Integer)
    Private _col_LeaveDate As System.Nullable(Of Date)
    Private _col_RDate As Date
    Private _col_Student As String
    Private _col_UDate As Date
    Private _col_Comment As String
    Private _col_VisitID As System.Nullable(Of Integer)
    Private _col_PatientId As String
    Private _col_PatientVisit As System.Nullable(Of Integer)
    Private _col_ConfirmedAnimalIdentity As System.Nullable(Of Integer)
    Private _col_HerdCount As System.Nullable(Of Integer)
    Private _col_JournalNoDisplay As String
    Private _col_GUID As System.Nullable(Of Guid)
    Private _col_ActiveEOCRateID As System.Nullable(Of Integer)
    Private _tbl_AgriaClaims As EntitySet(Of tbl_AgriaClaim)
    Private _tbl_AnimalWeights As EntitySet(Of tbl_AnimalWeight)
    Private _tbl_AppointmentVisits As EntitySet(Of tbl_AppointmentVisit)
    Private _tbl_ClinicalJournals As EntitySet(Of tbl_ClinicalJournal)
    Private _tbl_CustomerContactLogs As EntitySet(Of tbl_CustomerContactLog)
    Private _tbl_Dietings As EntitySet(Of tbl_Dieting)
    Private _tbl_GeneralLetters As EntitySet(Of tbl_GeneralLetter)
    Private _tbl_IfInjuries As EntitySet(Of tbl_IfInjury)
    Private _tbl_InsuranceClaimCertificateExporteds As EntitySet(Of tbl_InsuranceClaimCertificateExported)
    Private _tbl_InsuranceClaimConnectedBillRows As EntitySet(Of tbl_InsuranceClaimConnectedBillRow)
    Private _tbl_JournalAnamnesis As EntitySet(Of tbl_JournalAnamnesi)
    Private _tbl_JournalAttachments As EntitySet(Of tbl_JournalAttachment)
    Private _tbl_JournalFreeTexts As EntitySet(Of tbl_JournalFreeText)
    Private _tbl_JournalInvestigates As EntitySet(Of tbl_JournalInvestigate)
    Private _tbl_JournalTreatments As EntitySet(Of tbl_JournalTreatment)
    Private _tbl_RadOrders As EntitySet(Of tbl_RadOrder)
    Private _tbl_TimeReservations As EntitySet(Of tbl_TimeReservation)
    Private _tbl_Hospitalises As EntitySet(Of tbl_Hospitalise)
    Private _tbl_JournalDiagnosis As EntitySet(Of tbl_JournalDiagnosi)
    Private _tbl_MailMergeCustomerSearches As EntitySet(Of tbl_MailMergeCustomerSearch)
    Private _tbl_Tasks As EntitySet(Of tbl_Task)
    Private _tbl_JournalMedicines As EntitySet(Of tbl_JournalMedicine)
    Private _tbl_Referrals As EntitySet(Of tbl_Referral)
    Private _tbl_Reminders As EntitySet(Of tbl_Reminder)
    Private _tbl_Reminders1 As EntitySet(Of tbl_Reminder)
    Private _tbl_Reminders2 As EntitySet(Of tbl_Reminder)
    Private _tbl_Prescriptions As EntitySet(Of tbl_Prescription)
    Private _tbl_Animal As EntityRef(Of tbl_Animal)
    Private _tbl_Department As EntityRef(Of tbl_Department)
    Private _tbl_JournalStatus As EntityRef(Of tbl_JournalStatus)
    Private _tbl_RosterAppointment As EntityRef(Of tbl_RosterAppointment)
    Private _tbl_User As EntityRef(Of tbl_User)
    Private _tbl_Visit As EntityRef(Of tbl_Visit)
    Private _tbl_Customer As EntityRef(Of tbl_Customer)

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Public Overrides Sub OnSaving(ByVal pChangeAction As ChangeAction)

        MyBase.OnSaving(pChangeAction)

        If LeaveDateSet Then
            col_UDate = col_LeaveDate.Value
        Else
            col_UDate = Now
        End If

        LeaveDateSet = False

        'We always update this, so we get correct user on the latest changed journal.
        col_UserID = User.UserId

    End Sub

    ''' <summary>
    ''' Hämtar jornalens nummer baserat på de angivna parametrarna.
    ''' </summary>
    ''' <param name="col_PatientId"></param>
    ''' <param name="col_PatientVisit"></param>
    ''' <param name="col_JournalPrefix">Invalut till journalens prefix</param>
    ''' <param name="col_JournalYear"></param>
    ''' <param name="col_JournalNo"></param>
    ''' <value>The journal number</value>
    ''' <returns>Returns the journal number of the specified journal, based on the country in which the clinic is located in.</returns>
    ''' <remarks>
    ''' Det går inte att veta vilken land kliniken har från värdena i denna funktion (pga interoperatibilitetskrav).
    ''' Kliniken/databasen läses därför av direkt ifrån <see cref="AppConfig.Settings">Inställningarna</see> i programmet. Om kliniken ställts in
    ''' på att vara svensk så returneras journalnummer med svenskt format, annars baserat på de andra länders format.
    ''' </remarks>
    Public Shared Function GetJournalNumber(ByVal col_PatientId As String, ByVal col_PatientVisit As Integer?,
                             ByVal col_JournalPrefix As String, ByVal col_JournalYear As Integer?,
                             ByVal col_JournalNo As Integer?) As String

        Dim journalNumber As String = ""

        If AppConfig.Settings.Enterprise.CountryCode = "se" Then

            If col_PatientId IsNot Nothing AndAlso col_PatientVisit IsNot Nothing Then

                'NOTE: Hantering av Svensk journal som skulle vara: rnr/låddnr/kolnr, men där låddnr = col_PatientVisit
                journalNumber = String.Join("/", col_PatientId, col_PatientVisit.ToString)
            End If

        Else

            If col_JournalPrefix IsNot Nothing AndAlso
                col_JournalYear IsNot Nothing AndAlso
                col_JournalNo IsNot Nothing Then

                journalNumber = String.Join("-", If(AppConfig.Settings.Enterprise.CountryCode = "dk", "Jnr", col_JournalPrefix), col_JournalYear.ToString, col_JournalNo.ToString)
            End If
        End If

        Return journalNumber


    End Function


    Private m_journalNumber As String = String.Empty
    Public Property JournalNumber As String
        Get
            Return GetJournalNumber(col_PatientId, col_PatientVisit, col_JournalPrefix, col_JournalYear, col_JournalNo)
        End Get
        Set(ByVal Value As String)
            m_journalNumber = Value
        End Set
    End Property


    Public ReadOnly Property CurrentDateString As String
        Get
            Return DateTime.Now.ToShortDateString()
        End Get
    End Property

    Public ReadOnly Property CurrentTimeString As String
        Get
            Return DateTime.Now.ToShortTimeString()
        End Get
    End Property

    Public ReadOnly Property RecordSummary As String
        Get
            Dim recs As New Interop.PatientRecords
            Return recs.GetMedicalRecordSummaryPlaintext(Me.col_ID)
        End Get
    End Property


    Public ReadOnly Property RecordSimpleSummary As String
        Get
            Dim recs As New Interop.PatientRecords
            Return recs.GetMedicalRecordSympleSummaryPlaintext(Me.col_ID)
        End Get
    End Property

    Public ReadOnly Property RecordAnamesisSummary As String
        Get
            Dim recs As New Interop.PatientRecords
            Return recs.GetMedicalRecordSectionSummaryPlaintext(Me.col_ID, DevTypes.JournalSectionTypes.Anamnesis)
        End Get
    End Property

    Public ReadOnly Property RecordTreatmentSummary As String
        Get
            Dim recs As New Interop.PatientRecords
            Return recs.GetMedicalRecordSectionSummaryPlaintext(Me.col_ID, DevTypes.JournalSectionTypes.Treatment)
        End Get
    End Property

    Public ReadOnly Property RecordDiagnosesSummary As String
        Get
            Dim recs As New Interop.PatientRecords
            Return recs.GetMedicalRecordSectionSummaryPlaintext(Me.col_ID, DevTypes.JournalSectionTypes.TreatmentProposal)
        End Get
    End Property

    Public ReadOnly Property RecordMedicinesSummary As String
        Get
            Dim recs As New Interop.PatientRecords
            Return recs.GetMedicalRecordSectionSummaryPlaintext(Me.col_ID, DevTypes.JournalSectionTypes.Prescription)

        End Get
    End Property

    Public ReadOnly Property ResponsibleUserPreferredGiroNumber As String
        Get
            Using dbContext As New TorriTixDataContext
                'Fetch user's accounting client account number
                If dbContext.tbl_UserAccountClients.Any(
                    Function(u) u.col_DepartmentID = Me.col_DepartmentID And
                    u.col_RefUserID = Me.col_ResponsibleUserID) Then
                    Dim uac = dbContext.tbl_UserAccountClients.FirstOrDefault(Function(a) a.col_DepartmentID = Me.col_DepartmentID And a.col_RefUserID = Me.col_ResponsibleUserID)

                    Dim aca As tbl_AccountClientBankAccount = dbContext.tbl_AccountClientBankAccounts.FirstOrDefault(Function(b) b.col_AccountClientID = uac.col_AccountClientID And b.col_IsDefaultAccount = 1)

                    If aca IsNot Nothing Then
                        Return aca.col_GiroNo.ToString
                    End If
                End If
            End Using
            Return String.Empty
        End Get
    End Property

    Shared mUserAccountClients As List(Of UserAccountClient) = Nothing
    Shared mAccountClients As List(Of AccountClient) = Nothing

    Public ReadOnly Property ResponsibleUserOrganizationNumber As String
        Get
            If mUserAccountClients Is Nothing Then
                Using dbContext As New TorriTixDataContext
                    dbContext.ObjectTrackingEnabled = False
                    mUserAccountClients = (From uacRow In dbContext.tbl_UserAccountClients
                                           Select New UserAccountClient With {
                                                .AccountClientId = uacRow.col_AccountClientID,
                                                .DepartmentId = uacRow.col_DepartmentID,
                                                .RefUserId = uacRow.col_RefUserID}).ToList
                    mAccountClients = (From ac In dbContext.tbl_AccountClients
                                       Select New AccountClient With {
                                           .Id = ac.col_ID,
                                           .OrgNo = ac.col_OrgNo}).ToList
                End Using
            End If

            'Fetch user's accounting client account number
            Dim uac = mUserAccountClients.Where(Function(a) If(a.DepartmentId = col_DepartmentID And a.RefUserId = col_ResponsibleUserID, False)).FirstOrDefault

            If uac IsNot Nothing Then
                Dim ac = mAccountClients.FirstOrDefault(Function(a) a.Id = uac.AccountClientId)

                If ac IsNot Nothing Then
                    Return ac.OrgNo
                End If
            End If

            Return String.Empty
        End Get
    End Property


    Private m_JournalStatus As String = "Not Defined"
    Public ReadOnly Property JournalStatus As String
        Get
            Dim status As String = Translations.Instance.JournalStatus.GetValue(col_StatusID)

            If Not String.IsNullOrEmpty(status) Then
                m_JournalStatus = status
            End If

            Return m_JournalStatus
        End Get

    End Property

    Public Sub ChangeOpenBillStatusesToReadyForPayment()
        Using pc As New TorriTixDataContext
            'changes all open bills to status 'Ready for payment'
            Dim billList As List(Of tbl_Bill) = GetAssociatedBills(pc)
            For Each b In billList

                If b.col_BillStatusEnumID = enumBillStatus.BillStatusOpen Then
                    pc.tbl_Bills.FirstOrDefault(Function(p) p.col_ID = b.col_ID).col_BillStatusEnumID = enumBillStatus.BillStatusReadyForPayment
                End If
            Next
            pc.SubmitChanges()
        End Using
    End Sub

    Public Function GetAssociatedBills(pContext As TorriTixDataContext) As List(Of tbl_Bill)
        Dim billList As List(Of tbl_Bill) = (From bc In pContext.usp_GetBillByJournalID(Me.col_ID)).ToList

        Return billList
    End Function

    Public Function GetLatestOpenBill(ByVal pJournalID As Integer) As tbl_Bill
        Using context As New TorriTixDataContext
            'Take out all open bills and select the latest one
            GetLatestOpenBill = (From b As tbl_Bill In context.usp_GetBillByJournalID(pJournalID)
                                 Order By b.col_ID Descending
                                 Where b.col_BillStatusEnumID = enumBillStatus.BillStatusOpen Select b).FirstOrDefault

        End Using
        Return GetLatestOpenBill

    End Function

    Public Sub AddNewBillItems(ByVal pOneTimeRates As List(Of EOCRate))

        Using db As New TorriTixDataContext
            Dim defaultOpenBills As List(Of Integer) = (BillDataSet.GetCustomersOpenBillIDs(Me.tbl_Animal.col_CustomerID, User.AccountClientId))
            Dim userIDResponsible As Integer = User.UserId
            If col_ResponsibleUserID.HasValue Then
                userIDResponsible = col_ResponsibleUserID.Value
            End If
            Dim newBill As tbl_Bill = Nothing
            If defaultOpenBills.Any Then
                Dim result As DialogResult = DialogResult.None
                If AppConfig.Settings.Clinic.IsAskingForOpenBill Then
                    Interop.Interfaces.Main.AskUserForBill(Me.tbl_Animal.col_CustomerID, result, defaultOpenBills(0), Date.Now)
                    If result = System.Windows.Forms.DialogResult.OK Then
                        'This bill so we add the records.
                        newBill = db.tbl_Bills.First(Function(f) f.col_ID = defaultOpenBills(0))
                    End If
                Else
                    newBill = db.tbl_Bills.First(Function(f) f.col_ID = defaultOpenBills(0))
                End If


            End If
            If newBill Is Nothing Then
                'We did not find any bill so create a new one and add to context
                Dim clientID As Integer = User.AccountClientId

                Dim accountClient = db.tbl_UserAccountClients.FirstOrDefault(Function(a) a.col_UserID IsNot Nothing AndAlso a.col_UserID = userIDResponsible AndAlso a.col_DepartmentID = Me.col_DepartmentID)
                If accountClient IsNot Nothing Then
                    'A specific account client set for this department for this user.
                    clientID = accountClient.col_AccountClientID
                End If
                newBill = New tbl_Bill(Me.tbl_Animal.tbl_Customer.col_ID, clientID)

                'Keep the cashRegister ID-series since that is unique to
                'the database and makes it easy to trace the cash register.
                Select Case AppConfig.Settings.Enterprise.CountryCode
                    Case "se"
                        'Setting cash register
                        'Get cash to set on bill
                        Dim cashRegister As tbl_CashRegister = db.tbl_CashRegisters.FirstOrDefault(Function(c) c.col_IsActive = True AndAlso c.col_ComputerName.ToUpper = AppConfig.Settings.GetComputerNameForCashRegister.ToUpper AndAlso c.col_AccountClientID = clientID)
                        If cashRegister Is Nothing Then
                            'Pick default
                            cashRegister = db.tbl_CashRegisters.FirstOrDefault(Function(c) c.col_IsActive = True AndAlso c.col_ComputerName.ToUpper = User.DepartmentName.ToUpper AndAlso c.col_AccountClientID = clientID)
                            If cashRegister IsNot Nothing Then
                                newBill.col_ReceiptWrittenFromCashRegisterID = cashRegister.col_ID
                            End If
                        Else
                            newBill.col_ReceiptWrittenFromCashRegisterID = cashRegister.col_ID
                        End If
                    Case Else
                        'Do not save
                End Select

                db.tbl_Bills.InsertOnSubmit(newBill)
                db.SubmitChanges()
            End If

            'Add one time charges
            For Each otRate As EOCRate In pOneTimeRates
                '27.10.2011 Nu sätter vi alltid antal=1 oavsett, om det råkar finnas ett OneTimeRate, spelar antal inte roll.
                newBill.AddBillItem(db, otRate.OneTimeChargePrice,
                                    1, 0,
                                    otRate.AppointmentId, userIDResponsible, col_DepartmentID, col_ID,
                                    DevTypes.CollectionType.DepartmentCharge, False,
                                    "One-Time rate", Nothing, False, otRate.PricePercentage, Nothing, Nothing)
            Next
            db.SubmitChanges()

        End Using
    End Sub

    'Backdate All Child Values in Journals.
    Public Sub BackdateContent(pNewDate As Date)

        'Backdate All Anamnesis
        For Each a As tbl_JournalAnamnesi In Me.tbl_JournalAnamnesis
            a.col_Date = pNewDate
        Next
        'Backdate All Investigations
        For Each i As tbl_JournalInvestigate In Me.tbl_JournalInvestigates
            i.col_Date = pNewDate
        Next
        'Backdate All Treatments
        For Each t As tbl_JournalTreatment In Me.tbl_JournalTreatments
            t.col_Date = pNewDate
        Next
        'Backdate All diagnosis
        For Each d As tbl_JournalDiagnosi In Me.tbl_JournalDiagnosis
            d.col_Date = pNewDate
        Next
        'Backdate all Medicines
        For Each m As tbl_JournalMedicine In Me.tbl_JournalMedicines
            Dim delta As Integer

            'Add days to the last treatment date
            If m.col_LastTreatmentDate.HasValue Then
                If m.col_Date.Date <> m.col_LastTreatmentDate.Value.Date Then
                    delta = (m.col_Date.Date - pNewDate.Date).Days
                    m.col_LastTreatmentDate = m.col_LastTreatmentDate.Value.AddDays(-delta)
                    m.col_Date = pNewDate
                Else
                    m.col_LastTreatmentDate = pNewDate
                    m.col_Date = pNewDate
                End If
            Else
                m.col_LastTreatmentDate = pNewDate
                m.col_Date = pNewDate
            End If
        Next
        'Backdate All Free Text
        For Each f As tbl_JournalFreeText In Me.tbl_JournalFreeTexts
            f.col_Date = pNewDate
        Next
        'Backdate All Documents
        For Each doc As tbl_JournalAttachment In Me.tbl_JournalAttachments
            Select Case doc.col_JournalAttachmentTypeID
                Case 0  'Text Document
                Case 1  'SCAN
                Case 2  'PDF
            End Select
        Next

    End Sub


    Public Sub New()
        MyBase.New
        Me._tbl_AgriaClaims = New EntitySet(Of tbl_AgriaClaim)(AddressOf Me.attach_tbl_AgriaClaims, AddressOf Me.detach_tbl_AgriaClaims)
        Me._tbl_AnimalWeights = New EntitySet(Of tbl_AnimalWeight)(AddressOf Me.attach_tbl_AnimalWeights, AddressOf Me.detach_tbl_AnimalWeights)
        Me._tbl_AppointmentVisits = New EntitySet(Of tbl_AppointmentVisit)(AddressOf Me.attach_tbl_AppointmentVisits, AddressOf Me.detach_tbl_AppointmentVisits)
        Me._tbl_ClinicalJournals = New EntitySet(Of tbl_ClinicalJournal)(AddressOf Me.attach_tbl_ClinicalJournals, AddressOf Me.detach_tbl_ClinicalJournals)
        Me._tbl_CustomerContactLogs = New EntitySet(Of tbl_CustomerContactLog)(AddressOf Me.attach_tbl_CustomerContactLogs, AddressOf Me.detach_tbl_CustomerContactLogs)
        Me._tbl_Dietings = New EntitySet(Of tbl_Dieting)(AddressOf Me.attach_tbl_Dietings, AddressOf Me.detach_tbl_Dietings)
        Me._tbl_GeneralLetters = New EntitySet(Of tbl_GeneralLetter)(AddressOf Me.attach_tbl_GeneralLetters, AddressOf Me.detach_tbl_GeneralLetters)
        Me._tbl_IfInjuries = New EntitySet(Of tbl_IfInjury)(AddressOf Me.attach_tbl_IfInjuries, AddressOf Me.detach_tbl_IfInjuries)
        Me._tbl_InsuranceClaimCertificateExporteds = New EntitySet(Of tbl_InsuranceClaimCertificateExported)(AddressOf Me.attach_tbl_InsuranceClaimCertificateExporteds, AddressOf Me.detach_tbl_InsuranceClaimCertificateExporteds)
        Me._tbl_InsuranceClaimConnectedBillRows = New EntitySet(Of tbl_InsuranceClaimConnectedBillRow)(AddressOf Me.attach_tbl_InsuranceClaimConnectedBillRows, AddressOf Me.detach_tbl_InsuranceClaimConnectedBillRows)
        Me._tbl_JournalAnamnesis = New EntitySet(Of tbl_JournalAnamnesi)(AddressOf Me.attach_tbl_JournalAnamnesis, AddressOf Me.detach_tbl_JournalAnamnesis)
        Me._tbl_JournalAttachments = New EntitySet(Of tbl_JournalAttachment)(AddressOf Me.attach_tbl_JournalAttachments, AddressOf Me.detach_tbl_JournalAttachments)
        Me._tbl_JournalFreeTexts = New EntitySet(Of tbl_JournalFreeText)(AddressOf Me.attach_tbl_JournalFreeTexts, AddressOf Me.detach_tbl_JournalFreeTexts)
        Me._tbl_JournalInvestigates = New EntitySet(Of tbl_JournalInvestigate)(AddressOf Me.attach_tbl_JournalInvestigates, AddressOf Me.detach_tbl_JournalInvestigates)
        Me._tbl_JournalTreatments = New EntitySet(Of tbl_JournalTreatment)(AddressOf Me.attach_tbl_JournalTreatments, AddressOf Me.detach_tbl_JournalTreatments)
        Me._tbl_RadOrders = New EntitySet(Of tbl_RadOrder)(AddressOf Me.attach_tbl_RadOrders, AddressOf Me.detach_tbl_RadOrders)
        Me._tbl_TimeReservations = New EntitySet(Of tbl_TimeReservation)(AddressOf Me.attach_tbl_TimeReservations, AddressOf Me.detach_tbl_TimeReservations)
        Me._tbl_Hospitalises = New EntitySet(Of tbl_Hospitalise)(AddressOf Me.attach_tbl_Hospitalises, AddressOf Me.detach_tbl_Hospitalises)
        Me._tbl_JournalDiagnosis = New EntitySet(Of tbl_JournalDiagnosi)(AddressOf Me.attach_tbl_JournalDiagnosis, AddressOf Me.detach_tbl_JournalDiagnosis)
        Me._tbl_MailMergeCustomerSearches = New EntitySet(Of tbl_MailMergeCustomerSearch)(AddressOf Me.attach_tbl_MailMergeCustomerSearches, AddressOf Me.detach_tbl_MailMergeCustomerSearches)
        Me._tbl_Tasks = New EntitySet(Of tbl_Task)(AddressOf Me.attach_tbl_Tasks, AddressOf Me.detach_tbl_Tasks)
        Me._tbl_JournalMedicines = New EntitySet(Of tbl_JournalMedicine)(AddressOf Me.attach_tbl_JournalMedicines, AddressOf Me.detach_tbl_JournalMedicines)
        Me._tbl_Referrals = New EntitySet(Of tbl_Referral)(AddressOf Me.attach_tbl_Referrals, AddressOf Me.detach_tbl_Referrals)
        Me._tbl_Reminders = New EntitySet(Of tbl_Reminder)(AddressOf Me.attach_tbl_Reminders, AddressOf Me.detach_tbl_Reminders)
        Me._tbl_Reminders1 = New EntitySet(Of tbl_Reminder)(AddressOf Me.attach_tbl_Reminders1, AddressOf Me.detach_tbl_Reminders1)
        Me._tbl_Reminders2 = New EntitySet(Of tbl_Reminder)(AddressOf Me.attach_tbl_Reminders2, AddressOf Me.detach_tbl_Reminders2)
        Me._tbl_Prescriptions = New EntitySet(Of tbl_Prescription)(AddressOf Me.attach_tbl_Prescriptions, AddressOf Me.detach_tbl_Prescriptions)
        Me._tbl_Animal = CType(Nothing, EntityRef(Of tbl_Animal))
        Me._tbl_Department = CType(Nothing, EntityRef(Of tbl_Department))
        Me._tbl_JournalStatus = CType(Nothing, EntityRef(Of tbl_JournalStatus))
        Me._tbl_RosterAppointment = CType(Nothing, EntityRef(Of tbl_RosterAppointment))
        Me._tbl_User = CType(Nothing, EntityRef(Of tbl_User))
        Me._tbl_Visit = CType(Nothing, EntityRef(Of tbl_Visit))
        Me._tbl_Customer = CType(Nothing, EntityRef(Of tbl_Customer))
    End Sub

    'NOTE: LeaveDate vs UDate. The solution to the corrupt thing, UDate is actually bad, bcs. we must use LeaveDate if present.
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            If ((Me._col_ID = value) _
                        = False) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_AnimalID", DbType:="Int NOT NULL")>
    Public Property col_AnimalID() As Integer
        Get
            Return Me._col_AnimalID
        End Get
        Set
            If ((Me._col_AnimalID = value) _
                        = False) Then
                If Me._tbl_Animal.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_AnimalID = value
                Me.SendPropertyChanged("col_AnimalID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DepartmentID", DbType:="Int NOT NULL")>
    Public Property col_DepartmentID() As Integer
        Get
            Return Me._col_DepartmentID
        End Get
        Set
            If ((Me._col_DepartmentID = value) _
                        = False) Then
                If Me._tbl_Department.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ReferralAddressID", DbType:="Int")>
    Public Property col_ReferralAddressID() As System.Nullable(Of Integer)
        Get
            Return Me._col_ReferralAddressID
        End Get
        Set
            If (Me._col_ReferralAddressID.Equals(value) = False) Then
                If Me._tbl_Customer.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_ReferralAddressID = value
                Me.SendPropertyChanged("col_ReferralAddressID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ResponsibleUserID", DbType:="Int")>
    Public Property col_ResponsibleUserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_ResponsibleUserID
        End Get
        Set
            If (Me._col_ResponsibleUserID.Equals(value) = False) Then
                If Me._tbl_User.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_ResponsibleUserID = value
                Me.SendPropertyChanged("col_ResponsibleUserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_StatusID", DbType:="Int NOT NULL")>
    Public Property col_StatusID() As Integer
        Get
            Return Me._col_StatusID
        End Get
        Set
            If ((Me._col_StatusID = value) _
                        = False) Then
                If Me._tbl_JournalStatus.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_StatusID = value
                Me.SendPropertyChanged("col_StatusID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int NOT NULL")>
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set
            If ((Me._col_UserID = value) _
                        = False) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Date", DbType:="DateTime")>
    Public Property col_Date() As System.Nullable(Of Date)
        Get
            Return Me._col_Date
        End Get
        Set
            If (Me._col_Date.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._col_Date = value
                Me.SendPropertyChanged("col_Date")
            End If
        End Set
    End Property


    <Column(Storage:="_col_IsJournalLocked", DbType:="Int")>
    Public Property col_IsJournalLocked() As System.Nullable(Of Integer)
        Get
            Return Me._col_IsJournalLocked
        End Get
        Set(value As System.Nullable(Of Integer))
            If (Me._col_IsJournalLocked.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsJournalLocked = value
                Me.SendPropertyChanged("col_IsJournalLocked")
            End If
        End Set
    End Property


    <Column(Storage:="_col_JournalNo", AutoSync:=AutoSync.OnInsert, DbType:="Int")>
    Public Property col_JournalNo() As System.Nullable(Of Integer)
        Get
            Return Me._col_JournalNo
        End Get
        Set
            If (Me._col_JournalNo.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._col_JournalNo = value
                Me.SendPropertyChanged("col_JournalNo")
            End If
        End Set
    End Property

    <Column(Storage:="_col_JournalPrefix", DbType:="NVarChar(10)")>
    Public Property col_JournalPrefix() As String
        Get
            Return Me._col_JournalPrefix
        End Get
        Set
            If (String.Equals(Me._col_JournalPrefix, value) = False) Then
                Me.SendPropertyChanging
                Me._col_JournalPrefix = value
                Me.SendPropertyChanged("col_JournalPrefix")
            End If
        End Set
    End Property

    <Column(Storage:="_col_JournalYear", DbType:="Int")>
    Public Property col_JournalYear() As System.Nullable(Of Integer)
        Get
            Return Me._col_JournalYear
        End Get
        Set
            If (Me._col_JournalYear.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._col_JournalYear = value
                Me.SendPropertyChanged("col_JournalYear")
            End If
        End Set
    End Property

    <Column(Storage:="_col_LeaveDate", DbType:="DateTime")>
    Public Property col_LeaveDate() As System.Nullable(Of Date)
        Get
            Return Me._col_LeaveDate
        End Get
        Set
            If (Me._col_LeaveDate.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._col_LeaveDate = value
                Me.LeaveDateSet = value.HasValue
                Me.SendPropertyChanged("col_LeaveDate")
                Me.Oncol_LeaveDateChanged()
            End If
        End Set
    End Property

    <Column(Storage:="_col_RDate", DbType:="DateTime NOT NULL")>
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set
            If ((Me._col_RDate = value) _
                        = False) Then
                Me.SendPropertyChanging
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Student", DbType:="NVarChar(50)")>
    Public Property col_Student() As String
        Get
            Return Me._col_Student
        End Get
        Set
            If (String.Equals(Me._col_Student, value) = False) Then
                Me.SendPropertyChanging
                Me._col_Student = value
                Me.SendPropertyChanged("col_Student")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UDate", DbType:="DateTime NOT NULL")>
    Public Property col_UDate() As Date
        Get
            Return Me._col_UDate
        End Get
        Set
            If ((Me._col_UDate = value) _
                        = False) Then
                Me.SendPropertyChanging
                Me._col_UDate = value
                Me.SendPropertyChanged("col_UDate")
            End If
        End Set
    End Property


    Private Sub Oncol_LeaveDateChanged()
        'When the Leave Date is set on a journal, we must notify the InterModule Messanger
        Common.Bll.InterModuleMessaging.AppointmentStatusHasBeenUpdated()
    End Sub


    <Column(Storage:="_col_Comment", DbType:="NVarChar(MAX)")>
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(value As String)
            If (String.Equals(Me._col_Comment, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    <Column(Storage:="_col_VisitID", DbType:="Int")>
    Public Property col_VisitID() As System.Nullable(Of Integer)
        Get
            Return Me._col_VisitID
        End Get
        Set
            If (Me._col_VisitID.Equals(value) = False) Then
                If Me._tbl_Visit.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_VisitID = value
                Me.SendPropertyChanged("col_VisitID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PatientId", DbType:="NVarChar(50)")>
    Public Property col_PatientId() As String
        Get
            Return Me._col_PatientId
        End Get
        Set
            If (String.Equals(Me._col_PatientId, value) = False) Then
                Me.SendPropertyChanging
                Me._col_PatientId = value
                Me.SendPropertyChanged("col_PatientId")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PatientVisit", DbType:="Int")>
    Public Property col_PatientVisit() As System.Nullable(Of Integer)
        Get
            Return Me._col_PatientVisit
        End Get
        Set
            If (Me._col_PatientVisit.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._col_PatientVisit = value
                Me.SendPropertyChanged("col_PatientVisit")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ConfirmedAnimalIdentity", DbType:="Int")>
    Public Property col_ConfirmedAnimalIdentity() As System.Nullable(Of Integer)
        Get
            Return Me._col_ConfirmedAnimalIdentity
        End Get
        Set
            If (Me._col_ConfirmedAnimalIdentity.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._col_ConfirmedAnimalIdentity = value
                Me.SendPropertyChanged("col_ConfirmedAnimalIdentity")
            End If
        End Set
    End Property

    <Column(Storage:="_col_HerdCount", DbType:="Int")>
    Public Property col_HerdCount() As System.Nullable(Of Integer)
        Get
            Return Me._col_HerdCount
        End Get
        Set
            If (Me._col_HerdCount.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._col_HerdCount = value
                Me.SendPropertyChanged("col_HerdCount")
            End If
        End Set
    End Property

    <Column(Storage:="_col_JournalNoDisplay", AutoSync:=AutoSync.Always, DbType:="VarChar(152)", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)>
    Public Property col_JournalNoDisplay() As String
        Get
            Return Me._col_JournalNoDisplay
        End Get
        Set
            If (String.Equals(Me._col_JournalNoDisplay, value) = False) Then
                Me.SendPropertyChanging
                Me._col_JournalNoDisplay = value
                Me.SendPropertyChanged("col_JournalNoDisplay")
            End If
        End Set
    End Property

    <Column(Storage:="_col_GUID", DbType:="UniqueIdentifier")>
    Public Property col_GUID() As System.Nullable(Of Guid)
        Get
            Return Me._col_GUID
        End Get
        Set
            If (Me._col_GUID.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._col_GUID = value
                Me.SendPropertyChanged("col_GUID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ActiveEOCRateID", DbType:="Int")>
    Public Property col_ActiveEOCRateID() As System.Nullable(Of Integer)
        Get
            Return Me._col_ActiveEOCRateID
        End Get
        Set
            If (Me._col_ActiveEOCRateID.Equals(value) = False) Then
                If Me._tbl_RosterAppointment.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_ActiveEOCRateID = value
                Me.SendPropertyChanged("col_ActiveEOCRateID")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_AgriaClaim", Storage:="_tbl_AgriaClaims", ThisKey:="col_ID", OtherKey:="col_JournalID")>
    Public Property tbl_AgriaClaims() As EntitySet(Of tbl_AgriaClaim)
        Get
            Return Me._tbl_AgriaClaims
        End Get
        Set
            Me._tbl_AgriaClaims.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_AnimalWeight", Storage:="_tbl_AnimalWeights", ThisKey:="col_ID", OtherKey:="col_JournalID")>
    Public Property tbl_AnimalWeights() As EntitySet(Of tbl_AnimalWeight)
        Get
            Return Me._tbl_AnimalWeights
        End Get
        Set
            Me._tbl_AnimalWeights.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_AppointmentVisit", Storage:="_tbl_AppointmentVisits", ThisKey:="col_ID", OtherKey:="col_JournalID")>
    Public Property tbl_AppointmentVisits() As EntitySet(Of tbl_AppointmentVisit)
        Get
            Return Me._tbl_AppointmentVisits
        End Get
        Set
            Me._tbl_AppointmentVisits.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_ClinicalJournal", Storage:="_tbl_ClinicalJournals", ThisKey:="col_ID", OtherKey:="col_JournalID")>
    Public Property tbl_ClinicalJournals() As EntitySet(Of tbl_ClinicalJournal)
        Get
            Return Me._tbl_ClinicalJournals
        End Get
        Set
            Me._tbl_ClinicalJournals.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_CustomerContactLog", Storage:="_tbl_CustomerContactLogs", ThisKey:="col_ID", OtherKey:="col_JournalID")>
    Public Property tbl_CustomerContactLogs() As EntitySet(Of tbl_CustomerContactLog)
        Get
            Return Me._tbl_CustomerContactLogs
        End Get
        Set
            Me._tbl_CustomerContactLogs.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_Dieting", Storage:="_tbl_Dietings", ThisKey:="col_ID", OtherKey:="col_JournalID")>
    Public Property tbl_Dietings() As EntitySet(Of tbl_Dieting)
        Get
            Return Me._tbl_Dietings
        End Get
        Set
            Me._tbl_Dietings.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_GeneralLetter", Storage:="_tbl_GeneralLetters", ThisKey:="col_ID", OtherKey:="col_JournalID")>
    Public Property tbl_GeneralLetters() As EntitySet(Of tbl_GeneralLetter)
        Get
            Return Me._tbl_GeneralLetters
        End Get
        Set
            Me._tbl_GeneralLetters.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_IfInjury", Storage:="_tbl_IfInjuries", ThisKey:="col_ID", OtherKey:="col_JournalID")>
    Public Property tbl_IfInjuries() As EntitySet(Of tbl_IfInjury)
        Get
            Return Me._tbl_IfInjuries
        End Get
        Set
            Me._tbl_IfInjuries.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_InsuranceClaimCertificateExported", Storage:="_tbl_InsuranceClaimCertificateExporteds", ThisKey:="col_ID", OtherKey:="col_JournalId")>
    Public Property tbl_InsuranceClaimCertificateExporteds() As EntitySet(Of tbl_InsuranceClaimCertificateExported)
        Get
            Return Me._tbl_InsuranceClaimCertificateExporteds
        End Get
        Set
            Me._tbl_InsuranceClaimCertificateExporteds.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_InsuranceClaimConnectedBillRow", Storage:="_tbl_InsuranceClaimConnectedBillRows", ThisKey:="col_ID", OtherKey:="col_JournalId")>
    Public Property tbl_InsuranceClaimConnectedBillRows() As EntitySet(Of tbl_InsuranceClaimConnectedBillRow)
        Get
            Return Me._tbl_InsuranceClaimConnectedBillRows
        End Get
        Set
            Me._tbl_InsuranceClaimConnectedBillRows.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_JournalAnamnesi", Storage:="_tbl_JournalAnamnesis", ThisKey:="col_ID", OtherKey:="col_JournalID")>
    Public Property tbl_JournalAnamnesis() As EntitySet(Of tbl_JournalAnamnesi)
        Get
            Return Me._tbl_JournalAnamnesis
        End Get
        Set
            Me._tbl_JournalAnamnesis.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_JournalAttachment", Storage:="_tbl_JournalAttachments", ThisKey:="col_ID", OtherKey:="col_JournalID")>
    Public Property tbl_JournalAttachments() As EntitySet(Of tbl_JournalAttachment)
        Get
            Return Me._tbl_JournalAttachments
        End Get
        Set
            Me._tbl_JournalAttachments.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_JournalFreeText", Storage:="_tbl_JournalFreeTexts", ThisKey:="col_ID", OtherKey:="col_JournalID")>
    Public Property tbl_JournalFreeTexts() As EntitySet(Of tbl_JournalFreeText)
        Get
            Return Me._tbl_JournalFreeTexts
        End Get
        Set
            Me._tbl_JournalFreeTexts.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_JournalInvestigate", Storage:="_tbl_JournalInvestigates", ThisKey:="col_ID", OtherKey:="col_JournalID")>
    Public Property tbl_JournalInvestigates() As EntitySet(Of tbl_JournalInvestigate)
        Get
            Return Me._tbl_JournalInvestigates
        End Get
        Set
            Me._tbl_JournalInvestigates.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_JournalTreatment", Storage:="_tbl_JournalTreatments", ThisKey:="col_ID", OtherKey:="col_JournalID")>
    Public Property tbl_JournalTreatments() As EntitySet(Of tbl_JournalTreatment)
        Get
            Return Me._tbl_JournalTreatments
        End Get
        Set
            Me._tbl_JournalTreatments.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_RadOrder", Storage:="_tbl_RadOrders", ThisKey:="col_ID", OtherKey:="col_JournalID")>
    Public Property tbl_RadOrders() As EntitySet(Of tbl_RadOrder)
        Get
            Return Me._tbl_RadOrders
        End Get
        Set
            Me._tbl_RadOrders.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_TimeReservation", Storage:="_tbl_TimeReservations", ThisKey:="col_ID", OtherKey:="col_JournalID")>
    Public Property tbl_TimeReservations() As EntitySet(Of tbl_TimeReservation)
        Get
            Return Me._tbl_TimeReservations
        End Get
        Set
            Me._tbl_TimeReservations.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_Hospitalise", Storage:="_tbl_Hospitalises", ThisKey:="col_ID", OtherKey:="col_JournalID")>
    Public Property tbl_Hospitalises() As EntitySet(Of tbl_Hospitalise)
        Get
            Return Me._tbl_Hospitalises
        End Get
        Set
            Me._tbl_Hospitalises.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_JournalDiagnosi", Storage:="_tbl_JournalDiagnosis", ThisKey:="col_ID", OtherKey:="col_JournalID")>
    Public Property tbl_JournalDiagnosis() As EntitySet(Of tbl_JournalDiagnosi)
        Get
            Return Me._tbl_JournalDiagnosis
        End Get
        Set
            Me._tbl_JournalDiagnosis.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_MailMergeCustomerSearch", Storage:="_tbl_MailMergeCustomerSearches", ThisKey:="col_ID", OtherKey:="col_JournalID")>
    Public Property tbl_MailMergeCustomerSearches() As EntitySet(Of tbl_MailMergeCustomerSearch)
        Get
            Return Me._tbl_MailMergeCustomerSearches
        End Get
        Set
            Me._tbl_MailMergeCustomerSearches.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_Task", Storage:="_tbl_Tasks", ThisKey:="col_ID", OtherKey:="col_JournalID")>
    Public Property tbl_Tasks() As EntitySet(Of tbl_Task)
        Get
            Return Me._tbl_Tasks
        End Get
        Set
            Me._tbl_Tasks.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_JournalMedicine", Storage:="_tbl_JournalMedicines", ThisKey:="col_ID", OtherKey:="col_JournalID")>
    Public Property tbl_JournalMedicines() As EntitySet(Of tbl_JournalMedicine)
        Get
            Return Me._tbl_JournalMedicines
        End Get
        Set(value As EntitySet(Of tbl_JournalMedicine))
            Me._tbl_JournalMedicines.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_Referral", Storage:="_tbl_Referrals", ThisKey:="col_ID", OtherKey:="col_JournalID")>
    Public Property tbl_Referrals() As EntitySet(Of tbl_Referral)
        Get
            Return Me._tbl_Referrals
        End Get
        Set
            Me._tbl_Referrals.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_Reminder", Storage:="_tbl_Reminders", ThisKey:="col_ID", OtherKey:="col_JournalID")>
    Public Property tbl_Reminders() As EntitySet(Of tbl_Reminder)
        Get
            Return Me._tbl_Reminders
        End Get
        Set(value As EntitySet(Of tbl_Reminder))
            Me._tbl_Reminders.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_Reminder1", Storage:="_tbl_Reminders1", ThisKey:="col_ID", OtherKey:="col_MetJournalID")>
    Public Property tbl_Reminders1() As EntitySet(Of tbl_Reminder)
        Get
            Return Me._tbl_Reminders1
        End Get
        Set
            Me._tbl_Reminders1.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_Reminder2", Storage:="_tbl_Reminders2", ThisKey:="col_ID", OtherKey:="col_CancelledJournalID")>
    Public Property tbl_Reminders2() As EntitySet(Of tbl_Reminder)
        Get
            Return Me._tbl_Reminders2
        End Get
        Set
            Me._tbl_Reminders2.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_Prescription", Storage:="_tbl_Prescriptions", ThisKey:="col_ID", OtherKey:="col_JournalID")>
    Public Property tbl_Prescriptions() As EntitySet(Of tbl_Prescription)
        Get
            Return Me._tbl_Prescriptions
        End Get
        Set(value As EntitySet(Of tbl_Prescription))
            Me._tbl_Prescriptions.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Animal_tbl_Journal", Storage:="_tbl_Animal", ThisKey:="col_AnimalID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Animal() As tbl_Animal
        Get
            Return Me._tbl_Animal.Entity
        End Get
        Set
            Dim previousValue As tbl_Animal = Me._tbl_Animal.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Animal.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Animal.Entity = Nothing
                    previousValue.tbl_Journals.Remove(Me)
                End If
                Me._tbl_Animal.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Journals.Add(Me)
                    Me._col_AnimalID = value.col_ID
                Else
                    Me._col_AnimalID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_Animal")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_Journal", Storage:="_tbl_Department", ThisKey:="col_DepartmentID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Department() As tbl_Department
        Get
            Return Me._tbl_Department.Entity
        End Get
        Set
            Dim previousValue As tbl_Department = Me._tbl_Department.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Department.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Department.Entity = Nothing
                    previousValue.tbl_Journals.Remove(Me)
                End If
                Me._tbl_Department.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Journals.Add(Me)
                    Me._col_DepartmentID = value.col_ID
                Else
                    Me._col_DepartmentID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_Department")
            End If
        End Set
    End Property

    <Association(Name:="tbl_JournalStatus_tbl_Journal", Storage:="_tbl_JournalStatus", ThisKey:="col_StatusID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_JournalStatus() As tbl_JournalStatus
        Get
            Return Me._tbl_JournalStatus.Entity
        End Get
        Set
            Dim previousValue As tbl_JournalStatus = Me._tbl_JournalStatus.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_JournalStatus.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_JournalStatus.Entity = Nothing
                    previousValue.tbl_Journals.Remove(Me)
                End If
                Me._tbl_JournalStatus.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Journals.Add(Me)
                    Me._col_StatusID = value.col_ID
                Else
                    Me._col_StatusID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_JournalStatus")
            End If
        End Set
    End Property

    <Association(Name:="tbl_RosterAppointment_tbl_Journal", Storage:="_tbl_RosterAppointment", ThisKey:="col_ActiveEOCRateID", OtherKey:="col_ID", IsForeignKey:=True, DeleteRule:="CASCADE")>
    Public Property tbl_RosterAppointment() As tbl_RosterAppointment
        Get
            Return Me._tbl_RosterAppointment.Entity
        End Get
        Set
            Dim previousValue As tbl_RosterAppointment = Me._tbl_RosterAppointment.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_RosterAppointment.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_RosterAppointment.Entity = Nothing
                    previousValue.tbl_Journals.Remove(Me)
                End If
                Me._tbl_RosterAppointment.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Journals.Add(Me)
                    Me._col_ActiveEOCRateID = value.col_ID
                Else
                    Me._col_ActiveEOCRateID = CType(Nothing, Integer?)
                End If
                Me.SendPropertyChanged("tbl_RosterAppointment")
            End If
        End Set
    End Property

    <Association(Name:="tbl_User_tbl_Journal", Storage:="_tbl_User", ThisKey:="col_ResponsibleUserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User() As tbl_User
        Get
            Return Me._tbl_User.Entity
        End Get
        Set
            Dim previousValue As tbl_User = Me._tbl_User.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_User.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_User.Entity = Nothing
                    previousValue.tbl_Journals.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Journals.Add(Me)
                    Me._col_ResponsibleUserID = value.col_ID
                Else
                    Me._col_ResponsibleUserID = CType(Nothing, Integer?)
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Visit_tbl_Journal", Storage:="_tbl_Visit", ThisKey:="col_VisitID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Visit() As tbl_Visit
        Get
            Return Me._tbl_Visit.Entity
        End Get
        Set
            Dim previousValue As tbl_Visit = Me._tbl_Visit.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Visit.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Visit.Entity = Nothing
                    previousValue.tbl_Journals.Remove(Me)
                End If
                Me._tbl_Visit.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Journals.Add(Me)
                    Me._col_VisitID = value.col_ID
                Else
                    Me._col_VisitID = CType(Nothing, Integer?)
                End If
                Me.SendPropertyChanged("tbl_Visit")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Customer_tbl_Journal", Storage:="_tbl_Customer", ThisKey:="col_ReferralAddressID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Customer() As tbl_Customer
        Get
            Return Me._tbl_Customer.Entity
        End Get
        Set
            Dim previousValue As tbl_Customer = Me._tbl_Customer.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Customer.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Customer.Entity = Nothing
                    previousValue.tbl_Journals.Remove(Me)
                End If
                Me._tbl_Customer.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Journals.Add(Me)
                    Me._col_ReferralAddressID = value.col_ID
                Else
                    Me._col_ReferralAddressID = CType(Nothing, Integer?)
                End If
                Me.SendPropertyChanged("tbl_Customer")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)


    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    Private Sub attach_tbl_AgriaClaims(ByVal entity As tbl_AgriaClaim)
        Me.SendPropertyChanging
        entity.tbl_Journal = Me
    End Sub

    Private Sub detach_tbl_AgriaClaims(ByVal entity As tbl_AgriaClaim)
        Me.SendPropertyChanging
        entity.tbl_Journal = Nothing
    End Sub

    Private Sub attach_tbl_AnimalWeights(ByVal entity As tbl_AnimalWeight)
        Me.SendPropertyChanging
        entity.tbl_Journal = Me
    End Sub

    Private Sub detach_tbl_AnimalWeights(ByVal entity As tbl_AnimalWeight)
        Me.SendPropertyChanging
        entity.tbl_Journal = Nothing
    End Sub

    Private Sub attach_tbl_AppointmentVisits(ByVal entity As tbl_AppointmentVisit)
        Me.SendPropertyChanging
        entity.tbl_Journal = Me
    End Sub

    Private Sub detach_tbl_AppointmentVisits(ByVal entity As tbl_AppointmentVisit)
        Me.SendPropertyChanging
        entity.tbl_Journal = Nothing
    End Sub

    Private Sub attach_tbl_ClinicalJournals(ByVal entity As tbl_ClinicalJournal)
        Me.SendPropertyChanging
        entity.tbl_Journal = Me
    End Sub

    Private Sub detach_tbl_ClinicalJournals(ByVal entity As tbl_ClinicalJournal)
        Me.SendPropertyChanging
        entity.tbl_Journal = Nothing
    End Sub

    Private Sub attach_tbl_CustomerContactLogs(ByVal entity As tbl_CustomerContactLog)
        Me.SendPropertyChanging
        entity.tbl_Journal = Me
    End Sub

    Private Sub detach_tbl_CustomerContactLogs(ByVal entity As tbl_CustomerContactLog)
        Me.SendPropertyChanging
        entity.tbl_Journal = Nothing
    End Sub

    Private Sub attach_tbl_Dietings(ByVal entity As tbl_Dieting)
        Me.SendPropertyChanging
        entity.tbl_Journal = Me
    End Sub

    Private Sub detach_tbl_Dietings(ByVal entity As tbl_Dieting)
        Me.SendPropertyChanging
        entity.tbl_Journal = Nothing
    End Sub

    Private Sub attach_tbl_GeneralLetters(ByVal entity As tbl_GeneralLetter)
        Me.SendPropertyChanging
        entity.tbl_Journal = Me
    End Sub

    Private Sub detach_tbl_GeneralLetters(ByVal entity As tbl_GeneralLetter)
        Me.SendPropertyChanging
        entity.tbl_Journal = Nothing
    End Sub

    Private Sub attach_tbl_IfInjuries(ByVal entity As tbl_IfInjury)
        Me.SendPropertyChanging
        entity.tbl_Journal = Me
    End Sub

    Private Sub detach_tbl_IfInjuries(ByVal entity As tbl_IfInjury)
        Me.SendPropertyChanging
        entity.tbl_Journal = Nothing
    End Sub

    Private Sub attach_tbl_InsuranceClaimCertificateExporteds(ByVal entity As tbl_InsuranceClaimCertificateExported)
        Me.SendPropertyChanging
        entity.tbl_Journal = Me
    End Sub

    Private Sub detach_tbl_InsuranceClaimCertificateExporteds(ByVal entity As tbl_InsuranceClaimCertificateExported)
        Me.SendPropertyChanging
        entity.tbl_Journal = Nothing
    End Sub

    Private Sub attach_tbl_InsuranceClaimConnectedBillRows(ByVal entity As tbl_InsuranceClaimConnectedBillRow)
        Me.SendPropertyChanging
        entity.tbl_Journal = Me
    End Sub

    Private Sub detach_tbl_InsuranceClaimConnectedBillRows(ByVal entity As tbl_InsuranceClaimConnectedBillRow)
        Me.SendPropertyChanging
        entity.tbl_Journal = Nothing
    End Sub

    Private Sub attach_tbl_JournalAnamnesis(ByVal entity As tbl_JournalAnamnesi)
        Me.SendPropertyChanging
        entity.tbl_Journal = Me
    End Sub

    Private Sub detach_tbl_JournalAnamnesis(ByVal entity As tbl_JournalAnamnesi)
        Me.SendPropertyChanging
        entity.tbl_Journal = Nothing
    End Sub

    Private Sub attach_tbl_JournalAttachments(ByVal entity As tbl_JournalAttachment)
        Me.SendPropertyChanging
        entity.tbl_Journal = Me
    End Sub

    Private Sub detach_tbl_JournalAttachments(ByVal entity As tbl_JournalAttachment)
        Me.SendPropertyChanging
        entity.tbl_Journal = Nothing
    End Sub

    Private Sub attach_tbl_JournalFreeTexts(ByVal entity As tbl_JournalFreeText)
        Me.SendPropertyChanging
        entity.tbl_Journal = Me
    End Sub

    Private Sub detach_tbl_JournalFreeTexts(ByVal entity As tbl_JournalFreeText)
        Me.SendPropertyChanging
        entity.tbl_Journal = Nothing
    End Sub

    Private Sub attach_tbl_JournalInvestigates(ByVal entity As tbl_JournalInvestigate)
        Me.SendPropertyChanging
        entity.tbl_Journal = Me
    End Sub

    Private Sub detach_tbl_JournalInvestigates(ByVal entity As tbl_JournalInvestigate)
        Me.SendPropertyChanging
        entity.tbl_Journal = Nothing
    End Sub

    Private Sub attach_tbl_JournalTreatments(ByVal entity As tbl_JournalTreatment)
        Me.SendPropertyChanging
        entity.tbl_Journal = Me
    End Sub

    Private Sub detach_tbl_JournalTreatments(ByVal entity As tbl_JournalTreatment)
        Me.SendPropertyChanging
        entity.tbl_Journal = Nothing
    End Sub

    Private Sub attach_tbl_RadOrders(ByVal entity As tbl_RadOrder)
        Me.SendPropertyChanging
        entity.tbl_Journal = Me
    End Sub

    Private Sub detach_tbl_RadOrders(ByVal entity As tbl_RadOrder)
        Me.SendPropertyChanging
        entity.tbl_Journal = Nothing
    End Sub

    Private Sub attach_tbl_TimeReservations(ByVal entity As tbl_TimeReservation)
        Me.SendPropertyChanging
        entity.tbl_Journal = Me
    End Sub

    Private Sub detach_tbl_TimeReservations(ByVal entity As tbl_TimeReservation)
        Me.SendPropertyChanging
        entity.tbl_Journal = Nothing
    End Sub

    Private Sub attach_tbl_Hospitalises(ByVal entity As tbl_Hospitalise)
        Me.SendPropertyChanging
        entity.tbl_Journal = Me
    End Sub

    Private Sub detach_tbl_Hospitalises(ByVal entity As tbl_Hospitalise)
        Me.SendPropertyChanging
        entity.tbl_Journal = Nothing
    End Sub

    Private Sub attach_tbl_JournalDiagnosis(ByVal entity As tbl_JournalDiagnosi)
        Me.SendPropertyChanging
        entity.tbl_Journal = Me
    End Sub

    Private Sub detach_tbl_JournalDiagnosis(ByVal entity As tbl_JournalDiagnosi)
        Me.SendPropertyChanging
        entity.tbl_Journal = Nothing
    End Sub

    Private Sub attach_tbl_MailMergeCustomerSearches(ByVal entity As tbl_MailMergeCustomerSearch)
        Me.SendPropertyChanging
        entity.tbl_Journal = Me
    End Sub

    Private Sub detach_tbl_MailMergeCustomerSearches(ByVal entity As tbl_MailMergeCustomerSearch)
        Me.SendPropertyChanging
        entity.tbl_Journal = Nothing
    End Sub

    Private Sub attach_tbl_Tasks(ByVal entity As tbl_Task)
        Me.SendPropertyChanging
        entity.tbl_Journal = Me
    End Sub

    Private Sub detach_tbl_Tasks(ByVal entity As tbl_Task)
        Me.SendPropertyChanging
        entity.tbl_Journal = Nothing
    End Sub

    Private Sub attach_tbl_JournalMedicines(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_Journal = Me
    End Sub

    Private Sub detach_tbl_JournalMedicines(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_Journal = Nothing
    End Sub

    Private Sub attach_tbl_Referrals(ByVal entity As tbl_Referral)
        Me.SendPropertyChanging
        entity.tbl_Journal = Me
    End Sub

    Private Sub detach_tbl_Referrals(ByVal entity As tbl_Referral)
        Me.SendPropertyChanging
        entity.tbl_Journal = Nothing
    End Sub


    Private Sub attach_tbl_Reminders(ByVal entity As tbl_Reminder)
        Me.SendPropertyChanging()
        entity.tbl_Journal = Me
    End Sub

    Private Sub detach_tbl_Reminders(ByVal entity As tbl_Reminder)
        Me.SendPropertyChanging()
        entity.tbl_Journal = Nothing
    End Sub

    Private Sub attach_tbl_Reminders1(ByVal entity As tbl_Reminder)
        Me.SendPropertyChanging
        entity.tbl_Journal1 = Me
    End Sub

    Private Sub detach_tbl_Reminders1(ByVal entity As tbl_Reminder)
        Me.SendPropertyChanging
        entity.tbl_Journal1 = Nothing
    End Sub

    Private Sub attach_tbl_Reminders2(ByVal entity As tbl_Reminder)
        Me.SendPropertyChanging
        entity.tbl_Journal2 = Me
    End Sub

    Private Sub detach_tbl_Reminders2(ByVal entity As tbl_Reminder)
        Me.SendPropertyChanging
        entity.tbl_Journal2 = Nothing
    End Sub


    Private Sub attach_tbl_Prescriptions(ByVal entity As tbl_Prescription)
        Me.SendPropertyChanging()
        entity.tbl_Journal = Me
    End Sub

    Private Sub detach_tbl_Prescriptions(ByVal entity As tbl_Prescription)
        Me.SendPropertyChanging()
        entity.tbl_Journal = Nothing
    End Sub
End Class
