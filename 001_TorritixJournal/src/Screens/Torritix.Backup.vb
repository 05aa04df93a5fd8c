' Screens that only the main window's ribbon (or its handler) names; each opens as its own MDI child.

Namespace Global.Torritix.Backup

    Public Class BackupForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

End Namespace
