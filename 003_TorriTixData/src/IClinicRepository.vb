''' <summary>
''' Interface for the ClinicRepository class.
''' </summary>
Public Interface IClinicRepository
    Inherits IGenericRepository(Of tbl_Clinic)

End Interface
