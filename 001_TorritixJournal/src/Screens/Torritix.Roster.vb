' Screens that only the main window's ribbon (or its handler) names; each opens as its own MDI child.

Namespace Global.Torritix.Roster

    Public Class Administration
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class Appointments
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class FormSearch
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

End Namespace
