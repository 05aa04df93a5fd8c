' Overrides the inherited GetID so it returns this partial entity's col_ID value.
Partial Public Class tbl_ExternalServiceAccount
    Inherits EntityBase


    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

End Class
