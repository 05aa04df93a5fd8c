Partial Public Class tbl_Interview
End Class

Partial Public Class tbl_InterviewAnswer
End Class
