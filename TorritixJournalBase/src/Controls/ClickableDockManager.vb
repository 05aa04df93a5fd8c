Namespace Torritix.Controls

    ''' <summary>The main window's docking manager.</summary>
    Public Class ClickableDockManager
        Inherits DevExpress.XtraBars.Docking.DockManager

        ''' <summary>
        ''' Adds no setup of its own, so the manager starts with DockManager's default settings.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

    End Class

End Namespace
