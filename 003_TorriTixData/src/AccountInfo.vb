''' <summary>
''' Plain record of an account's key, name and number, with a tax account name, number, rate and
''' code.
''' </summary>
Public Class AccountInfo
    Property col_AccountKey As Integer
    Property col_AccountName As String
    Property col_AccountNo As String
    Property col_TaxAccountName As String
    Property col_TaxAccountNo As String
    Property col_TaxRate As Decimal
    Property col_TaxCode As Integer
End Class
