' Handles every click on the main window's ribbon. Each click either opens a form or runs one
' action, chosen by the clicked item's Tag string, and then usually brings the matching ribbon
' page to the front. Before dispatching, the handler works out the name of the ribbon page group
' that holds the item and passes it to MainHandler.OpenSingleInstance with the form type. A few
' tags do more than open a form: one restarts the application with a new database connection, one
' builds the parameters for database backup, and one asks for a password. A Finally block always
' closes the wait form, clears the link's click count and restores the cursor, so branches can
' leave early or fail without leaving the window busy.
Imports System.Configuration.Install
Imports Torritix.Allianz
Imports Torritix.Allianz.Gateway.Template
Imports Torritix.AppConfig
Imports Torritix.AutoUpdater
Imports Torritix.Backup
Imports Torritix.Backup.Maintenance
Imports Torritix.Browser
Imports Torritix.Common.Bll
Imports Torritix.Common.Bll.CommonSystem
Imports Torritix.Common.Bll.SystemLib
Imports Torritix.Common.Bll.UIStatus
Imports Torritix.Common.Interop
Imports Torritix.Common.Resources
Imports Torritix.Common.SqlSmo
Imports Torritix.Common.StdLib
Imports Torritix.Communication.Gateway
Imports Torritix.Communication.Injection
Imports Torritix.Communication.MailMerge
Imports Torritix.Communication.Oyatel
Imports Torritix.Communication.Reminders
Imports Torritix.Communication.Zisson
Imports Torritix.ConsistencCheck.Gateway.Template
Imports Torritix.Controls
Imports Torritix.Controls.Extensions
Imports Torritix.Controls.ToolbarActions
Imports Torritix.Customers
Imports Torritix.DBUpgradeSMO
Imports Torritix.Economics
Imports Torritix.ImageDiagnostics.ExpertOpinion.UI
Imports Torritix.Inventory
Imports Torritix.Laboratory.UI
Imports Torritix.Logging
Imports Torritix.PatientBilling
Imports Torritix.PatientRecord
Imports Torritix.PatientVisit
Imports Torritix.Practice
Imports Torritix.Reporter
Imports Torritix.SmallAnimalRadiology.UI
Imports Torritix.Utility
Imports Torritix.Utility.Sql
Imports Lanbetix.Exporter
Imports Lanbetix.Sql.BasicSync.Api
Imports Lanbetix.Sql.MergeAndRecover

Partial Public Class Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements iMDIParent, iMenuProvider, IMessageFilter

    ''' <summary>
    ''' Runs for every ItemClick on RibbonControl, including links shown outside the ribbon pages.
    ''' When a click is the second or later in a multi-click sequence, it only resets the count.
    ''' Otherwise it dispatches on e.Item.Tag and then resumes the ribbon's and the form's layout.
    ''' </summary>
    Private Sub RibbonControl_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles RibbonControl.ItemClick
        Dim Minimized = Ribbon.Minimized
        ' A link whose ClickCount is above 1 is taken as a repeated click on the same link. That
        ' click is swallowed, so a double click opens a form once, not twice. This path skips both
        ' the dispatch and the layout resume at the end of the method.
        If e.Link IsNot Nothing AndAlso e.Link.ClickCount > 1 Then
            ' Resetting to 0 lets the next click on this link count as a first click and reach the
            ' dispatch below.
            e.Link.ClickCount = 0
        Else
            ' Called for every single click, before the Tag check, so items without a Tag are
            ' still passed to it.
            CatchClickedRibbonItem(e.Item)

            ' An item with no Tag does nothing more here. Only the layout resume below runs for
            ' it.
            If e.Item.Tag IsNot Nothing Then
                ' grouped holds the Name of the ribbon page group that contains the clicked link
                ' and is passed to OpenSingleInstance. A link elsewhere (the command search's
                ' results) gets the group that holds the item on the ribbon, empty when none does.
                Dim grouped = String.Empty
                ' A link placed in a ribbon page group has a RibbonPageGroupItemLinkCollection as
                ' its LinkedObject. The group's Name is read straight from that collection. Any
                ' other link falls through to the lookup in the Else branch.
                If e.Link IsNot Nothing AndAlso TypeOf e.Link.LinkedObject Is DevExpress.XtraBars.Ribbon.RibbonPageGroupItemLinkCollection Then
                    grouped = TryCast(e.Link.LinkedObject, DevExpress.XtraBars.Ribbon.RibbonPageGroupItemLinkCollection).PageGroup.Name
                Else
                    ' For a link that is not held in a page group, the group name comes from
                    ' Security.Authorization.GroupHolding, which gets the item itself rather than
                    ' the link.
                    grouped = Security.Authorization.GroupHolding(e.Item)
                End If
                ' Only a NullReferenceException is caught, and it is dropped silently. The handler
                ' then moves on to Finally and the layout resume as if the branch had finished.
                ' Any other exception type runs Finally and then leaves the method, so
                ' Ribbon.ResumeLayout and ResumeLayout at the end are not reached.
                Try
                    ' Tags are compared as exact strings. A tag that is not a string goes through
                    ' ToString, so an object tag whose type keeps the default Object.ToString
                    ' yields its full type name. That is how the
                    ' "Torritix.Data.tbl_UserAccountClient" case below is reached, and renaming or
                    ' moving that type stops it matching. Most branches open a form through
                    ' MainHandler.OpenSingleInstance and then select the ribbon page that owns it.
                    ' A few select the page first, keep the current page, or leave it unchanged.
                    Select Case e.Item.Tag.ToString()
                        ' The four calls whose fourth argument is True are MedicalRecord,
                        ' MacroEditor, LabelPrintForm and MedicineLabelPrintForm. Every other
                        ' three-flag call here passes False in that position.
                        Case "MedicalRecord"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(MedicalRecord), grouped, False, True, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical

                        ' Opens the same form type as the "MedicalRecord" tag, but passes the
                        ' fixed group name "RibbonPageGroupMedicalSettings" instead of the clicked
                        ' link's group.
                        Case "MacroEditor"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(MedicalRecord), "RibbonPageGroupMedicalSettings", False, True, False)
                            ' IsMacroEditor is set before StartMacroDesigner is called, so the
                            ' designer starts on a form already flagged as the macro editor.
                            ' DirectCast throws if OpenSingleInstance returns a form of another
                            ' type.
                            DirectCast(openedForm, MedicalRecord).IsMacroEditor = True
                            DirectCast(openedForm, MedicalRecord).StartMacroDesigner()
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical


                        ' The tags from here to "DiagnosisForm" all follow the same pattern: open
                        ' the form with the link's group and show the Medical page.
                        Case "ReferralSearchForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Torritix.Referrals.ReferralSearchForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical

                        Case "JournalSearchForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(JournalSearchForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical

                        Case "PrescriptionForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(PrescriptionForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical

                        Case "LabelPrintForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(LabelPrintForm), grouped, False, True, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical

                        Case "MedicineLabelPrintForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(TorriTix.Medicine.LabelPrintMedicine), grouped, False, True, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical

                        Case "MedicineRegistryForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(TorriTix.Medicine.MedicineRegistryForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical

                        Case "AdministrationPricingForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(TorriTix.Medicine.AdministrationPricingForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical
                        Case "WebServiceForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Webservice.WebServiceForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical
                        Case "LabOverviewForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(LabOverviewForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical
                        Case "RadExaminationsForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(RadExaminationsForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical
                        Case "SampleAreaForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(SampleAreaForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical
                        Case "MedicalRecordStructureAdministration"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(MedicalRecordStructureAdministration), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical
                        Case "PdfTemplatesForm"

                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Attachments.PdfTemplatesForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical
                        Case "JournalStandardTextForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(JournalStandardTextForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical
                        Case "DiagnosisForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Torritix.Diagnostics.DiagnosisForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical

                        ' Although it sits among the medical tags, this branch selects the
                        ' Customer page, as "AnimalStatusForm" does below.
                        Case "AnimalMetaIconsEditor"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(AnimalMetaIconsEditor), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageCustomer

                        Case "JournalStatusForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(JournalStatusForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical

                        Case "AnimalStatusForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Torritix.Animals.AnimalStatusForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageCustomer
                        Case "StandardTextsForm"
                            ' This call passes an empty group name in place of grouped. So do
                            ' InternetLogForm, QuickSearchLogForm and BusinessAnalyticsForm.
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Torritix.RichTextMedicalAttachments.StandardTextsForm), "", False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical
                        Case "UnitsForm"
                            ' Here the page is selected before the form is opened, the reverse of
                            ' most branches. ExtraModuleForm and most of the settings tags below
                            ' use the same order.
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(UnitsForm), grouped, False, False, False)
                        Case "LabAdministration"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Laboratory.UI.LabAdministration), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical
                        Case "LabAdministrationForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(LabAdministrationForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical
                        Case "CreateAccountForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(ImageDiagnostics.ExpertOpinion.UI.CreateAccountForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical
                        Case "RadModalityForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(RadModalityForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical
                        Case "StablesAndBoxesForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Torritix.Hospitalisation.UI.WinForm.StablesAndBoxesForm), grouped, False, False, False)
                            ' The stables and boxes form is the only form this handler maximizes
                            ' after opening it.
                            openedForm.WindowState = FormWindowState.Maximized
                            Me.Ribbon.SelectedPage = Me.RibbonPageHospitality
                        Case "StandardIntervalsForm"
                            ' The four hospitalisation forms and the survey editor all show the
                            ' Hospitality page.
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Torritix.Hospitalisation.UI.WinForm.StandardIntervalsForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageHospitality
                        Case "WorklistForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Torritix.Hospitalisation.UI.WinForm.WorklistForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageHospitality
                        Case "HospitalisationTemplateForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Hospitalisation.UI.WinForm.HospitalisationTemplateForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageHospitality
                        Case "SurveyEditorForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Torritix.Survey.SurveyEditorForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageHospitality
                        ' The customer, reminder, messaging and animal register tags from here to
                        ' "ContactTypeForm" all show the Customer page.
                        Case "CustomerForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(CustomerForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageCustomer
                        Case "CustomerAndAnimalSearch"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(CustomerSearch), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageCustomer
                        Case "AddressForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(AddressForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageCustomer
                        Case "InsuranceCompanyForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(InsuranceCompanyForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageCustomer
                        Case "ReminderPrintForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(ReminderSendAndPrintForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageCustomer
                        Case "ReminderHistoryForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(ReminderHistoryForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageCustomer
                        Case "ReminderSurveysForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(ReminderSurveysForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageCustomer
                        Case "ReminderTypeForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(ReminderTypeForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageCustomer
                        Case "ReminderSearchForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(ReminderSearchForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageCustomer
                        Case "ReminderLetterForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(ReminderLetterForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageCustomer
                        Case "ReminderForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(ReminderForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageCustomer
                        Case "SendEmailForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(SendEmailForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageCustomer
                        Case "SendSmsForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(SendSmsForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageCustomer
                        Case "TransferIDBaseForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(TransferIDBaseForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageCustomer
                        Case "AnimalSpeciesForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(AnimalSpeciesForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageCustomer
                        Case "AnimalBreedForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(AnimalBreedForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageCustomer
                        Case "AnimalColorForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(AnimalColorForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageCustomer
                        Case "AnimalInactiveForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(AnimalInactiveForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageCustomer
                        Case "ZipCodeForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(ZipCodeForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageCustomer
                        Case "CustomerTypeForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(CustomerTypeForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageCustomer
                        Case "ContactTypeForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(ContactTypeForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageCustomer
                        Case "BillingForm"
                            ' Point-of-sale billing shows the Sales page.
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Torritix.PointOfSale.UI.BillingForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageSales
                        Case "BillingSearchForm"
                            ' The mode depends on the page that is showing when the click arrives,
                            ' which is read before any page change. From the Accounts page the
                            ' form is put in payment mode and Accounts stays selected. From any
                            ' other page, for example Inventory, it is put in search mode and the
                            ' Sales page is brought forward.
                            Dim openedForm As Form
                            If Me.Ribbon.SelectedPage Is Me.RibbonPageAccounts Then
                                openedForm = MainHandler.OpenSingleInstance(GetType(Torritix.PointOfSale.UI.BillingSearchForm), grouped, False, False, False)
                                ' The mode setter runs after OpenSingleInstance returns, on
                                ' whatever form instance it returned.
                                DirectCast(openedForm, Torritix.PointOfSale.UI.BillingSearchForm).SetPaymentMode()
                            Else
                                openedForm = MainHandler.OpenSingleInstance(GetType(Torritix.PointOfSale.UI.BillingSearchForm), grouped, False, False, False)
                                DirectCast(openedForm, Torritix.PointOfSale.UI.BillingSearchForm).SetSearchMode()
                                Me.Ribbon.SelectedPage = Me.RibbonPageSales
                            End If
                        Case "ImportPaymentForm"
                            ' The returned form is not needed here, so the result is discarded.
                            ' Several later branches do the same.
                            MainHandler.OpenSingleInstance(GetType(Torritix.PointOfSale.UI.ImportPaymentForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageAccounts
                        Case "PayTerminalAdminForm"
                            MainHandler.OpenSingleInstance(GetType(Torritix.PointOfSale.Payment.PayTerminalAdminForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageSales
                        Case "AccountsReceivablesForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Torritix.Economics.AccountsReceivablesForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageAccounts
                        Case "AccountsReceivablesOverdue"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Torritix.Economics.AccountsReceivablesOverdue), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageAccounts
                        Case "BillRemindSurveyForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Torritix.PointOfSale.UI.BillRemindSurveyForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageAccounts
                        Case "InvoiceGenerateForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Torritix.PointOfSale.UI.InvoiceGenerateForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageAccounts
                        Case "InvoiceCancelForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(InvoiceCancelForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageAccounts
                        Case "CashSettlementSearchForm"
                            ' The match is an exact string comparison. Only a country code of
                            ' exactly "se" opens the combined cash settlement and Z-report search.
                            ' Any other value, including an empty one, opens the plain
                            ' CashSettlementSearchForm. Both choices then show the Sales page.
                            Select Case Settings.Enterprise.CountryCode
                                Case "se"
                                    MainHandler.OpenSingleInstance(GetType(PointOfSale.Export.CashSettlementAndZReportSearchForm), grouped, False, False, False)
                                Case Else
                                    MainHandler.OpenSingleInstance(GetType(CashSettlementSearchForm), grouped, False, False, False)
                            End Select
                            Me.Ribbon.SelectedPage = Me.RibbonPageSales
                        Case "CashRegisters"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Torritix.PointOfSale.Export.CashRegisters), grouped, False, False, False)
                            ' Cash registers are opened from the sales side but show the Settings
                            ' page.
                            Me.Ribbon.SelectedPage = Me.RibbonPageSettings
                        Case "AccountBalancingForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(AccountBalancingForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageAccounts
                        Case "DailyOverviewForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(DailyOverviewForm), grouped, False, False, False)
                            ' The page is changed only when neither Sales nor Accounts is showing.
                            ' Clicking from Accounts keeps Accounts, while clicking from Booking
                            ' moves to Sales.
                            If Not Me.Ribbon.SelectedPage Is Me.RibbonPageSales AndAlso Not Me.Ribbon.SelectedPage Is Me.RibbonPageAccounts Then
                                Me.Ribbon.SelectedPage = Me.RibbonPageSales
                            End If
                        Case "EconomySearchForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(EconomySearchForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageAccounts
                        Case "AccountForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(AccountForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageAccounts
                        Case "CreditCardForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(CreditCardForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageAccounts
                        Case "ReceiptStdInfoForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(ReceiptStdInfoForm), grouped, False, False, False)
                            ' This tag opens its form and then shows the Medical page.
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical
                        Case "TaxGroupForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(TaxGroupForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageAccounts
                        Case "AccountClientAccountDeviationsForm"
                            ' The enterprise setting IsUsingNewExportForm picks between two forms
                            ' for this one tag: the export settings form when it is set, and the
                            ' deviations form otherwise. Accounts is shown in both cases.
                            If Settings.Enterprise.IsUsingNewExportForm Then
                                MainHandler.OpenSingleInstance(GetType(PointOfSale.Export.ExportSettingsForm), grouped, False, False, False)
                            Else
                                MainHandler.OpenSingleInstance(GetType(AccountClientAccountDeviationsForm), grouped, False, False, False)
                            End If
                            Me.Ribbon.SelectedPage = Me.RibbonPageAccounts
                        Case "ExportForm"
                            ' The same setting decides the "ExportForm" tag. The export search
                            ' form is used when it is set, and the older ExportForm otherwise.
                            If Settings.Enterprise.IsUsingNewExportForm Then
                                MainHandler.OpenSingleInstance(GetType(PointOfSale.Export.ExportSearchForm), grouped, False, False, False)
                            Else
                                MainHandler.OpenSingleInstance(GetType(ExportForm), grouped, False, False, False)
                            End If
                            Me.Ribbon.SelectedPage = Me.RibbonPageAccounts
                        Case "StorageTreeForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Inventory.StorageTreeForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageInventory
                        Case "ImportWizardForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Inventory.ImportWizardForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageInventory
                        Case "InventoryAssemblyDisassemblyWizard"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Inventory.AssemblyDisassemblyWizardForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageInventory
                        Case "SetupInventoryWizardForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Inventory.SetupInventoryWizardForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageInventory
                        ' Opens the receive form in initial stock setup mode and leaves the ribbon
                        ' page unchanged.
                        Case "SetupStartInventory"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Inventory.ReceiveForm), grouped, False, False, False)
                            CType(openedForm, Inventory.ReceiveForm).SetInventoryInitialSetupMode()
                        Case "InventoryDashboard"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Inventory.InventoryDashboard), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageInventory
                        Case "InventoryUnitForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Inventory.InventoryUnitForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageInventory
                        ' One item carries the "ReceiveForm" tag but is told apart by name. The
                        ' item named "BarButtonItemSetupStartInventory" gets the same setup-mode
                        ' behaviour as the "SetupStartInventory" tag and keeps the current page.
                        ' Every other item with this tag opens the receive form normally and shows
                        ' the Inventory page.
                        Case "ReceiveForm"
                            If e.Item.Name = "BarButtonItemSetupStartInventory" Then
                                Dim openedForm = MainHandler.OpenSingleInstance(GetType(Inventory.ReceiveForm), grouped, False, False, False)
                                CType(openedForm, Inventory.ReceiveForm).SetInventoryInitialSetupMode()
                            Else
                                Dim openedForm = MainHandler.OpenSingleInstance(GetType(Inventory.ReceiveForm), grouped, False, False, False)
                                Me.Ribbon.SelectedPage = Me.RibbonPageInventory
                            End If

                        Case "StockCountForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Inventory.StockCountForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageInventory
                        Case "PriceListForm"
                            ' The price list, price group, price headline and price search forms
                            ' show Sales. SaleItemPriceUpdateForm and PricePointJournalForm show
                            ' Inventory.
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Pricing.UI.WinForm.PriceListForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageSales
                        Case "CollectionJournalForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(CollectionJournalForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical
                        Case "PriceGroupForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(PriceGroupForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageSales
                        Case "PriceHeadlineForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Torritix.PointOfSale.UI.PriceHeadlineForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageSales
                        Case "SaleItemPriceUpdateForm"
                            MainHandler.OpenSingleInstance(GetType(SaleItemPriceUpdateForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageInventory
                        Case "PricePointJournalForm"
                            MainHandler.OpenSingleInstance(GetType(PricePointJournalForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageInventory
                        Case "PriceSearchForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(PointOfSale.UI.PriceSearchForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageSales
                        Case "Appointments"
                            ' Appointments is the only three-flag call whose last argument is
                            ' True.
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Roster.Appointments), grouped, False, False, True)
                            Me.Ribbon.SelectedPage = Me.RibbonPageBooking
                        Case "Administration"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Roster.Administration), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageBooking
                        ' GalleryDropDown, ResetUserSettings, SaveUserSettings and
                        ' LanguageSettings open nothing in this handler. Each only closes the wait
                        ' form at once.
                        Case "GalleryDropDown"
                            HideWaitForm()
                        Case "ResetUserSettings"
                            HideWaitForm()
                        Case "SaveUserSettings"
                            HideWaitForm()
                        Case "ApplicationSettingsForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(ControlPanel.ApplicationSettingsForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageSettings
                        Case "ConfigurationForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(ControlPanel.ConfigurationForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageSettings
                        Case "BusinessRulesForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Business.Rules.BusinessRulesForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageSettings
                        Case "ExtraModuleForm"
                            Me.Ribbon.SelectedPage = Me.RibbonPageSettings
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Torritix.PointOfSale.Payment.ExtraModuleForm), grouped, False, False, False)
                        ' Both tags log the user out, ask for a clinic database connection, and
                        ' then restart the program.
                        Case "ConnectionForm", "ConnectionLink"
                            HideWaitForm()
                            Me.Ribbon.SelectedPage = Me.RibbonPageSettings

                            ' IsShuttingDown is set before LogOut so that code checking the flag
                            ' during logout sees that the application is closing.
                            IsShuttingDown = True
                            MainHandler.LogOut(True)
                            ' The value returned by this call is not used, so the restart below
                            ' happens whatever the prompt's outcome.
                            ConfigureConnections.PromptForConnectionSucceeded(Enums.CheckDbTypeEnum.Clinic)

                            Me.Cursor = Cursors.WaitCursor
                            Application.DoEvents()
                            ' Application.Exit only asks the message loops to end and the forms to
                            ' close. It does not end the process at once, so the next line still
                            ' runs and starts a new instance of the same executable.
                            Application.Exit()
                            System.Diagnostics.Process.Start(Application.ExecutablePath)

                        Case "BackupForm"
                            Me.Ribbon.SelectedPage = Me.RibbonPageSettings

                            ' Both connection strings are read by key from My.Settings. The server
                            ' and database names for each backup entry are then parsed out of
                            ' them.
                            Dim clinicConnectionString = CStr(My.Settings("TorriTix_ClinicConnectionString"))
                            Dim binariesConnectionString = CStr(My.Settings("TorriTix_BinariesConnectionString"))

                            Dim clinicDatabaseServerName = CurrentConnectionStringHelper.ExtractServerFromConnectionString(clinicConnectionString)
                            Dim binariesDatabaseServerName = CurrentConnectionStringHelper.ExtractServerFromConnectionString(binariesConnectionString)

                            Dim clinicDatabaseName = CurrentConnectionStringHelper.ExtractDatabaseFromConnectionString(clinicConnectionString)
                            Dim binariesDatabaseName = CurrentConnectionStringHelper.ExtractDatabaseFromConnectionString(binariesConnectionString)
                            ' The list always has two entries, the clinic database and the
                            ' binaries database. They differ in the last constructor argument,
                            ' which is True for the clinic entry and False for the binaries entry.
                            Dim databaseBackupParameters As New List(Of BackupParameter) _
                            From {
                                    New BackupParameter(clinicDatabaseName, "Database Of all your data including journals And bills", clinicDatabaseServerName, clinicConnectionString, True),
                                    New BackupParameter(binariesDatabaseName, "Database Of images And other binary data", binariesDatabaseServerName, binariesConnectionString, False)
                            }
                            ' This uses a longer OpenSingleInstance overload that also takes the
                            ' parameter list and a Nothing argument, with True in the first flag
                            ' position after the group name.
                            MainHandler.OpenSingleInstance(GetType(BackupForm), databaseBackupParameters, Nothing, grouped, True, False, False)


                        Case "AccountClientForm"

                            Me.Ribbon.SelectedPage = Me.RibbonPageSettings
                            MainHandler.OpenSingleInstance(GetType(AccountClientForm), grouped, False, False, False)

                        Case "UserAccountForm"
                            Me.Ribbon.SelectedPage = Me.RibbonPageSettings
                            MainHandler.OpenSingleInstance(GetType(UserAccountForm), grouped, False, False, False)
                        Case "UserRoleAccessControlForm"
                            Me.Ribbon.SelectedPage = Me.RibbonPageSettings
                            MainHandler.OpenSingleInstance(GetType(Security.UI.UserRoleAccessControlForm), grouped, False, False, False)
                        Case "OrganisationMapForm"
                            Me.Ribbon.SelectedPage = Me.RibbonPageSettings
                            MainHandler.OpenSingleInstance(GetType(OrganisationMapForm), grouped, False, False, False)
                        ' The wait form is hidden before the prompt so the input box is not
                        ' covered. The debug form opens only when the entered text equals the
                        ' fixed string exactly. It is opened after the wait form is shown again.
                        ' Any other input opens nothing.
                        Case "DebugForm", "ApplicationMode"
                            Me.Ribbon.SelectedPage = Me.RibbonPageSettings
                            HideWaitForm()
                            If ShowInputMask("Password") = "DEBUG_PASSWORD_PLACEHOLDER" Then
                                ShowWaitForm(Me)
                                MainHandler.OpenSingleInstance(GetType(DebugForm), grouped, False, False, False)
                            End If
                        Case "UserLoginLogForm"
                            Me.Ribbon.SelectedPage = Me.RibbonPageSettings
                            MainHandler.OpenSingleInstance(GetType(UserLoginLogForm), grouped, False, False, False)
                        Case "ChangeLogForm"
                            Me.Ribbon.SelectedPage = Me.RibbonPageSettings
                            ' id stays 0 unless the active MDI child implements IPVForm. In that
                            ' case the change log is opened through GotoRec at that form's record.
                            ' CInt throws if GetID's value cannot be converted to an Integer.
                            Dim id = 0
                            If TypeOf Me.ActiveMdiChild Is IPVForm Then
                                Dim f As IPVForm
                                f = TryCast(Me.ActiveMdiChild, IPVForm)
                                ' After the TypeOf test above, TryCast cannot return Nothing here,
                                ' so this guard always passes.
                                If f IsNot Nothing Then id = CInt(f.GetID)
                                MainHandler.GotoRec(GetType(ChangeLogForm), id, Nothing, False)
                            Else
                                MainHandler.OpenSingleInstance(GetType(ChangeLogForm), grouped, False, False, False)
                            End If
                        Case "Permanent"
                            ' By De Morgan, the negated chain of "<>" tests is true when the
                            ' item's Name equals any one of the nine listed names. The wait form
                            ' is therefore hidden for those nine names and for
                            ' "BarButtonItemFill". Any other item tagged "Permanent" does nothing
                            ' in this branch and relies on Finally.
                            If Not (e.Item.Name <> "BarButtonItemLoginLogOut" AndAlso e.Item.Name <> "BarEditItemFindCommand" AndAlso e.Item.Name <> "BarLinkContainerItemMdiChildren" AndAlso e.Item.Name <> "BarMdiChildrenList" AndAlso e.Item.Name <> "BarLinkContainerItemLayouts" AndAlso e.Item.Name <> "BarButtonItemArrangeCloseAllButActive" AndAlso e.Item.Name <> "BarButtonItemArrangeTileHorizontal" AndAlso e.Item.Name <> "BarButtonItemArrangeTileVertical" AndAlso e.Item.Name <> "BarButtonItemArrangeCascade") OrElse e.Item.Name = "BarButtonItemFill" Then
                                HideWaitForm()
                            End If
                        Case "InternetLogForm"
                            Me.Ribbon.SelectedPage = Me.RibbonPageSettings
                            MainHandler.OpenSingleInstance(GetType(InternetLogForm), "", False, False, False)
                        Case "QuickSearchLogForm"
                            Me.Ribbon.SelectedPage = Me.RibbonPageSettings
                            MainHandler.OpenSingleInstance(GetType(QuickSearchLogForm), "", False, False, False)
                        Case "LanguageSettings"
                            HideWaitForm()
                        Case "ReportsForm"
                            Me.Ribbon.SelectedPage = Me.RibbonPageReports
                            MainHandler.OpenSingleInstance(GetType(ReportsForm), grouped, False, False, False)
                        Case "SupplierForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Torritix.Procurement.SupplierForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageInventory
                        Case "PurchaseOrderForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Torritix.Procurement.PurchaseOrderForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageInventory
                        Case "QueryDesignerForm"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(QueryDesignerForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageReports
                        Case "MailMergeWizard"
                            MainHandler.OpenSingleInstance(GetType(MailMergeWizard), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageCustomer
                        Case "KnowledgeBaseForm"
                            MainHandler.OpenSingleInstance(GetType(KnowledgeBaseForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageKnowledgebase
                        Case "CustomKnowledgeBase"
                            ' The custom knowledge base is opened through OpenCustomKnowledgeBase
                            ' rather than OpenSingleInstance.
                            OpenCustomKnowledgeBase()
                            Me.Ribbon.SelectedPage = Me.RibbonPageKnowledgebase
                        Case "HelpForm"
                            ' The help topic is the Name of the active MDI child. When no child is
                            ' open, the main form's own Name is used.
                            Dim form = ActiveMdiChild
                            If form IsNot Nothing Then
                                ShowHelp(form.Name)
                            Else
                                ShowHelp(Name)
                            End If

                        Case "FormSearch"
                            Dim openedForm = MainHandler.OpenSingleInstance(GetType(Roster.FormSearch), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageBooking
                        Case "AnimalGenderForm"
                            ' The animal gender form, the licence designers, MergeWizard, and the
                            ' customer anonymization and consent forms open without changing the
                            ' ribbon page.
                            MainHandler.OpenSingleInstance(GetType(Animals.AnimalGenderForm), grouped, False, False, False)
                        Case "TerminalTest"
                            HideWaitForm()
                            ' The wait form is hidden first so that anything the terminal test
                            ' shows is not hidden behind it.
                            PointOfSale.Payment.PaymentGuiController.TestCommunication()
                        Case "TerminalReconciliation"
                            ' A TorriTixException from the terminal is shown as an error box. Any
                            ' other exception propagates after the Finally block.
                            HideWaitForm()
                            Try
                                PointOfSale.Payment.PaymentGuiController.SendPayTerminalReconciliationRequest()
                            Catch ex As Common.TorriTixException
                                DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End Try
                        Case "TerminalTurnOver"
                            HideWaitForm()
                            ' Handled the same way as the reconciliation request. A
                            ' TorriTixException becomes an error box, and any other exception goes
                            ' on to Finally.
                            Try
                                PointOfSale.Payment.PaymentGuiController.SendPayTerminalTurnoverReportRequest()
                            Catch ex As Common.TorriTixException
                                DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End Try

                        Case "AboutForm"
                            ' Shows the fixed help topic "AboutProduct", whatever form is active.
                            ShowHelp("AboutProduct")
                        Case "AboutOrganizationForm"
                            ' This tag leaves the Select at once. Only the Finally steps run.
                            Exit Select
                        Case "SpeedLoginDefinitionForm"
                            MainHandler.OpenSingleInstance(GetType(Torritix.Security.UI.SpeedLoginDefinitionForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageUserSettings
                        Case "BusinessAnalyticsForm"
                            ' All open forms are shut down before business analytics opens, so it
                            ' is the only form left open.
                            MainHandler.ShutdownOpenForms()
                            MainHandler.OpenSingleInstance(GetType(Business.Analytics.BusinessAnalyticsForm), "", False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageAccounts
                        Case "LicenseRestrictionDesignerForm"
                            MainHandler.OpenSingleInstance(GetType(ProductSegmentation.LicenseRestrictionDesignerForm), grouped, False, False, False)
                        Case "LicensePackageDesignerForm"
                            MainHandler.OpenSingleInstance(GetType(ProductSegmentation.LicensePackageDesignerForm), grouped, False, False, False)
                        Case "LicenseShoppingForm"
                            MainHandler.OpenSingleInstance(GetType(ProductSegmentation.LicenseShoppingForm), grouped, False, False, False)
                        Case "AppointmentForm"
                            MainHandler.OpenSingleInstance(GetType(AppointmentForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageBooking
                        Case "PracticeWebserviceSyncForm"
                            MainHandler.OpenSingleInstance(GetType(PracticeWebserviceSyncForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageBooking
                        Case "FarmLogForm"
                            MainHandler.OpenSingleInstance(GetType(FarmLogForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageCustomer
                        Case "VisitForm"
                            ' "VisitForm" opens the VisitForm in Lanbetix.Practice, while
                            ' "VisitFormOld" opens the VisitForm type that the unqualified name
                            ' resolves to through the imports.
                            MainHandler.OpenSingleInstance(GetType(Lanbetix.Practice.VisitForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical
                        Case "VisitFormOld"
                            MainHandler.OpenSingleInstance(GetType(VisitForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical
                        Case "VisitSearchForm"
                            MainHandler.OpenSingleInstance(GetType(VisitSearchForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical
                        Case "VisitOverviewForm"
                            MainHandler.OpenSingleInstance(GetType(VisitOverviewForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical
                        Case "PhoneSyncForm"
                            MainHandler.OpenSingleInstance(GetType(PhoneSyncForm), grouped, False, False, False)
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical
                        Case "SqlTroubleshootingWizard"
                            ' Only alliance administrators get the troubleshooting wizard. Other
                            ' users get an information box instead. In both cases the Settings
                            ' page is selected.
                            If Security.User.IsAllianceAdministrator Then
                                MainHandler.OpenSingleInstance(GetType(SqlTroubleshootingWizard), grouped, False, False, False)
                            Else
                                DevExpress.XtraEditors.XtraMessageBox.Show(StringsRes.FeatureComingSoon, My.Application.Info.ProductName, MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                            End If
                            Me.Ribbon.SelectedPage = Me.RibbonPageSettings
                        Case "TorriTix.Data.tbl_UserAccountClient"
                            ' The Tag object itself is handed to QuickLogin. DirectCast throws if
                            ' the Tag is of another type whose ToString gives the same text.
                            QuickLogin(DirectCast(e.Item.Tag, Torritix.Data.tbl_UserAccountClient))
                        Case "SendCounts"
                            ' A new PricingManager is created on each click, and its
                            ' CheckTorritixPricing is called directly.
                            Dim pricingManager As New LicencePricing.PricingManager
                            pricingManager.CheckTorritixPricing()
                        Case "MergeWizard"
                            MainHandler.OpenSingleInstance(GetType(MergeWizard), grouped, False, False, False)
                        Case "Telemedicine"
                            ' The telemedicine browser form is opened through
                            ' OpenTelemedicineBrowserForm, and the Medical page is shown.
                            OpenTelemedicineBrowserForm()
                            Me.Ribbon.SelectedPage = Me.RibbonPageMedical
                        Case "CustomerAnonymization"
                            MainHandler.OpenSingleInstance(GetType(CustomerAnonymization), grouped, False, False, False)
                        Case "ConsentDesigner"
                            MainHandler.OpenSingleInstance(GetType(Security.UI.ConsentDetailsForm), grouped, False, False, False)
                        Case "ConsentsSearch"
                            MainHandler.OpenSingleInstance(GetType(CustomerConsentSearchForm), grouped, False, False, False)
                        Case "ReceiptExportForm"
                            ' Starts the exporter service instead of opening a form. The ribbon
                            ' page is left unchanged.
                            StartExporterService()
                        ' A tag that no case lists only closes the wait form.
                        Case Else
                            HideWaitForm()
                    End Select
                Catch ex As NullReferenceException
                Finally
                    ' These steps run on every path through the dispatch, including exceptions.
                    ' The wait form is closed, queued messages are processed while the window is
                    ' open (once a click has closed it, Mono's DoEvents would take the quit message
                    ' that ends the program), and the click count is cleared so the next click on
                    ' this link counts as a first click. The default cursor is then restored.
                    HideWaitForm()
                    ' DoEvents is skipped once the form has been disposed.
                    If Not IsDisposed Then Application.DoEvents()
                    ' The click count is cleared only when the click came through a link.
                    If e.Link IsNot Nothing Then
                        e.Link.ClickCount = 0
                    End If
                    ' Restores the default cursor, which also undoes the wait cursor set by the
                    ' connection branch.
                    Me.Cursor = Cursors.Default
                End Try

            End If
            ' The layout is resumed only on the single-click path, after every tagged or untagged
            ' item has been handled. It is not resumed when an exception other than
            ' NullReferenceException leaves the Try.
            Ribbon.ResumeLayout()
            ResumeLayout()
        End If
    End Sub

End Class
