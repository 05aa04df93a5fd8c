Partial Public Class tbl_Journal
End Class

Partial Public Class tbl_JournalCategory
End Class

Partial Public Class tbl_JournalChargeCustomer
End Class

Partial Public Class tbl_JournalLinkCustomer
End Class
Partial Public Class tbl_JournalLinkPerson
End Class
Partial Public Class tbl_JournalLinkUnit
End Class
