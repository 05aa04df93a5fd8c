' Screens that only the main window's ribbon (or its handler) names; each opens as its own MDI child.

Namespace Global.Torritix.Communication.Reminders

    Public Class MailMergeWizard
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class ReminderForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class ReminderHistoryForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class ReminderLetterForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class ReminderSendAndPrintForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class ReminderSurveysForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class ReminderTypeForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

End Namespace
