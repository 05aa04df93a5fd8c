' Supplies EntityBase's GetID override by returning col_Id as the record's integer identifier.
Partial Public Class tbl_AnimalMetaIconRelation
    Inherits EntityBase

    Public Overrides Function GetID() As Integer
        Return col_Id
    End Function

End Class
