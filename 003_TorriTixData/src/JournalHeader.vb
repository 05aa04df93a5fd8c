' Holds animal, customer and patient-record values as plain auto-implemented properties with no
' logic, so callers can set and read them in any order.
#Region ""

Public Class JournalHeader

    Public Property AnimalName As String
    Public Property AnimalBreed As String
    Public Property AnimalSpecies As String
    Public Property AnimalChipID As String
    Public Property AnimalGender As String
    ''' <summary>
    ''' Date of birth and age are both free strings, and nothing here keeps them consistent.
    ''' </summary>
    Public Property AnimalDOB As String
    Public Property AnimalAge As String
    Public Property AnimalInsurer As String
    Public Property AnimalIsInactive As Boolean
    ''' <summary>
    ''' Nullable, so Nothing is kept apart from zero.
    ''' </summary>
    Public Property AnimalStatusID As Integer?
    Public Property AnimalNotes As String
    Public Property AnimalType As String
    Public Property AnimalHasVisit As Boolean
    ''' <summary>
    ''' Defaults to 0 when unset, and nothing ties it to AnimalHasVisit.
    ''' </summary>
    Public Property AnimalVisitID As Integer
    Public Property CustomerName As String
    Public Property CustomerAddress As String
    Public Property CustomerPostalCode As String
    Public Property CustomerTown As String
    Public Property CustomerSSN As String
    Public Property CustomerHasImportantNote As Boolean
    Public Property CustomerImportantNote As String
    Public Property CustomerNote As String
    ''' <summary>
    ''' Money fields default to 0 rather than Nothing.
    ''' </summary>
    Public Property CustomerOwing As Decimal
    Public Property CustomerOverdue As Decimal
    Public Property CustomerContacts As String
    Public Property CustomerIsGoldCustomer As Boolean
    Public Property CustomerEmail As String
    Public Property CustomerLoss As Decimal
    Public Property PatientRecordStatus As Integer?
End Class

#End Region
