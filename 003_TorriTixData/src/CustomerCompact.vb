' Loads a trimmed customer projection from tbl_Customers and opens a fresh timed context for each
' call. Both queries fill only ID, address, customer and producer number, so col_BirthDate is
' always Nothing in the results.
Imports System.Linq.Expressions
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient

Public Class CustomerCompact

    Public Property col_ID As Integer
    Public Property col_Address As String
    Public Property col_Customer As String
    Public Property col_BirthDate As Date?
    Public Property col_ProducerNumber As String

    ''' <summary>
    ''' Returns Nothing when no row has the given ID, because FirstOrDefault finds no element.
    ''' </summary>
    Public Shared Function GetById(pId As Integer) As CustomerCompact
        Using db As TorriTixDataContext = ContextFactory.GetDatabaseContext()

            Dim loCustomer As CustomerCompact = db.tbl_Customers _
                .Where(Function(f As tbl_Customer) (f.col_ID = pId)) _
                .Select(Function(c As tbl_Customer) New CustomerCompact With {.col_Address = c.col_Address,
                       .col_ID = c.col_ID,
                       .col_Customer = c.col_Customer,
                       .col_ProducerNumber = c.col_ProducerNumber}).FirstOrDefault

            ' FirstOrDefault has already run the query, so the object exists before Using disposes
            ' the context.
            Return loCustomer


        End Using
    End Function
    ''' <summary>
    ''' Skips anonymized customers and matches pText as a substring of the name, the producer number
    ''' or the address. Returns an empty list, not Nothing, when no row matches.
    ''' </summary>
    Public Shared Function GetBySearchText(pText As String) As List(Of CustomerCompact)
        Using db As TorriTixDataContext = ContextFactory.GetDatabaseContext()

            Dim loCustomer As List(Of CustomerCompact) = db.tbl_Customers _
                .Where(Function(f As tbl_Customer) (f.col_Anonymized = False AndAlso (f.col_Customer.Contains(pText) OrElse f.col_ProducerNumber.Contains(pText) OrElse f.col_Address.Contains(pText)))) _
                .Select(Function(c As tbl_Customer) New CustomerCompact With {.col_Address = c.col_Address,
                       .col_ID = c.col_ID,
                       .col_Customer = c.col_Customer,
                       .col_ProducerNumber = c.col_ProducerNumber}).ToList

            Return loCustomer


        End Using
    End Function
End Class
