' Screens that only the main window's ribbon (or its handler) names; each opens as its own MDI child.

Namespace Global.Torritix.Pricing.UI.WinForm

    Public Class PriceListForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

End Namespace
