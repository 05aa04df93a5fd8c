' Screens that only the main window's ribbon (or its handler) names; each opens as its own MDI child.

Namespace Global.Torritix.PointOfSale.UI

    Public Class BillRemindSurveyForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class BillingForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    ''' <summary>
    ''' The two setters differ only in the label they pass to ShowMode. Neither keeps any state in
    ''' this class, so the class itself does not record which mode was chosen last.
    ''' </summary>
    Public Class BillingSearchForm
        Inherits Global.Torritix.Journal.ScreenForm
        ''' <summary>
        ''' The payment mode, as opposed to the search mode.
        ''' </summary>
        Public Sub SetPaymentMode()
            ShowMode("Payment")
        End Sub

        Public Sub SetSearchMode()
            ShowMode("Search")
        End Sub
    End Class

    Public Class ImportPaymentForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class InvoiceGenerateForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class PriceHeadlineForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class PriceSearchForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

End Namespace
