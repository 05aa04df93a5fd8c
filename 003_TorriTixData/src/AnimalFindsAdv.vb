' Holds flat rows of animal-related data with no behaviour of their own: an animal with its owner,
' breed and species names; dated appointment subjects, with and without an id; and per-animal rows
' for mass mailing that add diagnoses, medications and consent, inactivity and response fields.
Imports Torritix.Common
Public Class ShortAnimal
    Public Property col_ID As Integer
    Public Property col_Name As String
    Public Property col_AnimalBreedID As Integer?
    Public Property col_CustomerID As Integer
    Public Property col_CustomerName As String
    Public Property Breed As String
    Public Property col_SpeciesID As Integer?
    Public Property Species As String
    Public Property AnimalRegistrationNo As String
End Class
Public Class AnimalAppointments
    Public Property AppointmentDate As Date?
    Public Property AppointmentSubject As String
End Class
Public Class AnimalFutureAppointments
    Public Property col_appointmentDate As Date?
    Public Property col_Subject As String
    Public Property col_Id As Integer

End Class
Public Class AnimalsForMassMail

    Public Property col_CustomerID As Integer
    Public Property col_Customer As String
    Public Property col_AnimalID As Integer
    Public Property col_Animal As String
    Public Property col_AnimalSpecie As String
    Public Property col_AnimalBreed As String
    ''' <summary>
    ''' The birth date is kept as text, while the birth year is a separate nullable integer, so
    ''' either one can be absent on its own.
    ''' </summary>
    Public Property col_AnimalBirthDate As String
    Public Property col_AnimalBirthYear As Integer?
    Public Property Diagnoses As String
    Public Property Medications As String
    Public Property col_ConsentId As Integer?
    Public Property col_AnimalInactiveID As Integer?
    ''' <summary>
    ''' This flag is a plain integer and so always has a value, while the inactivity id beside it
    ''' may be Nothing.
    ''' </summary>
    Public Property col_IsInActive As Integer
    Public Property col_ResponseType As Integer?
End Class
