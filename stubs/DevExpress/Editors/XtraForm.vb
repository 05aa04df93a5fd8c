' Stands in for DevExpress.XtraEditors.XtraForm and XtraUserControl: plain Windows Forms form and user control.
Namespace DevExpress.XtraEditors

    Public Class XtraForm
        Inherits Form
    End Class

    Public Class XtraUserControl
        Inherits UserControl
    End Class

End Namespace
