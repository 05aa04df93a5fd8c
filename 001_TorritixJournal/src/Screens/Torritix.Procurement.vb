' Screens that only the main window's ribbon (or its handler) names; each opens as its own MDI child.

Namespace Global.Torritix.Procurement

    Public Class PurchaseOrderForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class SupplierForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

End Namespace
