' Completes the partial tbl_AccountClient so EntityBase callers get col_ID through GetID.
Imports System.Data.Linq.Mapping

Partial Public Class tbl_AccountClient
    Inherits EntityBase
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function
End Class
