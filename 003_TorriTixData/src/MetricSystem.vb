''' <summary>
''' Exposes the metric unit table of a caller-supplied data context as a deferred, composable query.
''' </summary>
Public Class MetricSystem
    Private ReadOnly Context As TorriTixDataContext

    Public Sub New(ByVal DbContext As TorriTixDataContext)
        Me.Context = DbContext
    End Sub

    Public Function GetMetricSystemUnits() As IQueryable(Of tbl_MetricSystemUnit)
        Return Context.tbl_MetricSystemUnits
    End Function


End Class
