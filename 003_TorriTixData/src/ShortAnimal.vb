''' <summary>
''' A flat record of one animal with its customer, breed and species names and their IDs, holding
''' plain values with no database mapping or change notification.
''' </summary>
Public Class ShortAnimal
    Public Property col_ID As Integer
    Public Property col_Name As String
    Public Property col_AnimalBreedID As Nullable(Of Integer)
    Public Property col_CustomerID As Integer
    Public Property col_CustomerName As String
    Public Property Breed As String
    Public Property col_SpeciesID As Nullable(Of Integer)
    Public Property Species As String
    Public Property AnimalRegistrationNo As String
End Class
