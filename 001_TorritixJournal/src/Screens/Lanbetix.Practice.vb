' Screens that only the main window's ribbon (or its handler) names; each opens as its own MDI child.

Namespace Global.Lanbetix.Practice

    Public Class VisitForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

End Namespace
