' Builds LINQ to SQL queries over the roster employee tables through the data context given to the
' constructor. Most methods return the query unexecuted, so it runs against the database only when
' the caller enumerates it, and the context must still be usable then. Only GetEmployeeByID runs
' its query at once.
Imports System.Data.Linq
Imports pvStdLib
Public Class RosterEmployeeRepository
    ''' <summary>
    ''' Every query below is built from this one context; the class never creates or disposes it.
    ''' </summary>
    Private ReadOnly Context As TorriTixDataContext

    Sub New(DbContext As TorriTixDataContext)
        Context = DbContext
    End Sub

    Public Function GetEmployeeList() As IEnumerable(Of tbl_RosterEmployee)
        ' Sorted by ShortName, while the other employee lists sort by first name.
        Dim Qry = From e In Context.tbl_RosterEmployees _
                    Select e _
                    Order By e.ShortName

        Return Qry
    End Function

    Public Function GetEmployeeQList() As IQueryable(Of tbl_RosterEmployee)
        Dim Qry = From e In Context.tbl_RosterEmployees _
                    Order By e.col_FirstName _
                    Select e

        Return Qry
    End Function

    Public Function GetActiveEmployeeQList() As IQueryable(Of tbl_RosterEmployee)
        Try
            Dim Qry = From e In Context.tbl_RosterEmployees _
                        Where e.col_Inactivated = False _
                        Order By e.col_FirstName _
                        Select e

            Return Qry

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Function GetActiveEmployeeFunctionsReadOnly() As IQueryable(Of tbl_RosterEmployeeFunction)
        ' Filters through each assignment's employee link, so an assignment is kept only while its
        ' employee is active.
        Dim Qry = From F In Context.tbl_RosterEmployeeFunctions
                  Where F.tbl_RosterEmployee.col_Inactivated = False
                  Select F

        Return Qry
    End Function

    Public Function GetEmployeeByID(pID As Integer) As tbl_RosterEmployee
        Dim Q = From e In Context.tbl_RosterEmployees _
            Where e.col_ID = pID _
            Select e

        ' Single runs the query now and throws when no employee, or more than one, has the ID.
        Dim Rec As tbl_RosterEmployee = Q.Single
        Return Rec
    End Function

    Public Function GetEmployeeFunctionsList(ByVal pEmployeeID As Integer) As IEnumerable(Of tbl_RosterFunction)
        Try
            ' Walks from each function to its employee links, so a function comes back once per
            ' matching link row.
            Dim Qry = From f In Context.tbl_RosterFunctions _
                      From ef In f.tbl_RosterEmployeeFunctions _
                      Where ef.col_EmployeeID = pEmployeeID _
                      Select f

            Return Qry

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function


    Public Function GetEmployeesByDepartmentList(pDepartmentIDs As List(Of Integer)) As IEnumerable(Of tbl_RosterEmployee)
        Try
            ' Contains becomes an SQL IN list, and an employee is returned once per matching
            ' department: with IDs {1, 2} and an employee in both, that employee appears twice. An
            ' empty list matches nothing.
            Dim Qry = From e In Context.tbl_RosterEmployees _
                      From ed In e.tbl_RosterEmployeeDepartments _
                      Where pDepartmentIDs.Contains(ed.col_DepartmentID) _
                      Select e _
                      Order By e.col_FirstName

            Return Qry

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Function GetEmployeeDelegates(ByVal pEmployeeID As Integer) As IQueryable(Of tbl_RosterEmployeeDelegate)
        Try
            ' Matches on the delegator column only.
            Dim Qry = From d In Context.tbl_RosterEmployeeDelegates _
                      Where d.col_Delegator = pEmployeeID _
                      Select d

            Return Qry

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Function GetEmployeesAssociatedWithUser(ByVal pUserID As Integer) As IQueryable(Of tbl_RosterEmployee)
        Try

            ' Zero, one or many employees can match the user ID.
            Dim Qry = From e In Context.tbl_RosterEmployees _
                        Where e.col_RefUserID = pUserID _
                        Select e


            Return Qry

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

End Class
