Partial Public Class tbl_GNC
End Class
