Partial Public Class tbl_CustomReportFdfWC
End Class
