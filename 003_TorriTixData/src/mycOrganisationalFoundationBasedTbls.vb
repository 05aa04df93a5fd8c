Partial Public Class tbl_Organization
End Class

Partial Public Class tbl_Unit
End Class

Partial Public Class tbl_Unit_tbl_User
End Class

Partial Public Class tbl_UnitEvent
End Class
