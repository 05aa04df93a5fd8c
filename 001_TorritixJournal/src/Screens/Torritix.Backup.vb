' Screens that only the main window's ribbon (or its handler) names; each opens as its own MDI child.

Namespace Global.Torritix.Backup

    Public Class BackupForm
        Inherits Global.Torritix.Journal.ScreenForm

        Public Sub New(pDatabases As List(Of BackupParameter))
            FormValue(pDatabases.Select(Function(d) CObj(d.DatabaseName & " (" & d.ServerName & ")")).ToArray())
        End Sub
    End Class

End Namespace
