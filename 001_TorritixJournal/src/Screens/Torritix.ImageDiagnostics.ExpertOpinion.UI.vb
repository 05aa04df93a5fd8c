' Screens that only the main window's ribbon (or its handler) names; each opens as its own MDI child.

Namespace Global.Torritix.ImageDiagnostics.ExpertOpinion.UI

    Public Class CreateAccountForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

End Namespace
