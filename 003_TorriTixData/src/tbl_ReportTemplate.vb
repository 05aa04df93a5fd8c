Partial Public Class tbl_ReportTemplate
End Class
