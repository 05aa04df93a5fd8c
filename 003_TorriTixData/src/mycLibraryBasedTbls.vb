Partial Public Class tbl_CustomReport
End Class

Partial Public Class tbl_CustomReportPrintout
End Class

Partial Public Class tbl_DocumentTemplate
End Class

Partial Public Class tbl_DocumentTemplate_tbl_UnitEvent_Connector
End Class

Partial Public Class tbl_JournalTemplate
End Class

Partial Public Class tbl_SelectionTree
End Class

Partial Public Class tbl_SelectionTreeItem
End Class
