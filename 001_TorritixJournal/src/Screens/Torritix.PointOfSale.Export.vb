' Screens that only the main window's ribbon (or its handler) names; each opens as its own MDI child.

Namespace Global.Torritix.PointOfSale.Export

    Public Class CashRegisters
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class CashSettlementAndZReportSearchForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class ExportSearchForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class ExportSettingsForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

End Namespace
