''' <summary>
''' Uses the context passed in. The caller owns its lifetime and saving.
''' </summary>
Public Class CustomerRepository

    ''' <summary>
    ''' Shared with the caller, so entities returned here stay tracked by that context, and each
    ''' SubmitChanges below saves every pending change on it, not only this repository's.
    ''' </summary>
    Private ReadOnly Context As TorriTixDataContext

    Public Sub New(DbContext As TorriTixDataContext)
        Context = DbContext
    End Sub

    ''' <summary>
    ''' Nothing when no customer has this id.
    ''' </summary>
    Public Function GetCustomerByCustomerID(pCustomerId As Integer) As tbl_Customer
        Return (From c In Context.tbl_Customers
                Where c.col_ID = pCustomerId).FirstOrDefault
    End Function

    Public Function AddTestCustomer() As tbl_Customer
        Dim newCustomer As New tbl_Customer
        newCustomer.col_Customer = Torritix.Common.Resources.StringsRes.TestCustomerName
        Context.tbl_Customers.InsertOnSubmit(newCustomer)
        Context.SubmitChanges()
        Return newCustomer
    End Function

    Public Sub DeleteCustomer(pCustomerId As Integer)
        Dim customer As tbl_Customer = GetCustomerByCustomerID(pCustomerId)
        ' An unknown id deletes nothing and submits nothing.
        If Not customer Is Nothing Then
            Context.tbl_Customers.DeleteOnSubmit(customer)
            Context.SubmitChanges()
        End If
    End Sub

End Class
