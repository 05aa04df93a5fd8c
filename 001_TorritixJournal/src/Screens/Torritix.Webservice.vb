' Screens that only the main window's ribbon (or its handler) names; each opens as its own MDI child.

Namespace Global.Torritix.Webservice

    Public Class WebServiceForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

End Namespace
