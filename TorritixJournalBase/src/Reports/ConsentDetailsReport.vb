Namespace Torritix.Journal.Reports

    ''' <summary>The consent texts, or one customer's answers to them, as a list (one row per item of DataSource).</summary>
    Public Class ConsentDetailsReport
        Inherits DevExpress.XtraReports.UI.XtraReport

        ''' <summary>The consents or customer consents to print.</summary>
        Public Property DataSource As Object

    End Class

End Namespace
