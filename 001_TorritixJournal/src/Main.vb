' Holds the state of the main ribbon window, which is also the MDI parent. Child forms reach it
' through iMDIParent, and it relays changes to them as events: patient records, bills, tasks,
' prices, customers, visits, inventory and hospitalisation plans. The rest is ribbon items, timers
' and background workers, phone and booking service objects, counters and flags for alerts and
' wait forms, and Win32 message constants with the native window functions used alongside them.
' Because it implements IMessageFilter, it can see window messages before they are dispatched,
' which is where the message constants belong.
#Region "Imports"
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Text
Imports CommonBll
Imports CommonBll.Extensions
Imports CommonBll.SettingsModules.Common
Imports Torritix.AppConfig
Imports Torritix.Utility
Imports Torritix.Common
Imports Torritix.Common.Bll
Imports Torritix.Common.Bll.Base
Imports Torritix.Common.Bll.Misc
Imports Torritix.Common.DevTypes
Imports Torritix.Data
Imports Torritix.Interop
Imports Torritix.Logging
Imports Torritix.Security
Imports Torritix.Utility.Sql
Imports Torritix.Utility.Search
Imports Torritix.AutoUpdater
Imports Torritix.Referrals
Imports Torritix.Common.Imaging
Imports Torritix.LicencePricing
Imports Torritix.Roster
Imports Torritix.Communication.Reminders
Imports Lanbetix.Practice
Imports System.Workflow.Activities
Imports Torritix.Binaries
Imports Lanbetix.Common
Imports Torritix.DBUpgradeSMO
Imports Torritix.Printing
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars.Ribbon

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Main
	Inherits RibbonForm
	Implements iMDIParent, iMenuProvider, IMessageFilter

#Region " Fields "

	''' <summary>
	''' Starts False, like every Boolean field here, until code sets it.
	''' </summary>
	Private mIsSegmentationDesignMode As Boolean

#End Region


#Region " Declarations "

	''' <summary>
	''' Not bound to iMDIParent, so only code holding a Main reference can subscribe to it; a
	''' handler added through the interface never sees it.
	''' </summary>
	Public Shadows Event BackgroundWorkerProgressUpdated As BackgroundWorkerProgressUpdatedEventHandler

	'Patient Record
	Public Shadows Event HospitalisationPlanWasUpdated As iMDIParent.HospitalisationPlanWasUpdatedEventHandler Implements iMDIParent.HospitalisationPlanWasUpdated
	''' <summary>
	''' Shadows hides any same-named member inherited from RibbonForm, and Implements binds this
	''' event to the interface event, so handlers added through an iMDIParent reference run when
	''' Main raises it.
	''' </summary>
	Public Shadows Event HospitalisationPlanWasCreated As iMDIParent.HospitalisationPlanWasCreatedEventHandler Implements iMDIParent.HospitalisationPlanWasCreated
	''' <summary>
	''' As with every Implements-bound event here, raising it with no subscribers does nothing, so
	''' senders need no null check.
	''' </summary>
	Public Shadows Event EOCRatesWereUpdated As iMDIParent.EOCRatesWereUpdatedEventHandler Implements iMDIParent.EOCRatesWereUpdated
	'CustomerEdit
	Public Shadows Event CustomerChanged As iMDIParent.CustomerChangedEventHandler Implements iMDIParent.CustomerChanged
	'Appointments
	Public Shadows Event AppointmentReminderDeleted As iMDIParent.AppointmentReminderDeletedEventHandler Implements iMDIParent.AppointmentReminderDeleted
	Public Shadows Event AppointmentReminderUpdated As iMDIParent.AppointmentReminderUpdatedEventHandler Implements iMDIParent.AppointmentReminderUpdated
	Public Shadows Event PatientRecordSchemaWasUpdated As iMDIParent.PatientRecordSchemaWasUpdatedEventHandler Implements iMDIParent.PatientRecordSchemaWasUpdated
	Public Shadows Event PatientRecordListUpdated As iMDIParent.PatientRecordListUpdatedEventHandler Implements iMDIParent.PatientRecordListUpdated
	Public Shadows Event PatientRecordWasUpdated As iMDIParent.PatientRecordWasUpdatedEventHandler Implements iMDIParent.PatientRecordWasUpdated
	Public Shadows Event TaskListWasUpdated As iMDIParent.TaskListWasUpdatedEventHandler Implements iMDIParent.TaskListWasUpdated
	Public Shadows Event BillListWasUpdated As iMDIParent.BillListWasUpdatedEventHandler Implements iMDIParent.BillListWasUpdated
	''' <summary>
	''' Stays Nothing until assigned, so any use must come after that assignment.
	''' </summary>
	Private vBookingService As BookingService

#End Region

#Region " Properties "

	''' <summary>
	''' DoWork of a BackgroundWorker runs on a thread-pool thread; ProgressChanged and
	''' RunWorkerCompleted return to the creating thread's synchronisation context, so ribbon
	''' updates belong in those handlers.
	''' </summary>
	Private m_ArchiveChangelogWorker As BackgroundWorker

	Public Shadows Event JournalPricesWereUpdated As iMDIParent.JournalPricesWereUpdatedEventHandler Implements iMDIParent.JournalPricesWereUpdated
	Public Shadows Event CachedPricesCleared As iMDIParent.CachedPricesClearedEventHandler Implements iMDIParent.CachedPricesCleared
	'This event is raised when basic business rules are updated.
	Public Shadows Event BusinessRulesWereUpdated As iMDIParent.BusinessRulesWereUpdatedEventHandler Implements iMDIParent.BusinessRulesWereUpdated

	'This event is raised when a the listed form is closed.
	Public Shadows Event FormCloseRegistered As iMDIParent.FormCloseRegisteredEventHandler Implements iMDIParent.FormCloseRegistered

	''' <summary>
	''' Interface-bound like the patient record events, so inventory forms can listen without a
	''' reference to Main itself.
	''' </summary>
	Public Shadows Event UpdateInventoryData As iMDIParent.UpdateInventoryDataEventHandler Implements iMDIParent.UpdateInventoryData
	Public Shadows Event MassTreatmentCompleted As iMDIParent.MassTreatmentCompletedEventHandler Implements iMDIParent.MassTreatmentCompleted
	Public Shadows Event AnimalUpdated As iMDIParent.AnimalUpdatedEventHandler Implements iMDIParent.AnimalUpdated

	Public Shadows Event VisitUpdated As iMDIParent.VisitChangedEventHandler Implements iMDIParent.VisitUpdated
	Public Shadows Event CustomerUpdated As iMDIParent.CustomerUpdatedEventHandler Implements iMDIParent.CustomerUpdated

	''' <summary>
	''' Raised through the same interface binding, so listeners subscribe via iMDIParent like the
	''' other child-form events.
	''' </summary>
	Public Shadows Event MedicalRecordFormClosing As iMDIParent.MedicalRecordFormClosingEventHandler Implements iMDIParent.MedicalRecordFormClosing

#End Region

#Region " Windows Form Designer generated code "

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

#End Region

#Region " Ribbon "

	''' <summary>
	''' WithEvents lets Handles clauses attach to this component; assigning a new instance detaches
	''' those handlers from the old one and reattaches them.
	''' </summary>
	Friend WithEvents AutoUpdaterComponent As Torritix.AutoUpdater.AutoUpdater
	Friend WithEvents BarStaticItemDownloadInProgress As DevExpress.XtraBars.BarStaticItem
	Friend WithEvents BarButtonItemSpeedLogins As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents RibbonPageGroupPreferences As DevExpress.XtraBars.Ribbon.RibbonPageGroup
	Friend WithEvents BarButtonItemTalroZo As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarButtonItemZenlarel As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents TimerAutoLogout As Timer
	Friend WithEvents BarButtonItemSegmentationDesigner As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents RibbonPageGroupSegmentation As DevExpress.XtraBars.Ribbon.RibbonPageGroup
	Friend WithEvents BarButtonItemLicenseRestrictionPackage As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarButtonItemLanbetixShop As DevExpress.XtraBars.BarButtonItem
	''' <summary>
	''' The bar item holds the value while the repository item below supplies the marquee editor it
	''' draws with; both are needed for the bar to show progress.
	''' </summary>
	Friend WithEvents BarEditItemMarquee As DevExpress.XtraBars.BarEditItem
	Friend WithEvents RepositoryItemMarqueeProgressBar1 As DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar
	Friend WithEvents BarButtonItemPracticeAppointments As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarButtonItemVisitAppointmentsSearch As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents RibbonPageGroupPracticeAppointments As DevExpress.XtraBars.Ribbon.RibbonPageGroup
	Friend WithEvents BarButtonItemPracticeInternetSync As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents RibbonPageGroupPracticeFarmLog As DevExpress.XtraBars.Ribbon.RibbonPageGroup
	Friend WithEvents BarButtonItemPracticeFarmLog As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents RibbonPageGroupPracticeVisit As DevExpress.XtraBars.Ribbon.RibbonPageGroup
	Friend WithEvents BarButtonItemVisit As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarButtonItemVisitSearch As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents RibbonPageGroupPracticePhoneSync As DevExpress.XtraBars.Ribbon.RibbonPageGroup
	Friend WithEvents BarButtonItemPracticeMobileSync As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarButtonItemVisitOverview As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarButtonItemSqlWizard As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarButtonItemStorageTree As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarButtonItemStockItem As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarStaticItemLicense As DevExpress.XtraBars.BarStaticItem
	Friend WithEvents BarButtonItemSuppliers As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents RibbonPageGroupInventoryProcure As DevExpress.XtraBars.Ribbon.RibbonPageGroup
	Friend WithEvents BarButtonItemPurcahseOrder As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarButtonItemLablinkAdministration As DevExpress.XtraBars.BarButtonItem
	''' <summary>
	''' A DockPanel shows its content through its ControlContainer, which hosts the customer side
	''' panel control declared two lines below.
	''' </summary>
	Friend WithEvents DockPanelCustomerSearch As DevExpress.XtraBars.Docking.DockPanel
	Friend WithEvents ControlContainer1 As DevExpress.XtraBars.Docking.ControlContainer
	Friend WithEvents CustomerSidePanelUC1 As Torritix.Customers.CustomerSidePanelUC
	Friend WithEvents BarButtonItemInventoryImportWizard As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarButtonItemBusinessRules As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarButtonItemInventory As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarButtonItemInventoryItemsReceiveForm As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarButtonItemInventoryUnit As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarButtonItemInventoryStockCount As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarStaticItemChangelogArchive As DevExpress.XtraBars.BarStaticItem
	Friend WithEvents BarButtonItemInventoryAssemblyDisassemblyWizard As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarStaticItemIndexing As DevExpress.XtraBars.BarStaticItem
	Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarButtonItem4 As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarStaticItemOyatel As DevExpress.XtraBars.BarStaticItem
	Friend WithEvents BarButtonItemObservations As DevExpress.XtraBars.BarButtonItem

	Friend WithEvents BarButtonItemSetupStartInventory As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents RibbonPageGroupInventorySetup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
	Friend WithEvents BarButtonItemPriceHeadlines As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents RibbonPageGroupInventoryAdmin As DevExpress.XtraBars.Ribbon.RibbonPageGroup
	Friend WithEvents RibbonPageGroupInventory As DevExpress.XtraBars.Ribbon.RibbonPageGroup

	Friend WithEvents BarButtonItemSetupInventory As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarButtonItemConfigure As DevExpress.XtraBars.BarButtonItem
	''' <summary>
	''' A link container holds links to other bar items, so one entry can group several commands in
	''' the ribbon.
	''' </summary>
	Friend WithEvents BarLinkContainerItemMdiChildren As DevExpress.XtraBars.BarLinkContainerItem
	Friend WithEvents BarButtonItemResetQuickAccessBar As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarStaticItemPrintingNotice As DevExpress.XtraBars.BarStaticItem
	Friend WithEvents BarButtonItemNewAssembly As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarButtonItemNewDisassembly As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarButtonItemMedAdminPricing As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarButtonItemVetCTAccount As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarButtonItemQuickSearchLog As DevExpress.XtraBars.BarButtonItem

	''' <summary>
	''' Pairs with the progress bar repository item below in the same way the marquee item pairs
	''' with its editor.
	''' </summary>
	Friend WithEvents BarEditItemDownloadProgress As DevExpress.XtraBars.BarEditItem
	Friend WithEvents RepositoryItemDownloadProgressBar As DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
	Friend WithEvents BarButtonItemMerge As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarButtonItemPrintMedicineLabels As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarStaticItemZisson As DevExpress.XtraBars.BarStaticItem
	Friend WithEvents BarButtonItemSummonsHistory As DevExpress.XtraBars.BarButtonItem
	''' <summary>
	''' DevExpress fills this item at run time with the open MDI child windows, so no code has to
	''' keep that list in step.
	''' </summary>
	Friend WithEvents BarMdiChildrenListItem1 As DevExpress.XtraBars.BarMdiChildrenListItem
	Friend WithEvents BarButtonItem6 As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarButtonItemTelemedicine As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarButtonItemMacroEditor As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarButtonItemImportPayments As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarButtonItemVisitOld As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarButtonItemCustomKnowledgeBase As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarButtonItemCashRegisters As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarStaticItemProfiler As DevExpress.XtraBars.BarStaticItem
	Friend WithEvents BarButtonItemAnonymize As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents BarButtonItemCreateHospitalisationPlanTemplate As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents RibbonPageGroupTemplates As DevExpress.XtraBars.Ribbon.RibbonPageGroup
	Friend WithEvents BarStaticItemExportingNotice As DevExpress.XtraBars.BarStaticItem
	Friend WithEvents BarButtonItemReceiptInvoiceExport As DevExpress.XtraBars.BarButtonItem
	''' <summary>
	''' Declared WithEvents like the ribbon items, so browser events can be handled with Handles
	''' clauses.
	''' </summary>
	Friend WithEvents WebBrowserSurveyUC As Torritix.Browser.WebBrowserUC
	Friend WithEvents BarButtonItemReceiptExport As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
	Friend WithEvents BarButtonConsentsSearch As BarButtonItem
	Friend WithEvents BarButtonItemConsentDesigner As BarButtonItem
#End Region



#Region " Fields "
	''' <summary>
	''' Nullable, so Nothing means no value has been set yet, as distinct from False.
	''' </summary>
	Private m_RibbonSizeProperty As Boolean?
	''' <summary>
	''' Holds a Type, not a form instance, so any dialog has to be created from it before it can be
	''' shown.
	''' </summary>
	Private m_InstallationDialog As Type

	Private m_AlertType As iMDIParent.AlertTypeEnums
	Private m_PinAlert As Boolean

	''' <summary>
	''' Starts False until code sets it.
	''' </summary>
	Private AllowShowDisplay As Boolean
	''' <summary>
	''' Not WithEvents, so its Tick handler has to be attached with AddHandler; a WinForms timer
	''' raises Tick on the UI thread.
	''' </summary>
	Private WebServiceTimer As System.Windows.Forms.Timer
	''' <summary>
	''' Keyed by form, so each form has at most one status bar item; Dictionary.Add throws on a
	''' duplicate key, and the field is Nothing until a dictionary is created.
	''' </summary>
	Private m_StatusMessages As Dictionary(Of Form, BarStaticItem)

#End Region

#Region "Declaration"

	''' <summary>
	''' Public, so other code can read or replace the instance directly.
	''' </summary>
	Public o_authorize As Communication.Oyatel.Authorize
	Private o_streamingEvents As Communication.Oyatel.StreamingEvents
	Private o_userid As String


	''' <summary>
	''' Nothing until a data context is assigned to it.
	''' </summary>
	Private m_DbContext As TorriTixDataContext

	''' <summary>
	''' Public like the callback below, so both Zisson objects can be reached from outside the form.
	''' </summary>
	Public z_connect As Communication.Zisson.ZissonJoin
	Public z_callback As Communication.Zisson.ZissonCallBack


#End Region


	Private m_SearchResultVCard As YellowPages.VCard
	Private m_PhoneNumber As String
	Private m_AlertPosition As Enums.ScreenPositions
	Private RememberedAlertPosition As Drawing.Point
	Private m_AlertCounts As Integer
	Private mAlertForm As Form
	''' <summary>
	''' An Integer starting at 0.
	''' </summary>
	Private m_WaitFormCount As Integer
	''' <summary>
	''' Nullable, so Nothing is a state separate from every LoadWaitMessageType value.
	''' </summary>
	Private WaitFormType As Enums.LoadWaitMessageType?
	''' <summary>
	''' Nothing until a list is created.
	''' </summary>
	Private m_BarItemList As List(Of BarItemWithHitCount)

	''' <summary>
	''' Name of the control in design mode
	''' </summary>
	Private mDesignModeControlName As String

	''' <summary>
	''' Each of these four expanded flags starts False.
	''' </summary>
	Private m_PatientRecordListExpanded As Boolean
	Private m_TaskListExpanded As Boolean
	Private m_BillListExpanded As Boolean
	Private m_CustomerSearchExpanded As Boolean

	Private Countdown As Integer

	''' <summary>
	''' Win32 message sent to an MDI client window to activate a child. wParam is a child handle; an
	''' lParam of zero moves to the next child and nonzero to the previous one.
	''' </summary>
	Public Const WM_MDINEXT As Int32 = &H224

	''' <summary>
	''' Not WithEvents, so DoWork and RunWorkerCompleted must be wired with AddHandler before
	''' RunWorkerAsync is called.
	''' </summary>
	Private BackgroundWorkerTaskAlerts As BackgroundWorker

	Private TaskCheckTimer As Timer

	Private mDasboard As Dashboard.StartControl

	''' <summary>
	''' Bound to iMDIParent like the other plan events, so plan editors can listen through the
	''' interface.
	''' </summary>
	Public Shadows Event HospitalisationPlanItemsUpdated As iMDIParent.HospitalisationPlanItemsUpdatedEventHandler Implements iMDIParent.HospitalisationPlanItemsUpdated

	'This field holds the total number of documents that has been sent to the printer
	Private PrintDocumentCount As Integer


	''' <summary>
	''' The system command arrives in wParam of this message, and Windows uses the low four bits of
	''' that value internally, so comparisons with SC_CLOSE or SC_RESTORE should mask with
	''' &amp;HFFF0.
	''' </summary>
	Private Const WM_SYSCOMMAND As Integer = &H112
	Private Const SC_CLOSE As Int32 = &HF060 '61536
	Private Const SC_RESTORE As Int32 = &HF120 '61728
	''' <summary>
	''' Unlike WM_SYSCOMMAND with SC_CLOSE, this message goes straight to the window procedure and
	''' does not come from the system menu.
	''' </summary>
	Private Const WM_CLOSE As Int32 = &H10

#Region " Native methods "

	''' <summary>
	''' Locks the interactive session; the call returns nonzero on success.
	''' </summary>
	Private Declare Function LockWorkStation Lib "user32.dll" () As Long

	''' <summary>
	''' Alias "#60" binds by export ordinal, not by name, so the function reached depends on that
	''' ordinal in shell32.
	''' </summary>
	Private Declare Function ShutDownDialog Lib "shell32" Alias "#60" (ByVal [any] As Integer) As Long

	''' <summary>
	''' SendMessage is synchronous and returns only after the target window has processed the
	''' message. SuppressUnmanagedCodeSecurity skips the runtime security stack walk on each call.
	''' </summary>
	<DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto)>
	<System.Security.SuppressUnmanagedCodeSecurity()>
	Protected Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
	End Function

	''' <summary>
	''' Calls the delegate once for each top-level window and stops when the callback returns zero;
	''' lParam is passed through to every call unchanged.
	''' </summary>
	Public Declare Function EnumWindows Lib "user32" (ByVal callback As EnumWindowsCallback, ByVal lParam As Integer) As Integer

	''' <summary>
	''' May return IntPtr.Zero, for example while window activation is changing, so callers must
	''' check for it before using the handle.
	''' </summary>
	<DllImport("user32.dll", EntryPoint:="GetForegroundWindow", SetLastError:=True)>
	Private Shared Function GetForegroundWindow() As IntPtr
	End Function

	''' <summary>
	''' Returns the thread id and writes the owning process id into processId; comparing that with
	''' the current process id shows whether a window belongs to this application.
	''' </summary>
	<DllImport("user32.dll", EntryPoint:="GetWindowThreadProcessId", CharSet:=CharSet.Auto, SetLastError:=True)>
	Private Shared Function GetWindowThreadProcessId(ByVal handle As IntPtr, ByRef processId As Integer) As Integer
	End Function

	''' <summary>
	''' Copies at most buflen characters, including the terminator, into buffer, so the
	''' StringBuilder capacity must be at least buflen; it returns 0 on failure.
	''' </summary>
	<DllImport("user32.dll", EntryPoint:="GetClassName")>
	Private Shared Function GetClassName(ByVal hWnd As IntPtr, ByVal buffer As StringBuilder, ByVal buflen As Integer) As Integer
	End Function

	''' <summary>
	''' Either argument may be Nothing to match any value, and the call returns IntPtr.Zero when no
	''' window matches. With no CharSet given, the ANSI entry point is used.
	''' </summary>
	<DllImport("user32.dll", EntryPoint:="FindWindow")>
	Private Shared Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
	End Function

#End Region

End Class
