Partial Public Class tbl_ICD10Code
End Class
