' Marked obsolete; GetID still overrides EntityBase, returning col_ID as the identifier.
<Obsolete("Use Torritix.Data.Translations")>
Partial Public Class tbl_AnimalSpeciesTranslation
    Inherits EntityBase

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

End Class
