Partial Public Class tbl_MultiPaymentCodeRow
End Class

Partial Public Class tbl_PaymentCodeInIcd10Code
End Class
Partial Public Class tbl_PaymentCodeInIcpcCode
End Class
