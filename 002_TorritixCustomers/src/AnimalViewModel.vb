''' <summary>
''' Holds the data for one animal: name, species, breed and colour, birth as separate day, month and
''' year parts plus an optional full date, identifier numbers, insurance, a customer ID and
''' inactivity state.
''' </summary>
Class AnimalViewModel

	Property ID As Integer
	Property Name As String
	Property Species As String
	Property Gender As String
	Property BirthDay As Integer?
	Property BirthMonth As Integer?
	Property BirthYear As Integer?
	Property BirthDate As Date?
	Property ChipNo As String
	Property InsuranceCompany As String
	Property Breed As String
	Property Color As String
	Property SentDate As Date?
	Property ConfirmDb As Integer
	Property RegNumber As String
	Property InsuranceNumber As String
	Property Passport As String
	Property CustomerID As Integer
	Property Comment As String
	Property InactivatedDueTo As String
	Property IsInActive As Boolean

End Class
