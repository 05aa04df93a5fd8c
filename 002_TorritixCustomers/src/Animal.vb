''' <summary>
''' Holds one animal record as plain properties with no behaviour. It is tied to a customer by the
''' required CustomerID, while breed, color, sex, species, insurance company, user and status are
''' nullable ids. Birth can be stored as a full date or as separate year, month and day parts.
''' Several yes or no flags are kept as Integer rather than Boolean.
''' </summary>
Public Class Animal
	Property ID As Integer
	Property Gender As String
	Property Gender_en As String
	Property AnimalBreedID As Integer?
	Property AnimalColorID As Integer?
	Property AnimalInactiveID As Integer?
	Property AnimalSexID As Integer?
	Property AnimalSpeciesID As Integer?
	Property CustomerID As Integer
	Property InsuranceCompanyID As Integer?
	Property UserID As Integer?
	Property BirthDate As Date?
	Property BirthYear As Integer?
	Property BirthMonth As Integer?
	Property BirthDay As Integer?
	Property Comment As String
	Property IDChipDate As Date?
	Property IDChipNo As String
	Property InactiveDate As Date?
	Property IsRemovedFromList As Integer
	Property IsVerifiedDB As Integer
	Property Name As String
	Property PedigreeName As String
	Property Passport As String
	Property RegNo As String
	Property SentDB As Date?
	Property IsDyreidentitetInsuranceOfferGiven As Integer?
	Property RDate As Date?
	Property RYear As String
	Property RYearId As Integer?
	Property PaymentByCustomerID As Integer?
	Property IsUsingPaymentByCustomerID As Integer
	Property InsuranceNo As String
	Property AnimalTypeEnumID As Integer?
	Property StatusID As Integer?
	Property RYearRYearId As String
	Property AnimalGUID As Guid?
	Property PyramidionID As Integer?
End Class
