Partial Public Class tbl_PYSkadeanmalan
End Class
