' Ties three survey table classes to EntityBase, each overriding GetID to return its own col_ID
' value as the entity's identifier.
Partial Public Class tbl_SurveyTemplate
    Inherits EntityBase



    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function
End Class
Partial Public Class tbl_SurveyResultInfo
    Inherits EntityBase



    ''' <summary>
    ''' GetID returns col_ID unchanged, with no conversion or default.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function
End Class

Partial Public Class tbl_SurveyResult
    Inherits EntityBase



    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function
End Class
