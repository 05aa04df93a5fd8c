Partial Public Class tbl_Person
End Class
