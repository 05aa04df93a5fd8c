' Screens that only the main window's ribbon (or its handler) names; each opens as its own MDI child.

Namespace Global.Torritix.Hospitalisation.UI.WinForm

    Public Class HospitalisationTemplateForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class StablesAndBoxesForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class StandardIntervalsForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class WorklistForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

End Namespace
