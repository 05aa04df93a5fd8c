''' <summary>
''' Holds a customer shaped for display. Lookups such as customer type and main species are plain
''' strings rather than IDs, and postal details are split into PostCode and ZipCity. The customer's
''' animals and contacts are nested view-model lists.
''' </summary>
Friend Class CustomerViewModel

#Region "Property"


    Public Property ID As Integer
    Public Property CustomerNumber As Integer?
    Public Property Registered As Date?
    Public Property Updated As Date?
    Public Property FirstName As String
    Public Property LastName As String
    Public Property FullName As String
    Public Property VisitAddress As String
    Public Property Address As String
    Public Property PostCode As String
    Public Property ZipCity As String

    Public Property DateOfBirth As Date?
    Public Property PersonalNumber As String
    Public Property CustomerType As String
    Public Property ProducerNumber As String

    ''' <summary>
    ''' The initializers create empty lists with each new instance, so callers can Add to them
    ''' without a Nothing check.
    ''' </summary>
    Public Property Animals As New List(Of AnimalViewModel)
    Public Property Contacts As New List(Of ContactViewModel)

#End Region


    Public Property Comment As String

    Public Property OrgNumber As String

    Public Property MainSpecies As String

    ''' <summary>
    ''' Boolean here, while Customer stores IsInActive as Integer.
    ''' </summary>
    Public Property IsInActive As Boolean
End Class
