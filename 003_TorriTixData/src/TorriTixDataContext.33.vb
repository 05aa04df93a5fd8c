' Searches and looks up customers that are not anonymized and flattens each one into a
' SearchCustomer row, with the customer's contact values joined into a single text field. Each
' Customer method opens its own TorriTixDataContext, builds a deferred LINQ to SQL query and turns
' it into a list before the context is disposed, so callers get plain objects that no longer
' depend on the database connection. AppointmentVisit works differently: it keeps a context that
' the caller passes in.
Imports Torritix.Business.Rules
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq
Imports System.Linq.Expressions
Imports Torritix.Data.TorriTixDataContext
Imports System.Transactions
Imports System.Runtime.CompilerServices

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class Customer

#Region "  Public Methods "

        ''' <summary>
        ''' Method to find customers.
        ''' Searches for the string within customer name, customer address, visit address, Personal number and Contacts information
        ''' Includes even those without any contact info
        ''' </summary>
        ''' <param name="pSearchCriteria"></param>
        ''' <returns>list of customers</returns>
        Public Function FindCustomersIncludingOnesWithoutContact(ByVal pSearchCriteria As String) As List(Of SearchCustomer)
            Using db As New TorriTixDataContext
                ' The query is only built here and not yet run. Contains becomes a substring match
                ' on each column. Because the contact test is one OrElse branch among the
                ' customer's own columns, customers with no contact rows can still match. A
                ' customer with several matching contacts still appears once, since Any only tests
                ' for existence and does not join rows.
                Dim matches = From c In db.tbl_Customers
                         Where c.col_Anonymized = False AndAlso
                                 (c.col_Address.Contains(pSearchCriteria) OrElse
                                 c.col_Customer.Contains(pSearchCriteria) OrElse
                                 c.col_VisitAddress.Contains(pSearchCriteria) OrElse
                                 c.col_PersonalNumber.Contains(pSearchCriteria) OrElse
                                 c.tbl_ContactCustomers.Any(Function(ct) (ct.col_ContactValue.Contains(pSearchCriteria))))
                ' When col_Address compares equal to vbNullString, the visit address is shown in
                ' its place. Contact values are joined with ", ", so contacts "123" and "456" give
                ' "123, 456". AsEnumerable makes the remaining steps run in memory on the rows the
                ' database returns.
                Dim searchCustomers = (From c In matches
                           Select New SearchCustomer With {
                               .col_ID = c.col_ID,
                               .col_Name = c.col_Customer,
                               .col_Address = If(c.col_Address = vbNullString, c.col_VisitAddress, c.col_Address),
                               .col_PersonalNumber = c.col_PersonalNumber,
                               .col_BirthDate = c.col_BirthDate,
                               .col_Phones = String.Join(", ", (From t In c.tbl_ContactCustomers Select t.col_ContactValue).ToArray)
                           }).AsEnumerable.Distinct

                ' ToList runs the query while db is still open. Returning the deferred query
                ' instead would make it execute after End Using has disposed the context.
                Return searchCustomers.ToList
            End Using
        End Function


        ''' <summary>
        ''' Get customer details by ID
        ''' </summary>
        ''' <param name="pID"></param>
        ''' <returns></returns>
        Public Function GetCustomerDetailsByID(ByVal pID As Integer) As List(Of SearchCustomer)
            Using db As New TorriTixDataContext
                ' The query uses the same projection as the search, so both methods return rows of
                ' the same shape. The list is empty when no customer has the given ID or when that
                ' customer is anonymized.
                Dim matches = From c In db.tbl_Customers
                         Where c.col_Anonymized = False AndAlso
                             c.col_ID = pID
                         Select New SearchCustomer With {
                             .col_ID = c.col_ID,
                             .col_Name = c.col_Customer,
                             .col_Address = If(c.col_Address = vbNullString, c.col_VisitAddress, c.col_Address),
                             .col_PersonalNumber = c.col_PersonalNumber,
                             .col_BirthDate = c.col_BirthDate,
                             .col_Phones = String.Join(", ", (From t In c.tbl_ContactCustomers Select t.col_ContactValue).ToArray)
                        }

                Return matches.ToList
            End Using
        End Function


        ''' <summary>
        ''' This is a flat result row that holds no link to the database. col_Phones contains every
        ''' contact value of the customer, joined into one string, not only phone numbers.
        ''' </summary>
        Public Class SearchCustomer
            Public Property col_ID As Integer
            Public Property col_Name As String
            Public Property col_Address As String
            Public Property col_Phones As String
            Public Property col_PersonalNumber As String
            ''' <summary>
            ''' This property is nullable so that customers without a stored birth date can still be
            ''' returned.
            ''' </summary>
            Public Property col_BirthDate As Date?
        End Class


        Public Class ShortCustomer
            Public Property col_ID As Integer
            Public Property col_CustomerName As String
            Public Property col_Address As String
            Public Property col_City As String
        End Class


#End Region
    End Class


#If False Then
    Public NotInheritable Class ChangeLogHelp
        Private Context As TorriTixDataContext
        Public Sub New(ByVal DbContext As TorriTixDataContext)
            Context = DbContext
        End Sub

        ''' <summary>
        ''' Insert in deferred mode
        ''' </summary>
        ''' <param name="pID"></param>
        ''' <param name="pTableName"></param>
        ''' <param name="pUserID"></param>
        ''' <param name="pTime"></param>
        Public Sub InsertChangeLogHelp(
                ByVal pID As Integer,
                ByVal pTableName As String,
                ByVal pUserID As Integer,
                ByVal pTime As Date)
            Dim t As New tbl_ChangeLogHelp
            With t
                .col_Date = pTime
                .col_RowID = pID
                .col_TableName = pTableName.Replace("dbo.", "")
                .col_UserID = pUserID
            End With
            Context.tbl_ChangeLogHelps.InsertOnSubmit(t)
        End Sub


    End Class

    Public NotInheritable Class WebServiceTransferController

        Public WithEvents WsTransfer As TorriTixDataContext.WsTransfer

        Public Sub New(pDbContext As TorriTixDataContext)
            Me.WsTransfer = New TorriTixDataContext.WsTransfer(pDbContext)

        End Sub


    End Class
#End If


    Partial Public NotInheritable Class AppointmentVisit
        ''' <summary>
        ''' The constructor stores the caller's context instead of creating one, so this object
        ''' shares that context's lifetime and pending changes. The Customer methods above each open
        ''' their own context.
        ''' </summary>
        Private Context As TorriTixDataContext
        Public Sub New(ByVal DbContext As TorriTixDataContext)
            Context = DbContext
        End Sub


    End Class

End Class
