' Finds the customer contact whose contact value exactly equals the given phone number and loads
' its customer in the same query, because the context is disposed before the caller uses the
' result.
Imports System.Data.Linq

Public Class ContactCustomerRepository

	Public Shared Function GetByPhoneNumber(pPhoneNumber As String) As tbl_ContactCustomer
		' The new instance is always replaced by the query result, so Nothing comes back when no
		' contact matches.
		Dim contact As tbl_ContactCustomer = New tbl_ContactCustomer
		Dim dops As System.Data.Linq.DataLoadOptions = New DataLoadOptions
		Using mDBX As TorriTixDataContext = New TorriTixDataContext
				dops.LoadWith(Of tbl_ContactCustomer)(Function(n) n.tbl_Customer)
				mDBX.LoadOptions = dops

				contact = (From t In mDBX.tbl_ContactCustomers
						  Where t.col_ContactValue = pPhoneNumber).FirstOrDefault
		End Using
		Return contact
	End Function

End Class
