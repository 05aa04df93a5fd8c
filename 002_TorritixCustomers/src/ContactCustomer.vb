''' <summary>
''' Plain record of one contact value for a customer, with SMS flags held as integers.
''' </summary>
Public Class ContactCustomer
	Property ID As Integer
	Property ContactTypeID As Integer
	Property CustomerID As Integer
	Property UserID As Integer?
	Property Comment As String
	Property ContactValue As String
	Property IsSMSSendingError As Integer
	Property IsUsingSMS As Integer
End Class
