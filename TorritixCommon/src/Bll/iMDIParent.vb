Imports System.Windows.Forms

Namespace Torritix.Common.Bll

    ''' <summary>
    ''' The program's main window (the form named "Main") as the other parts see it: the calls they make to it and the events
    ''' it publishes to the windows it holds.
    ''' </summary>
    Public Interface iMDIParent

        ''' <summary>
        ''' VisitUpdated is declared with this named delegate, while the other events declare their
        ''' parameters inline; both give handlers the same sender and EventArgs shape.
        ''' </summary>
        Delegate Sub VisitChangedEventHandler(sender As Object, e As EventArgs)

        ''' <summary>The kinds of alert the main window shows.</summary>
        Enum AlertTypeEnums
            ''' <summary>
            ''' The explicit values keep each kind's number fixed even if members are reordered.
            ''' </summary>
            Informational = 0
            ExternalLabMessage = 1
            AgriaAction = 2
            GatewayWebserviceResponseAlert = 3
            OnlinePayments = 4
        End Enum

        Property RibbonMain As DevExpress.XtraBars.Ribbon.RibbonControl
        ''' <summary>
        ''' Both flags are read-write through the interface, so any part holding it can set them as
        ''' well as read them.
        ''' </summary>
        Property IsShuttingDown As Boolean
        Property IsRefreshingMdiWindow As Boolean
        ''' <summary>
        ''' Its type, Authorize, carries only the access_token string.
        ''' </summary>
        ReadOnly Property OyatelAuthorization As Torritix.Communication.Oyatel.Authorize
        ''' <summary>
        ''' Gives the handler that opens forms, checks access rights, builds reports and runs the
        ''' background checks.
        ''' </summary>
        ReadOnly Property MainHandler As iMDIParentHandler

        Sub ShowFormName(FormName As String)
        Sub HideWaitForm()
        Sub SetStatusMessage(pOwnerForm As Form, pMessage As String)
        Sub RemoveStatusMessage(pOwnerForm As Form)
        ''' <summary>
        ''' Called without an argument, it passes Completed = False, and a caller passes True to
        ''' report the end of the check.
        ''' </summary>
        Sub IndicateWebServiceCheckRunning(Optional Completed As Boolean = False)

        ' Records, bills and appointments opened for the other parts.
        Sub OpenCustomerRecord(pCustomerId As Integer)
        Sub OpenAnimalRecord(pAnimalId As Integer)
        Sub OpenBill(pBillId As Integer)
        Sub OpenNewBill(pCustomerId As Integer)
        ''' <summary>
        ''' The vCard is typed Object, so callers can pass any object and the implementation decides
        ''' what it accepts.
        ''' </summary>
        Sub SaveVcardAsNewCustomer(pVCard As Object)
        Sub LoadProducerVisit(pCustomerId As Integer, pVisitId As Integer)
        Sub SendEmail(pCustomerId As Integer)
        Sub SendSMS(pCustomerId As Integer)
        Sub ShowAccountsReceivablesOwing(pOwner As Form, pCustomerId As Integer)
        Sub ShowAccountsReceivablesOverdue(pOwner As Form, pCustomerId As Integer)
        Sub ShowMedicalHistoryForAnimal(pAnimalId As Integer)
        Sub CreateAppointmentRequest(pCustomerId As Integer, pAnimalId As Integer)
        Sub SearchAppointments(pAnimalId As Integer)
        Sub GotoAppointmentDate(pDate As DateTime)
        Sub OpenApplicationSettingsForm(pSettingName As String)

        ' Calls of the data layer.
        Sub AskUserForBill(pCustomerId As Integer, ByRef pAnswer As DialogResult, ByRef pBillId As Integer, pDate As DateTime)
        Sub CheckForOpenOffers(pOwner As Object, pJournalId As Integer)
        ''' <summary>
        ''' The create functions return an Integer and the delete functions a Boolean, and the main
        ''' window's implementation gives them their meaning.
        ''' </summary>
        Function CreateNewTreatment(pMedicalRecordId As Integer, pText As String, pResponsibleUserId As Integer, pCollectionName As String, pCollectionJournalId As Integer) As Integer
        Function DeleteTreatment(pMedicalRecordId As Integer, pTreatmentId As Integer) As Boolean
        Function CreateNewExamination(pMedicalRecordId As Integer, pText As String, pUserId As Integer, pCollectionName As String, pCollectionJournalId As Integer) As Integer
        Function DeleteExamination(pMedicalRecordId As Integer, pExaminationId As Integer) As Boolean
        Sub NotifyPatientRecordSchemaUpdated()
        Sub RegisterBillItemsInInventory(pBillId As Integer, pBillStatusEnumId As Integer, pBill As Object)
        Function GetMedicalRecordContentForMergeCodes(pMedicalRecordId As Integer) As String
        ''' <summary>
        ''' Returns the user's DialogResult, so the caller can branch on the choice made after the
        ''' failure.
        ''' </summary>
        Function ShowFailedServerCommunicationDialog(pException As Exception) As DialogResult

        ''' <summary>
        ''' Forms subscribe with AddHandler through the interface, but under Visual Basic rules only
        ''' the implementing class can raise these events.
        ''' </summary>
        Event HospitalisationPlanWasUpdated(sender As Object, e As EventArgs)
        Event HospitalisationPlanWasCreated(sender As Object, e As EventArgs)
        Event HospitalisationPlanItemsUpdated(sender As Object, e As EventArgs)
        Event EOCRatesWereUpdated(sender As Object, e As EventArgs)
        Event CustomerChanged(sender As Object, e As EventArgs)
        Event AppointmentReminderDeleted(sender As Object, e As EventArgs)
        Event AppointmentReminderUpdated(sender As Object, e As EventArgs)
        Event PatientRecordSchemaWasUpdated(sender As Object, e As EventArgs)
        Event PatientRecordListUpdated(sender As Object, e As EventArgs)
        Event PatientRecordWasUpdated(sender As Object, e As EventArgs)
        Event TaskListWasUpdated(sender As Object, e As EventArgs)
        Event BillListWasUpdated(sender As Object, e As EventArgs)
        Event JournalPricesWereUpdated(sender As Object, e As EventArgs)
        Event CachedPricesCleared(sender As Object, e As EventArgs)
        Event BusinessRulesWereUpdated(sender As Object, e As EventArgs)
        Event FormCloseRegistered(sender As Object, e As EventArgs)
        Event UpdateInventoryData(sender As Object, e As EventArgs)
        Event MassTreatmentCompleted(sender As Object, e As EventArgs)
        Event AnimalUpdated(sender As Object, e As EventArgs)
        Event VisitUpdated As VisitChangedEventHandler
        ''' <summary>
        ''' Unlike the other events, this one hands its handlers only the customer id, with no
        ''' sender or EventArgs.
        ''' </summary>
        Event CustomerUpdated(pCustomerId As Integer)
        Event MedicalRecordFormClosing(sender As Object, e As EventArgs)

    End Interface

    ''' <summary>What the main window's handler does for the windows: opening forms, access rights, reports, background checks.</summary>
    Public Interface iMDIParentHandler

        Property SuppressBackgroundThreadUpdates As Boolean
        ''' <summary>
        ''' The show event carries the text to display, and the hide event uses the usual sender and
        ''' EventArgs.
        ''' </summary>
        Event ShowWebServiceActivity(pText As String)
        Event HideWebServiceActivity(Sender As Object, e As EventArgs)

        Function GetInstance() As iMDIParentHandler
        Function Login(Optional PromptForMultipleAccountClientSelection As Boolean = False) As DialogResult
        Function ShutdownApplication() As Boolean
        ''' <summary>
        ''' Called without an argument, it passes SaveSettings = True.
        ''' </summary>
        Sub LogOut(Optional SaveSettings As Boolean = True)
        Function ShutdownOpenForms() As Boolean
        Sub PreloadMdiChildInMain(pFormType As Type, Optional HideOnClose As Boolean = False)
        Sub RemoveCustomLinksInQuickAccessMenu()

        Function GetOpenInstanceOfMdiChild(pForm As Type) As Form
        Function GetFormInstance(pForm As Type) As Form
        ''' <summary>
        ''' Both overloads take a form Type; this one requires Parameters and pParentForm, so a call
        ''' with only a type, such as OpenSingleInstance(GetType(X)), resolves to the overload
        ''' below.
        ''' </summary>
        Function OpenSingleInstance(pForm As Type, Parameters As Object, pParentForm As Form, Optional pGroupName As String = "", Optional pUseParentFormForAccessControl As Boolean = True, Optional pHideOnClose As Boolean = False, Optional pSuspendLayout As Boolean = False) As Form
        Function OpenSingleInstance(pForm As Type, Optional pGroupName As String = "", Optional HideOnClose As Boolean = False, Optional ForceNewInstance As Boolean = False, Optional pSuspendLayout As Boolean = False) As Form
        ''' <summary>
        ''' The Form overload returns nothing and the Type overload returns the form; the Type
        ''' overload also puts pShowWaitForm before pSkipAccessControl, so positional arguments do
        ''' not carry over between them.
        ''' </summary>
        Sub OpenMdiChildInMain(pForm As Form, Optional pOwner As IWin32Window = Nothing, Optional pAllowUserCustomization As Boolean = True, Optional pSingleInstance As Boolean = True, Optional pSkipAccessControl As Boolean = False)
        Function OpenMdiChildInMain(pFormType As Type, Optional pOwner As IWin32Window = Nothing, Optional pAllowUserCustomization As Boolean = True, Optional pSingleInstance As Boolean = True, Optional pShowWaitForm As Boolean = True, Optional pSkipAccessControl As Boolean = False) As Form
        ''' <summary>
        ''' Here the skip flag is pSkipAuthorization and comes before pSingleInstance, the reverse
        ''' of OpenMdiChildInMain, so name the arguments when passing them.
        ''' </summary>
        Function OpenMdiDialogInMain(pFormType As Type, Optional pOwner As IWin32Window = Nothing, Optional pAllowUserCustomization As Boolean = True, Optional pSkipAuthorization As Boolean = False, Optional pSingleInstance As Boolean = True) As DialogResult
        Function OpenMdiDialogInMain(pForm As Form, Optional pOwner As IWin32Window = Nothing, Optional pAllowUserCustomization As Boolean = True, Optional pSkipAuthorization As Boolean = False, Optional pSingleInstance As Boolean = True) As DialogResult
        ''' <summary>
        ''' pValues is ByRef, so the callee can replace the array, and the caller sees any array it
        ''' returns; the signature matches IPVForm.FormValue.
        ''' </summary>
        Sub SetFormValue(pForm As Type, ByRef pValues() As Object, Optional pSetValue As Boolean = True)
        Sub Requery(pForm As Type)
        Sub CloseForm(pForm As Type)
        Function GetFormAccessRights(pForm As Form, pGroupName As String) As Torritix.Security.Authorization.FormAccessEnum
        ''' <summary>
        ''' The id is a Long, the same type IPVForm.GetID returns and IPVForm.GotoRec takes.
        ''' </summary>
        Function GotoRec(pForm As Type, pId As Long, Optional pParent As Form = Nothing, Optional pSuspendLayout As Boolean = False) As Form
        Sub SaveRec(pForm As Type)
        Sub RequeryJournal()
        ''' <summary>
        ''' pReportLayoutId is ByRef in each overload, so the callee can hand back the layout it
        ''' used; the third overload inserts pLanguageCode before it.
        ''' </summary>
        Function GetReport(pPrintReportParameter As PrintReportParameter, pForDesign As Boolean, pIsSubReport As Boolean, ByRef pReportLayoutId As Integer) As DevExpress.XtraReports.UI.XtraReport
        Function GetReport(pReport As TorriTixReport, pReportName As String, pForDesign As Boolean, pIsSubReport As Boolean, ByRef pReportLayoutId As Integer, pReportParameter As ReportParameter) As DevExpress.XtraReports.UI.XtraReport
        Function GetReport(pReport As TorriTixReport, pReportName As String, pForDesign As Boolean, pIsSubReport As Boolean, pLanguageCode As String, ByRef pReportLayoutId As Integer, pReportParameter As ReportParameter) As DevExpress.XtraReports.UI.XtraReport

        Sub ResetAgriaCheckInterval()
        ''' <summary>
        ''' The checks that find something to show return AlertInfo subclasses, two as lists, and
        ''' the others are Subs with no result.
        ''' </summary>
        Function LookForLabResults() As LabAlertInfo
        Sub LookForImageDiagnosticsResults()
        Sub LookForLicensingRequests()
        Sub LookForStatisticsAndAnalysis()
        Function LookForAgriaAnswersFromWs002() As InsuranceAlertInfo
        Sub SendGovernmentalReports()
        Function LookForGatewayWebserviceAnswers() As List(Of GatewayAlertInfo)
        Sub LookForMedicineUpdates()
        Function LookForWebServiceUpdates() As List(Of LabAlertInfo)
        Sub LookForDbIndexUpdates()
        Sub LookForPDFFormUpdates()
        Sub LookForDiagnosisRegistryUpdates()
        Sub SendDiagnosesStatistics()
        Sub LookForReportUpdates()
        Function LookForPaymentServicePayments() As ImportPaymentAlertInfo

    End Interface

    ''' <summary>A message the main window shows in its alert after a background check.</summary>
    Public MustInherit Class AlertInfo
        ''' <summary>
        ''' Message is the only data most alerts carry, so the subclass type alone tells which kind
        ''' of check produced it.
        ''' </summary>
        Public Property Message As String
    End Class

    Public Class LabAlertInfo
        Inherits AlertInfo
    End Class

    Public Class InsuranceAlertInfo
        Inherits AlertInfo
    End Class

    Public Class GatewayAlertInfo
        Inherits AlertInfo
    End Class

    Public Class ImportPaymentAlertInfo
        Inherits AlertInfo
        ''' <summary>
        ''' Nullable, so an alert may carry no import batch.
        ''' </summary>
        Public Property ImportBatchID As Integer?
    End Class

    ''' <summary>The reports of the program.</summary>
    Public Enum TorriTixReport
        ''' <summary>
        ''' The explicit values keep each report's number fixed if members are reordered.
        ''' </summary>
        VarBill = 0
        VarReminder = 1
        VarReminderFooter = 2
    End Enum

    ''' <summary>What a report prints: the base of the report parameter classes.</summary>
    Public Class ReportParameter
        Public Property ReportTitle As String
        Public Property HeaderType As Integer
        ''' <summary>
        ''' Nothing means no department was given for the header and footer layout.
        ''' </summary>
        Public Property DepartmentIdForHeaderFooterLayout As Integer?
    End Class

    ''' <summary>A report to print or preview, with its parameter, the form that asks and the e-mail addresses for sending it.</summary>
    Public Class PrintReportParameter
        Public Property Report As TorriTixReport
        Public Property ReportParameter As ReportParameter
        Public Property CallingForm As Form
        ''' <summary>
        ''' The receiver is an Object while the sender is a String, so the receiver can hold a value
        ''' other than a single address text.
        ''' </summary>
        Public Property EmailReceiverAddress As Object
        Public Property EmailSenderAddress As String
    End Class

End Namespace

Namespace Torritix.Security.Authorization

    ''' <summary>A user's right to a form (the ProtectionLevel enum values: -2 no access, 1 read only, 3 full access; 0 is no right chosen).</summary>
    Public Enum FormAccessEnum
        ''' <summary>
        ''' Value 0 has no member here, so a 0 converts to the enum without error but matches no
        ''' name.
        ''' </summary>
        NoDefault = -1
        NoAccess = -2
        ViewOnly = 1
        FullAccess = 3
        ''' <summary>
        ''' These two names share values with ViewOnly and FullAccess, so FormAccessEnum.ViewOnly =
        ''' FormAccessEnum.HasReadWriteOnlyAccess is True, and ToString of 1 or 3 may give either
        ''' name.
        ''' </summary>
        HasReadWriteOnlyAccess = 1
        HasFullAccess = 3
    End Enum

End Namespace

Namespace Torritix.Communication.Oyatel

    ''' <summary>The Oyatel telephony authorization of the signed-in user (OAuth access token).</summary>
    Public Class Authorize
        ''' <summary>
        ''' The lower-case name is the field name used in an OAuth 2.0 token response.
        ''' </summary>
        Public Property access_token As String
    End Class

End Namespace

Namespace Torritix.Common.Bll

    ''' <summary>A form the user had open when the program closed: which form, from which assembly, on which record.</summary>
    Public Class FormState
        ''' <summary>
        ''' FormType and AssemblyName are strings, so the form is named and not referenced.
        ''' </summary>
        Public Property FormType As String
        Public Property AssemblyName As String
        ''' <summary>
        ''' Nothing when the form showed no record.
        ''' </summary>
        Public Property RecordID As Integer?
        ''' <summary>
        ''' Each saved state carries the user and department it belongs to.
        ''' </summary>
        Public Property UserID As Integer
        Public Property DepartmentID As Integer
    End Class

End Namespace

Namespace Torritix.Common.Bll

    ''' <summary>A form the main window can drive: show a record, read it again, save it, close it, pass values to it.</summary>
    Public Interface IPVForm
        ''' <summary>
        ''' GetID returns the current record's id as a Long, the type GotoRec takes back.
        ''' </summary>
        Function GetID() As Long
        Sub GotoRec(pId As Long)
        Sub Requery()
        Sub SaveRec()
        Sub CloseForm()
        ''' <summary>
        ''' Called without pSetValue, it passes True; the parameters match the handler's
        ''' SetFormValue, so that call can hand its ByRef array straight on.
        ''' </summary>
        Sub FormValue(ByRef pValues() As Object, Optional pSetValue As Boolean = True)
    End Interface

End Namespace
