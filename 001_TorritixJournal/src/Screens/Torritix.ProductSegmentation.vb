' Screens that only the main window's ribbon (or its handler) names; each opens as its own MDI child.

Namespace Global.Torritix.ProductSegmentation

    Public Class LicensePackageDesignerForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class LicenseRestrictionDesignerForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class LicenseShoppingForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

End Namespace
