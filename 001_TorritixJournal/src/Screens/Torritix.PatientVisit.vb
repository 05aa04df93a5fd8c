' Screens that only the main window's ribbon (or its handler) names; each opens as its own MDI child.

Namespace Global.Torritix.PatientVisit

    Public Class VisitForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class VisitOverviewForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class VisitSearchForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

End Namespace
