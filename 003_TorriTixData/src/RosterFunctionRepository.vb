' Runs LINQ to SQL queries over roster functions, their member employees, function delegates and
' linked appointments, all through the one data context passed to the constructor. Most methods
' return deferred queries, so the SQL runs only when the caller enumerates the result, and the
' context must still be open at that time. Linked appointment lookup first needs
' DeserializeResourceIds to turn an XML string of Value attributes into integer IDs, and those IDs
' then feed a Contains filter. Employees can be filtered by department in two ways: as one
' translated SQL query, or in memory for each employee after the function lookup.
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports System.Data.SqlClient
Imports System.Xml

''' <summary>
''' Rostering Function Repository
''' </summary>
''' <remarks>Functions are used within rostering</remarks>
Public Class RosterFunctionRepository
    ''' <summary>
    ''' Every query in the class shares this context, and it belongs to the caller, who must keep it
    ''' alive until the returned queries have been enumerated.
    ''' </summary>
    Private ReadOnly Context As TorriTixDataContext

#Region "Constructor"
    Public Sub New(ByVal DbContext As TorriTixDataContext)
        Context = DbContext
    End Sub

#End Region


#Region "Get Functions"
    ''' <summary>
    ''' List all functions
    ''' </summary>
    Public Function GetFunctions() As IEnumerable(Of tbl_RosterFunction)
        ' The query is deferred, so the sort by name runs in SQL only when the caller enumerates.
        Dim functions = From f In Context.tbl_RosterFunctions
                        Select f
                        Order By f.col_Name
        Return functions
    End Function

    ''' <summary>
    ''' Returns the same rows and order as GetFunctions, but as IQueryable, so filters a caller adds
    ''' are still translated to SQL.
    ''' </summary>
    Public Function GetFunctionsList() As IQueryable(Of tbl_RosterFunction)
        Return From function_ In Context.tbl_RosterFunctions _
               Order By function_.col_Name _
               Select function_
    End Function

    ''' <summary>
    ''' Keeps only rows whose col_Inactivated flag is False, sorted by name.
    ''' </summary>
    Public Function GetActiveFunctionsReadOnly() As IQueryable(Of tbl_RosterFunction)
        Dim functions = From f In Context.tbl_RosterFunctions _
                        Where f.col_Inactivated = False
                        Order By f.col_Name
                        Select f
        Return functions
    End Function

    Public Function GetFunctionByID(ByVal pID As Integer) As tbl_RosterFunction
        Dim fun = From f In Context.tbl_RosterFunctions
                  Where f.col_ID = pID
                  Select f
        ' SingleOrDefault returns Nothing when no row has this ID and throws if more than one
        ' does.
        Return fun.SingleOrDefault
    End Function

#End Region

    ''' <summary>
    ''' Get employees who are members of the function
    ''' </summary>
    Public Function GetEmployeesByFunctionID(ByVal pFunctionID As Integer) As IEnumerable(Of tbl_RosterEmployee)
        ' Joins through the employee-function link rows with no Distinct, so an employee linked to
        ' the same function twice appears twice.
        Dim employees = From e In Context.tbl_RosterEmployees _
                        From ef In e.tbl_RosterEmployeeFunctions
                        Where ef.col_FunctionID = pFunctionID _
                        Select e
        Return employees
    End Function

    Public Function IsBelongToFunction(ByVal pEmployeeID As Integer, ByVal pFunctionID As Integer) As Boolean
        Dim result = From e In Context.tbl_RosterEmployees _
                        From ef In e.tbl_RosterEmployeeFunctions
                        Where ef.col_FunctionID = pFunctionID _
                        And e.col_ID = pEmployeeID _
                        Select e
        ' Count is sent to the database as a COUNT query, and one or more matches give True.
        If result.Count < 1 Then
            'This employee does not belong to this function
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Get a list of employees who are members of the function and have the role in the list of specific departments
    ''' </summary>
    Public Function GetEmployeesByFunctionListAndDepartmentList(ByVal pFunctionList As List(Of Integer), _
    ByVal pDepartmentList As List(Of Integer)) As IEnumerable(Of tbl_RosterEmployee)

        ' Both lists become SQL IN filters, and an empty list matches nothing. Distinct removes an
        ' employee who matches through several functions before the rows are ordered by first and
        ' last name.
        Dim Results = From e In Context.tbl_RosterEmployees _
                           From ef In e.tbl_RosterEmployeeFunctions
                           Where pFunctionList.Contains(ef.col_FunctionID) _
                           And e.tbl_RosterEmployeeDepartments.Any(Function(d) pDepartmentList.Contains(d.col_DepartmentID)) _
                           Select e Distinct _
                           Order By e.col_FirstName, e.col_LastName


        Return Results

    End Function


    ''' <summary>
    ''' Used within <see cref= GetEmployeesByFunctionAndDepartmentList>
    ''' </summary>
    Private Function GetEmployeeDepartmentIds(ByVal pEmployee As tbl_RosterEmployee) As List(Of Integer)

        Dim resultList As New List(Of Integer)

        ' Reads the employee's department link rows, which may load them from the database for
        ' each employee.
        resultList = (From e In pEmployee.tbl_RosterEmployeeDepartments Select e.col_DepartmentID).ToList

        Return resultList
    End Function

    Public Function GetEmployeesByFunctionAndDepartmentList( _
    ByVal pFunctionID As Integer, ByVal pDepartmentsList As List(Of Integer)) As IEnumerable(Of tbl_RosterEmployee)

        ' Filters in memory after GetEmployeesByFunctionID. For example, an employee in
        ' departments {2,5} checked against a list of {5,9} intersects on {5}, so that employee is
        ' kept.
        Dim result = From e In GetEmployeesByFunctionID(pFunctionID) _
                    Where pDepartmentsList.Intersect(Me.GetEmployeeDepartmentIds(e)).Any Select e

        Return result
    End Function

#Region "Appointment Methods"
    ''' <summary>
    ''' Get appointments from the list of Appointment IDs stored in another Appointment
    ''' </summary>
    Public Function LinkedAppointments(ByVal pAppointment As tbl_RosterAppointment) As IEnumerable(Of tbl_RosterAppointment)
        ' The XML is parsed right away, while the appointment query stays deferred. A Nothing or
        ' empty col_LinkedAppointments gives an empty ID list, so no appointments are returned.
        Dim idList As List(Of Integer) = DeserializeResourceIds(pAppointment.col_LinkedAppointments)
        Dim appointmentlist = From a In Context.tbl_RosterAppointments _
        Where idList.Contains(a.col_ID) _
        Select a
        Return appointmentlist
    End Function
#End Region

#Region "Function Delegates"
    ''' <summary>
    ''' List all delegates of the function
    ''' </summary>
    ''' <param name="pFunctionID">Function ID </param>
    Public Function GetFunctionDelegates(ByVal pFunctionID As Integer) As IQueryable(Of tbl_RosterFunctionDelegate)
        Try
            Dim delegates = From d In Context.tbl_RosterFunctionDelegates _
                            Where d.col_FunctionID = pFunctionID _
                            Select d
            Return delegates

        Catch ex As Exception
            Return Nothing
        End Try

    End Function
#End Region


    ''' <summary>
    ''' Deserialize ResourceIDs for Multi or Individual resource. Necessary to allow use in <see cref= LinkedAppointments>
    ''' </summary>
    ''' <param name="CustomField"> Resource (ID) used to create the appointment</param>
    Public Function DeserializeResourceIds(ByVal CustomField As String) As List(Of Integer)
        Dim ids As New List(Of Integer)

        Dim xmldoc As New XmlDocument
        ' With no resolver, LoadXml does not fetch external DTDs or entities.
        xmldoc.XmlResolver = Nothing
        Dim nodeList As XmlNodeList
        Dim attCollection As XmlAttributeCollection
        If CustomField IsNot Nothing AndAlso CustomField <> String.Empty Then
            ' Malformed XML makes LoadXml throw an XmlException, which passes up to the caller.
            xmldoc.LoadXml(CustomField)
            ' The "*" pattern matches every element at any depth in document order, so <R><I
            ' Value="3"/><I Value="x"/></R> yields [3], because the root has no Value attribute
            ' and "x" is not an integer.
            nodeList = xmldoc.GetElementsByTagName("*")
            For Each node As XmlNode In nodeList
                attCollection = node.Attributes
                If attCollection("Value") IsNot Nothing AndAlso Not String.IsNullOrEmpty(attCollection("Value").Value) Then
                    Dim res As Integer
                    ' Values that are not integers are skipped without error, and duplicate IDs
                    ' are kept.
                    If Integer.TryParse(attCollection("Value").Value, res) Then
                        Dim id As Integer = CInt(attCollection("Value").Value)
                        ids.Add(id)
                    End If
                End If
            Next
        End If
        Return ids
    End Function

    Public Function GetFunctionsByDepartmentList(Optional ByVal pDepartmentIDs As List(Of Integer) = Nothing, Optional ByVal pUseSharedContext As Boolean = True) As IEnumerable(Of tbl_RosterFunction)

        Dim RosterFunctions As IQueryable(Of tbl_RosterFunction)

        ' With a department list, functions are filtered by department and left unsorted. With
        ' Nothing, every function is returned, sorted by name.
        If pDepartmentIDs IsNot Nothing Then
            RosterFunctions = From d In Context.tbl_RosterFunctions _
                Where pDepartmentIDs.Contains(d.col_DepartmentID) _
                Select d
        Else
            RosterFunctions = (From function_ In Context.tbl_RosterFunctions Order By function_.col_Name Select function_)

        End If


        Return RosterFunctions
    End Function

    Public Function GetUsersForImporting(Optional ByVal pUseSharedContext As Boolean = True) As IEnumerable(Of usp_RosterGetUsersWithDepartmentsResult)
        ' Runs the stored procedure through the context, and its result set can be enumerated only
        ' once.
        Return Context.usp_RosterGetUsersWithDepartments()
    End Function

End Class
