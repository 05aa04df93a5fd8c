' Screens that only the main window's ribbon (or its handler) names; each opens as its own MDI child.

Namespace Global.Torritix.PointOfSale.Payment

    Public Class ExtraModuleForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class PayTerminalAdminForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

End Namespace
