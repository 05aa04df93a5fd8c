''' <summary>
''' Flat record that combines journal, treatment, medicine, customer and animal fields with consent
''' and response type. Nullable types are used wherever a value may be missing.
''' </summary>
Public Class JournalsForMassMail
    Property col_ID As Integer
    Property col_Date As Date?
    Property col_JournalNo As Integer?
    Property col_SkilledDiagnosis As String
    Property col_TreatmentType As String
    Property col_MedicineName As String
    Property col_Customer As String
    Property col_CustomerID As Integer
    Property col_AnimalID As Integer?
    Property col_Animal As String
    Property col_AnimalSpecie As String
    Property col_AnimalBreed As String
    ''' <summary>
    ''' The birth date is kept as text, while the birth year is a nullable Integer.
    ''' </summary>
    Property col_AnimalBirthDate As String
    Property col_AnimalBirthYear As Integer?
    Property col_AnimalInactiveID As Integer?
    Property col_IsInActive As Integer
    Property col_ConsentId As Integer?
    Property col_ResponseType As Integer?

End Class
