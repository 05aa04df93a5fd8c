Partial Public Class tbl_SQLScript
End Class
