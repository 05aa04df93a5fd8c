' Screens that only the main window's ribbon (or its handler) names; each opens as its own MDI child.

Namespace Global.Torritix.Economics

    Public Class AccountBalancingForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class AccountClientAccountDeviationsForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class AccountClientForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class AccountForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class AccountsReceivablesForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class AccountsReceivablesOverdue
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class DailyOverviewForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class TaxGroupForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

End Namespace
