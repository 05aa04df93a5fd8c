' Screens that only the main window's ribbon (or its handler) names; each opens as its own MDI child.

Namespace Global.Torritix.ControlPanel

    Public Class ApplicationSettingsForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class ConfigurationForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

End Namespace
