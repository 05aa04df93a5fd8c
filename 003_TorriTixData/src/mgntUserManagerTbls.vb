Partial Public Class tbl_LegalApproveTemplate
End Class
Partial Public Class tbl_LegalApproveTemplateRole
End Class
Partial Public Class tbl_Logbook
End Class
