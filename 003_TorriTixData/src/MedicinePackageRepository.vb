''' <summary>
''' Reads and saves medicine packages through its own context.
''' </summary>
Public Class MedicinePackageRepository
    Inherits RepositoryBase(Of tbl_MedicinePackage)
End Class
