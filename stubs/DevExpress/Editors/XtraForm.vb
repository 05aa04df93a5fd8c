' Stands in for DevExpress.XtraEditors.XtraForm: a plain Windows Forms form.
Namespace DevExpress.XtraEditors

    Public Class XtraForm
        Inherits Form
    End Class

End Namespace
