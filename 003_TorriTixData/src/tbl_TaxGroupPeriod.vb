' Exposes the row key to EntityBase and queries a new data context for every period whose end date
' is unset, without using this instance's own values.
Partial Class tbl_TaxGroupPeriod
    Inherits EntityBase
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

    Public Function GetValidTaxGroups() As List(Of tbl_TaxGroupPeriod)
        Dim all As List(Of tbl_TaxGroupPeriod) = Nothing
        Using db As New TorriTixDataContext
            all = (From f In db.tbl_TaxGroupPeriods Where f.col_ValidTo Is Nothing).ToList
        End Using

        Return all
    End Function
End Class
