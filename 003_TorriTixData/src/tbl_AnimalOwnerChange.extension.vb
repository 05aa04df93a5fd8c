' Overrides EntityBase's GetID to report col_ID as this record's integer identifier.
Partial Public Class tbl_AnimalOwnerChange
    Inherits EntityBase

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

End Class
