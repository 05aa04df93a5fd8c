' Screens that only the main window's ribbon (or its handler) names; each opens as its own MDI child.

Namespace Global.Torritix.Inventory

    ''' <summary>
    ''' Each class here is a ScreenForm with nothing added, so its Name and title are its class
    ''' name.
    ''' </summary>
    Public Class AssemblyDisassemblyWizardForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class ImportWizardForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class InventoryDashboard
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class InventoryUnitForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class ReceiveForm
        Inherits Global.Torritix.Journal.ScreenForm
        ''' <summary>
        ''' Only the title changes: a ReceiveForm reads ReceiveForm - Initial inventory setup, and
        ''' its record id and values stay as they were.
        ''' </summary>
        Public Sub SetInventoryInitialSetupMode()
            ShowMode("Initial inventory setup")
        End Sub
    End Class

    Public Class SetupInventoryWizardForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class StockCountForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class StorageTreeForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

End Namespace
