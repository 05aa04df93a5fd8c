' Stands in for DevExpress.XtraBars.Alerter.AlertControl (the form creates one and shows no alerts).
Namespace DevExpress.XtraBars.Alerter

    Public Class AlertControl
        Inherits Component

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub
    End Class

End Namespace
