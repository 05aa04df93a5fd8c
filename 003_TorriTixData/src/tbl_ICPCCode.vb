Partial Public Class tbl_ICPCCode
End Class
