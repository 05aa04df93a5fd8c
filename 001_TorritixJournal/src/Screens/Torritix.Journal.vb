' Screens that only the main window's ribbon (or its handler) names; each opens as its own MDI child.

Namespace Global.Torritix.Journal

    ''' <summary>
    ''' Apart from UserAccountForm's constructors, none of these classes adds anything to
    ''' ScreenForm. Each one opens titled with its class name at 640 by 420 and keeps whatever id
    ''' GotoRec and values FormValue give it.
    ''' </summary>
    Public Class AdvancedSearchForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class AnimalBreedForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class AnimalColorForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    ''' <summary>
    ''' OpenAnimalRecord hands this type and the animal id to MainHandler.GotoRec.
    ''' </summary>
    Public Class AnimalForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class AnimalInactiveForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class AnimalMetaIconsEditor
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class AnimalSpeciesForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class AppointmentForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class CashSettlementSearchForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class ChangeLogForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class ContactTypeForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class CreditCardForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class CustomerTypeForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class DebugForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class EconomySearchForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class ExportForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class FarmLogForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class InsuranceCompanyForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class InternetLogForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class InvoiceCancelForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class JournalSearchForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class KnowledgeBaseForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class OrganisationMapForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class PracticeWebserviceSyncForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class PriceGroupForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class PricePointJournalForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class PriceSearchForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class QueryDesignerForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class QuickSearchLogForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class ReminderSearchForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class ReportsForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class SaleItemPriceUpdateForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    ''' <summary>
    ''' SendEmail and SendSMS open these two screens and pass the customer id as a one-element array
    ''' through MainHandler.SetFormValue.
    ''' </summary>
    Public Class SendEmailForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class SendSmsForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class SqlTroubleshootingWizard
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class TransferIDBaseForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    ''' <summary>
    ''' This is the only screen here with its own constructors. In both, the ScreenForm constructor
    ''' runs first, so Name, Text and Size are already set.
    ''' </summary>
    Public Class UserAccountForm
        Inherits Global.Torritix.Journal.ScreenForm

        ''' <summary>
        ''' The parameterless constructor leaves the record id at 0, so GetID returns 0 until
        ''' GotoRec is called.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' The Integer widens to Long and is stored at once, so New UserAccountForm(42).GetID()
        ''' returns 42.
        ''' </summary>
        Public Sub New(pUserId As Integer)
            GotoRec(pUserId)
        End Sub
    End Class

    Public Class UserLoginLogForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class ZipCodeForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    ''' <summary>
    ''' Like the rest, the telemedicine screen has no content of its own beyond the ScreenForm title
    ''' and stored id.
    ''' </summary>
    Public Class TelemedicineBrowserForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

End Namespace
