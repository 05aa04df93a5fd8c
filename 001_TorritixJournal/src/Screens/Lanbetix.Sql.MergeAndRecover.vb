' Screens that only the main window's ribbon (or its handler) names; each opens as its own MDI child.

Namespace Global.Lanbetix.Sql.MergeAndRecover

    Public Class MergeWizard
        Inherits Global.Torritix.Journal.ScreenForm
        Public Event LogFileItemClicked(sender As Object, e As LogFileItemClickArgs)
    End Class

End Namespace
