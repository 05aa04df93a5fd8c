' Screens that only the main window's ribbon (or its handler) names; each opens as its own MDI child.

Namespace Global.Torritix.Business.Rules

    Public Class BusinessRulesForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

End Namespace
