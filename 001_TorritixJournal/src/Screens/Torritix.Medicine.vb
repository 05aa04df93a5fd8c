' Screens that only the main window's ribbon (or its handler) names; each opens as its own MDI child.

Namespace Global.Torritix.Medicine

    Public Class AdministrationPricingForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class LabelPrintMedicine
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class MedicineRegistryForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

End Namespace
