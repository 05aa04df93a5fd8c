''' <summary>
''' Interface for the BillingRepository class.
''' </summary>
Public Interface IBillingRepository
End Interface
