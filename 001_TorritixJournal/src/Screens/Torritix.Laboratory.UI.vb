' Screens that only the main window's ribbon (or its handler) names; each opens as its own MDI child.

Namespace Global.Torritix.Laboratory.UI

    Public Class LabAdministration
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

End Namespace
