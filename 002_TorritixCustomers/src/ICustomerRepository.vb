' Declares customer lookups a repository must supply: fetch by id and two Boolean duplicate
' checks.
Imports Torritix.Common.Interfaces
Imports Torritix.Common.UI
Imports Torritix.Common.DevTypes


Public Interface ICustomerRepository

    Function GetById(pId As Integer) As Customer
    ''' <summary>
    ''' The zip code id is nullable.
    ''' </summary>
    Function CheckIfCustomerExists(pFirstName As String, pLastName As String, pAddress As String, pZipCodeId As Nullable(Of Integer)) As Boolean
    Function CheckContactValueForDuplicates(pValue As String, pType As ContactTypeCode) As Boolean

End Interface
