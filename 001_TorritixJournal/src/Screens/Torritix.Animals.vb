' Screens that only the main window's ribbon (or its handler) names; each opens as its own MDI child.

Namespace Global.Torritix.Animals

    Public Class AnimalGenderForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class AnimalStatusForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

End Namespace
