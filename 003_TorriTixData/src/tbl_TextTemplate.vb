Partial Public Class tbl_TextTemplate
End Class
