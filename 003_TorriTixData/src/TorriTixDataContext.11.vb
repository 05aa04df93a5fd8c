' Extends a LINQ to SQL DataContext with typed wrappers around SQL Server stored procedures and
' functions, a dispose routine that runs a callback and flushes a performance log, and helpers for
' dirty reads, change detection and turning off concurrency checks. Each wrapper passes its own
' reflected MethodInfo to the base class, which reads the Function and Parameter attributes to
' build the SQL call, so a signature must match the database object it names. Table-valued
' functions return deferred queries that can be composed into larger LINQ queries; procedures run
' at once. The dispose logic guards against running twice.
Option Explicit On
Option Infer Off

Imports System.Data.Linq
Imports Torritix.Utility.Assist
Imports System.Data.Linq.Mapping
Imports System.Reflection
Imports Torritix.AppConfig
Imports Torritix.Utility

Partial Public Class TorriTixDataContext
Inherits System.Data.Linq.DataContext

    ''' <summary>
    ''' WithEvents lets methods in this class use Handles clauses on these fields; assigning a
    ''' different instance moves those handlers to the new object, and assigning Nothing detaches
    ''' them.
    ''' </summary>
    Public WithEvents InventoryLocation As m_InventoryLocation

    Public WithEvents InventoryMovement As m_InventoryMovement

    Public WithEvents InventoryPermission As m_InventoryPermission

    Public WithEvents InventoryStock As m_InventoryStock

    Public WithEvents InventoryUnit As m_InventoryUnit

    ''' <summary>
    ''' Like the inventory fields above, this is a public, freely reassignable field with no
    ''' initialiser in this class, so it stays Nothing until some caller assigns it.
    ''' </summary>
    Public WithEvents PurchaseOrders As m_PurchaseOrder

    ''' <summary>
    ''' The Function attribute names the stored procedure, and each Parameter attribute gives the
    ''' SQL parameter name and type; a Nothing value in a Nullable argument is sent to the procedure
    ''' as NULL.
    ''' </summary>
    <[Function](Name:="dbo.usp_InventoryGetLIFOAggregatedCostUnitMovements")> _
    Public Function usp_InventoryGetLIFOAggregatedCostUnitMovements(<Parameter(Name:="ItemID", DbType:="Int")> ByVal itemID As System.Nullable(Of Integer), <Parameter(Name:="WarehouseID", DbType:="Int")> ByVal warehouseID As System.Nullable(Of Integer)) As ISingleResult(Of usp_InventoryGetLIFOAggregatedCostUnitMovementsResult)
        ' GetCurrentMethod has to be evaluated inside this wrapper, because the base class reads
        ' the attributes from the MethodInfo it is given; moving this call into a shared helper
        ' would hand over the helper's metadata instead.
        Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo), itemID, warehouseID)

        ' The ISingleResult streams the procedure's rows into result objects and can be enumerated
        ' only once, so callers that need the rows more than once must copy them, for example with
        ' ToList.
        Return CType(result.ReturnValue, System.Data.Linq.ISingleResult(Of usp_InventoryGetLIFOAggregatedCostUnitMovementsResult))
    End Function

    ''' <summary>
    ''' Same pattern as the LIFO wrapper above: same two arguments, different procedure and result
    ''' type, so both wrappers must be kept in step with their procedures separately.
    ''' </summary>
    <[Function](Name:="dbo.usp_InventoryGetAverageAggregatedCostUnitMovements")> _
    Public Function usp_InventoryGetAverageAggregatedCostUnitMovements(<Parameter(Name:="ItemID", DbType:="Int")> ByVal itemID As System.Nullable(Of Integer), <Parameter(Name:="WarehouseID", DbType:="Int")> ByVal warehouseID As System.Nullable(Of Integer)) As ISingleResult(Of usp_InventoryGetAverageAggregatedCostUnitMovementsResult)
        Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo), itemID, warehouseID)

        Return CType(result.ReturnValue, System.Data.Linq.ISingleResult(Of usp_InventoryGetAverageAggregatedCostUnitMovementsResult))
    End Function

    ''' <summary>
    ''' IsComposable marks a table-valued function. The parameters have no Name, so the SQL
    ''' parameter names come from the Visual Basic parameter names, and renaming dateFrom or dateTo
    ''' changes what is sent.
    ''' </summary>
    <[Function](Name:="dbo.ufn_GetStockBalanceOnPeriod", IsComposable:=True)> _
    Public Function ufn_GetStockBalanceOnPeriod(<Parameter(DbType:="DateTime")> ByVal dateFrom As System.Nullable(Of Date), <Parameter(DbType:="DateTime")> ByVal dateTo As System.Nullable(Of Date)) As IQueryable(Of ufn_GetStockBalanceOnPeriodResult)
        ' CreateMethodCallQuery does not touch the database; the returned IQueryable runs only
        ' when enumerated, and any Where, Join or Select added first is translated into the same
        ' SQL statement.
        Return Me.CreateMethodCallQuery(Of ufn_GetStockBalanceOnPeriodResult)(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo), dateFrom, dateTo)
    End Function

    <[Function](Name:="dbo.ufn_GetStockBalanceOnDate", IsComposable:=True)> _
    Public Function ufn_GetStockBalanceOnDate(<Parameter(Name:="Date", DbType:="DateTime")> ByVal [date] As System.Nullable(Of Date)) As IQueryable(Of ufn_GetStockBalanceOnDateResult)
        ' The parameter is bracketed because Date is a keyword in Visual Basic; the Name on its
        ' attribute still maps it to @Date in SQL.
        Return Me.CreateMethodCallQuery(Of ufn_GetStockBalanceOnDateResult)(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo), [date])
    End Function

    <[Function](Name:="dbo.ufn_GetStockMovementsInPeriod", IsComposable:=True)> _
    Public Function ufn_GetStockMovementsInPeriod(<Parameter(Name:="DateFrom", DbType:="DateTime")> ByVal dateFrom As System.Nullable(Of Date), <Parameter(Name:="DateTo", DbType:="DateTime")> ByVal dateTo As System.Nullable(Of Date)) As IQueryable(Of ufn_GetStockMovementsInPeriodResult)
        ' Unlike the stock-balance function above, this one gives explicit parameter names, so
        ' renaming the Visual Basic parameters here does not change the SQL call.
        Return Me.CreateMethodCallQuery(Of ufn_GetStockMovementsInPeriodResult)(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo), dateFrom, dateTo)
    End Function

    <[Function](Name:="dbo.usp_ActiveAnimalAndOwnerByName")> _
    Public Function usp_ActiveAnimalAndOwnerByName(<Parameter(DbType:="NVarChar(10)")> ByVal pName As String) As ISingleResult(Of usp_ActiveAnimalAndOwnerByNameResult)
        ' The name parameter is declared as NVarChar(10), so the declared length, not the length
        ' of the string passed, is what the mapping sends for the parameter's type.
        Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo), pName)

        Return CType(result.ReturnValue, System.Data.Linq.ISingleResult(Of usp_ActiveAnimalAndOwnerByNameResult))
    End Function

    <[Function](Name:="dbo.usp_JournalsList")> _
    Public Function usp_JournalsList(<Parameter(Name:="LanguageCode", DbType:="NVarChar(2)")> ByVal languageCode As String) As ISingleResult(Of usp_JournalsListResult)
        ' The two-character LanguageCode parameter is passed through as given; the wrapper does no
        ' validation of its own.
        Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo), languageCode)

        Return CType(result.ReturnValue, System.Data.Linq.ISingleResult(Of usp_JournalsListResult))
    End Function

    ''' <summary>
    ''' A composable scalar function can appear inside a LINQ query, where it is translated inline;
    ''' a direct call like this one sends a single SELECT of the function and casts the scalar back,
    ''' so a NULL result comes back as Nothing.
    ''' </summary>
    <[Function](Name:="dbo.ufn_GetAnimalDiagnosesAsString", IsComposable:=True)> _
    Public Function ufn_GetAnimalDiagnosesAsString(<Parameter(Name:="AnimalID", DbType:="Int")> ByVal animalID As System.Nullable(Of Integer)) As String
        Return CType(Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo), animalID).ReturnValue, String)
    End Function

    <[Function](Name:="dbo.ufn_GetAnimalMedicationsAsString", IsComposable:=True)> _
    Public Function ufn_GetAnimalMedicationsAsString(<Parameter(Name:="AnimalID", DbType:="Int")> ByVal animalID As System.Nullable(Of Integer)) As String
        Return CType(Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo), animalID).ReturnValue, String)
    End Function

    ''' <summary>
    ''' The retLanguage parameter is typed VarChar(5) here, while the animals function further down
    ''' types its own as VarChar(50).
    ''' </summary>
    <[Function](Name:="dbo.ufn_GetCustomerSpeciesAsString", IsComposable:=True)> _
    Public Function ufn_GetCustomerSpeciesAsString(<Parameter(Name:="CustomerID", DbType:="Int")> ByVal customerID As System.Nullable(Of Integer), <Parameter(DbType:="VarChar(5)")> ByVal retLanguage As String) As String
        Return CType(Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo), customerID, retLanguage).ReturnValue, String)
    End Function

    <[Function](Name:="dbo.usp_GetGoldCustomers")> _
    Public Function usp_GetGoldCustomers(<Parameter(Name:="Percentage", DbType:="Int")> ByVal percentage As System.Nullable(Of Integer), <Parameter(Name:="Months", DbType:="Int")> ByVal months As System.Nullable(Of Integer)) As ISingleResult(Of usp_GetGoldCustomersResult)
        ' Percentage and Months are forwarded unchanged; any meaning given to NULL or zero is
        ' decided by the procedure, not by this wrapper.
        Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo), percentage, months)

        Return CType(result.ReturnValue, System.Data.Linq.ISingleResult(Of usp_GetGoldCustomersResult))
    End Function

    <[Function](Name:="dbo.usp_RosterGetUsersWithDepartments")> _
    Public Function usp_RosterGetUsersWithDepartments() As ISingleResult(Of usp_RosterGetUsersWithDepartmentsResult)
        ' With no arguments, only the context itself and the MethodInfo are passed to the base
        ' class.
        Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo))

        Return CType(result.ReturnValue, System.Data.Linq.ISingleResult(Of usp_RosterGetUsersWithDepartmentsResult))
    End Function

    <[Function](Name:="dbo.ufn_BillTotal", IsComposable:=True)> _
    Public Function ufn_BillTotal(<Parameter(DbType:="Int")> ByVal col_BillID As System.Nullable(Of Integer), <Parameter(DbType:="Bit")> ByVal col_InclusiveTaxes As System.Nullable(Of Boolean)) As System.Nullable(Of Decimal)
        ' The return type is Nullable(Of Decimal), so a NULL from the function comes back as
        ' Nothing rather than zero, and callers must check HasValue before doing arithmetic.
        Return CType(Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo), col_BillID, col_InclusiveTaxes).ReturnValue, System.Nullable(Of Decimal))
    End Function

    <[Function](Name:="dbo.usp_AllAnimalAndOwnerByName")> _
    Public Function usp_AllAnimalAndOwnerByName(<Parameter(DbType:="NVarChar(10)")> ByVal pName As String) As ISingleResult(Of usp_AllAnimalAndOwnerByNameResult)
        Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo), pName)

        Return CType(result.ReturnValue, System.Data.Linq.ISingleResult(Of usp_AllAnimalAndOwnerByNameResult))
    End Function

    <[Function](Name:="dbo.usp_GetIsGoldCustomer")> _
    Public Function usp_GetIsGoldCustomer(<Parameter(Name:="CustomerID", DbType:="Int")> ByVal customerID As System.Nullable(Of Integer), <Parameter(Name:="Percentage", DbType:="Int")> ByVal percentage As System.Nullable(Of Integer), <Parameter(Name:="Months", DbType:="Int")> ByVal months As System.Nullable(Of Integer)) As Integer
        ' An Integer return type maps to the procedure's RETURN value, not to a result set, so any
        ' rows the procedure selects are not exposed by this wrapper.
        Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo), customerID, percentage, months)

        Return CType(result.ReturnValue, Integer)
    End Function

    <[Function](Name:="dbo.usp_BillNumberGetNextOrdinal")> _
    Public Function usp_BillNumberGetNextOrdinal(<Parameter(Name:="BillID", DbType:="Int")> ByVal billID As System.Nullable(Of Integer), <Parameter(Name:="BillYear", DbType:="Int")> ByVal billYear As System.Nullable(Of Integer), <Parameter(Name:="BillPrefix", DbType:="NVarChar(10)")> ByVal billPrefix As String, <Parameter(Name:="NextOrdinal", DbType:="Int")> ByRef nextOrdinal As System.Nullable(Of Integer)) As Integer
        ' nextOrdinal is ByRef, so its current value is sent in and the base class treats the
        ' parameter as input-output.
        Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo), billID, billYear, billPrefix, nextOrdinal)

        ' GetParameterValue takes the zero-based position among the wrapper's parameters, so 3 is
        ' NextOrdinal (billID 0, billYear 1, billPrefix 2); reordering the signature needs this
        ' index changed too.
        nextOrdinal = CType(result.GetParameterValue(3), System.Nullable(Of Integer))
        ' The Integer returned is the procedure's RETURN code, while the ordinal itself comes back
        ' through nextOrdinal.
        Return CType(result.ReturnValue, Integer)
    End Function

    <[Function](Name:="dbo.usp_GetTaskReminders")> _
    Public Function usp_GetTaskReminders(<Parameter(Name:="RoleNameId", DbType:="Int")> ByVal roleNameId As System.Nullable(Of Integer), <Parameter(Name:="UserID", DbType:="Int")> ByVal userID As System.Nullable(Of Integer), <Parameter(Name:="DueInMinutes", DbType:="Int")> ByVal dueInMinutes As System.Nullable(Of Integer)) As ISingleResult(Of usp_GetTaskRemindersResult)
        ' DueInMinutes and the role and user ids are forwarded as given, and the base class builds
        ' the call from the mapped Parameter names, not from argument order alone.
        Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo), roleNameId, userID, dueInMinutes)

        Return CType(result.ReturnValue, System.Data.Linq.ISingleResult(Of usp_GetTaskRemindersResult))
    End Function

    <[Function](Name:="dbo.usp_BusinessAnalytics_Sales")> _
    Public Function usp_BusinessAnalytics_Sales(<Parameter(Name:="LanguageCode", DbType:="NVarChar(2)")> ByVal languageCode As String, <Parameter(Name:="Years", DbType:="Int")> ByVal years As System.Nullable(Of Integer)) As ISingleResult(Of usp_BusinessAnalytics_SalesResult)
        Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo), languageCode, years)

        Return CType(result.ReturnValue, System.Data.Linq.ISingleResult(Of usp_BusinessAnalytics_SalesResult))
    End Function

    <[Function](Name:="dbo.usp_EnableOleAutomationProcedures")> _
    Public Function usp_EnableOleAutomationProcedures() As ISingleResult(Of usp_EnableOleAutomationProceduresResult)
        Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo))

        Return CType(result.ReturnValue, System.Data.Linq.ISingleResult(Of usp_EnableOleAutomationProceduresResult))
    End Function

    <[Function](Name:="dbo.usp_GetAnimalsLatestAppointment")> _
    Public Function usp_GetAnimalsLatestAppointment(<Parameter(Name:="AnimalID", DbType:="Int")> ByVal animalID As System.Nullable(Of Integer), <Parameter(Name:="CustomerID", DbType:="Int")> ByVal customerID As System.Nullable(Of Integer), <Parameter(Name:="Date", DbType:="DateTime")> ByRef [date] As System.Nullable(Of Date)) As Integer
        ' [date] is ByRef, so the caller's value goes in and the procedure's output comes back in
        ' the same variable.
        Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo), animalID, customerID, [date])

        ' Index 2 is the zero-based position of Date after animalID and customerID; the ByRef
        ' variable is only written after the call has completed.
        [date] = CType(result.GetParameterValue(2), System.Nullable(Of Date))
        Return CType(result.ReturnValue, Integer)
    End Function

    <[Function](Name:="dbo.usp_BusinessAnalytics_Patient")> _
    Public Function usp_BusinessAnalytics_Patient(<Parameter(Name:="LanguageCode", DbType:="NVarChar(2)")> ByVal languageCode As String, <Parameter(Name:="Years", DbType:="Int")> ByVal years As System.Nullable(Of Integer)) As ISingleResult(Of usp_BusinessAnalytics_PatientResult)
        Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo), languageCode, years)

        Return CType(result.ReturnValue, System.Data.Linq.ISingleResult(Of usp_BusinessAnalytics_PatientResult))
    End Function

    <[Function](Name:="dbo.usp_ChangeLogDistinctEntriesByTableName")> _
    Public Function usp_ChangeLogDistinctEntriesByTableName(<Parameter(Name:="TableName", DbType:="NVarChar(150)")> ByVal tableName As String, <Parameter(Name:="IncludeArchive", DbType:="Bit")> ByVal includeArchive As System.Nullable(Of Boolean)) As ISingleResult(Of usp_ChangeLogDistinctEntriesByTableNameResult)
        Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo), tableName, includeArchive)

        Return CType(result.ReturnValue, System.Data.Linq.ISingleResult(Of usp_ChangeLogDistinctEntriesByTableNameResult))
    End Function

    <[Function](Name:="dbo.ufn_GetCustomerAnimalsAsString", IsComposable:=True)> _
    Public Function ufn_GetCustomerAnimalsAsString(<Parameter(Name:="CustomerID", DbType:="Int")> ByVal customerID As System.Nullable(Of Integer), <Parameter(DbType:="VarChar(50)")> ByVal retLanguage As String) As String
        Return CType(Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo), customerID, retLanguage).ReturnValue, String)
    End Function

    <[Function](Name:="dbo.usp_PatientRecordsList")> _
    Public Function usp_PatientRecordsList(<Parameter(DbType:="NVarChar(2)")> ByVal language As String, <Parameter(Name:="ClinicID", DbType:="Int")> ByVal clinicID As System.Nullable(Of Integer), <Parameter(Name:="DepartmentID", DbType:="Int")> ByVal departmentID As System.Nullable(Of Integer), <Parameter(Name:="RecordStatusID", DbType:="Int")> ByVal recordStatusID As System.Nullable(Of Integer), <Parameter(Name:="AnimalStatusID", DbType:="Int")> ByVal animalStatusID As System.Nullable(Of Integer), <Parameter(Name:="UserID", DbType:="Int")> ByVal userID As System.Nullable(Of Integer), <Parameter(Name:="AfterDate", DbType:="DateTime")> ByVal afterDate As System.Nullable(Of Date)) As ISingleResult(Of usp_PatientRecordsListResult)
        ' Seven arguments must be passed in the same order as the parameters of this signature.
        ' The first has no Name, so its SQL name comes from the Visual Basic parameter name,
        ' language.
        Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo), language, clinicID, departmentID, recordStatusID, animalStatusID, userID, afterDate)

        Return CType(result.ReturnValue, System.Data.Linq.ISingleResult(Of usp_PatientRecordsListResult))
    End Function

    <[Function](Name:="dbo.usp_GetBillSubByJournalID")> _
    Public Function usp_GetBillSubByJournalID(<Parameter(Name:="JournalID", DbType:="Int")> ByVal journalID As System.Nullable(Of Integer), <Parameter(Name:="AccountKeyEnumID", DbType:="Int")> ByVal accountKeyEnumID As System.Nullable(Of Integer)) As ISingleResult(Of tbl_BillSub)
        ' The rows are materialised as tbl_BillSub entities rather than a result class, so the
        ' procedure's columns must match that entity's mapping, and with object tracking on, the
        ' rows are attached to this context.
        Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo), journalID, accountKeyEnumID)

        Return CType(result.ReturnValue, System.Data.Linq.ISingleResult(Of tbl_BillSub))
    End Function

    <[Function](Name:="dbo.usp_GetVisitsOpenBills")> _
    Public Function usp_GetVisitsOpenBills() As ISingleResult(Of usp_GetVisitsOpenBillsResult)
        Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo))

        Return CType(result.ReturnValue, System.Data.Linq.ISingleResult(Of usp_GetVisitsOpenBillsResult))
    End Function

    <[Function](Name:="dbo.usp_GetLastSalesByCustomer")> _
    Public Function usp_GetLastSalesByCustomer(<Parameter(Name:="CustomerId", DbType:="Int")> ByVal customerId As System.Nullable(Of Integer), <Parameter(Name:="NumberOfLastSales", DbType:="Int")> ByVal numberOfLastSales As System.Nullable(Of Integer)) As ISingleResult(Of usp_GetLastSalesByCustomerResult)
        Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo), customerId, numberOfLastSales)

        Return CType(result.ReturnValue, System.Data.Linq.ISingleResult(Of usp_GetLastSalesByCustomerResult))
    End Function

    <[Function](Name:="dbo.usp_GetBillByJournalID")> _
    Public Function usp_GetBillByJournalID(<Parameter(DbType:="Int")> ByVal col_JournalID As System.Nullable(Of Integer)) As ISingleResult(Of tbl_Bill)
        ' As with the bill-sub wrapper, rows become tracked tbl_Bill entities, and col_JournalID
        ' is sent under its Visual Basic name because the attribute gives no Name.
        Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo), col_JournalID)

        Return CType(result.ReturnValue, System.Data.Linq.ISingleResult(Of tbl_Bill))
    End Function

    <[Function](Name:="dbo.usp_GetAnimalsAppointmentsWithSubject")> _
    Public Function usp_GetAnimalsAppointmentsWithSubject(<Parameter(Name:="AnimalID", DbType:="Int")> ByVal animalID As System.Nullable(Of Integer), <Parameter(Name:="CustomerID", DbType:="Int")> ByVal customerID As System.Nullable(Of Integer)) As ISingleResult(Of usp_GetAnimalsAppointmentsWithSubjectResult)
        Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo), animalID, customerID)

        Return CType(result.ReturnValue, System.Data.Linq.ISingleResult(Of usp_GetAnimalsAppointmentsWithSubjectResult))
    End Function

    <[Function](Name:="dbo.usp_GetAnimalsFutureAppointments")> _
    Public Function usp_GetAnimalsFutureAppointments(<Parameter(Name:="AnimalID", DbType:="Int")> ByVal animalID As System.Nullable(Of Integer), <Parameter(Name:="CustomerID", DbType:="Int")> ByVal customerID As System.Nullable(Of Integer), <Parameter(Name:="NumberOfAppointments", DbType:="Int")> ByVal numberOfAppointments As System.Nullable(Of Integer)) As ISingleResult(Of usp_GetAnimalsFutureAppointmentsResult)
        ' NumberOfAppointments is passed through unchanged; any limit it sets is applied by the
        ' procedure, not here.
        Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, System.Reflection.MethodInfo), animalID, customerID, numberOfAppointments)

        Return CType(result.ReturnValue, System.Data.Linq.ISingleResult(Of usp_GetAnimalsFutureAppointmentsResult))
    End Function

#Region "Implications"

    ''' <summary>
    ''' Set by Dispose before any cleanup; it is public and writable, and setting it to True
    ''' beforehand makes Dispose skip the callback, the log flush and the base dispose.
    ''' </summary>
    Public Property IsDisposed As Boolean

    ''' <summary>
    ''' Optional callback run once by Dispose, before the performance log is written and before the
    ''' base class releases the connection.
    ''' </summary>
    Friend Property OnDispose As Action

    Protected Overrides Sub Dispose(disposing As Boolean)
        ' The guard makes every call after the first a no-op, including a call made while the
        ' first is still running.
        If IsDisposed = False Then
            ' The flag is set before the callback runs, so if OnDispose disposes this context
            ' again, that nested call returns at once instead of looping.
            IsDisposed = True
            Try
                If OnDispose IsNot Nothing Then
                    OnDispose.Invoke()
                    ' Clearing the delegate after invoking it drops the reference to whatever the
                    ' callback holds.
                    OnDispose = Nothing
                End If
                ' Performance logging is switched by the clinic setting, and the flush only
                ' happens when Log is an OutputLogger; any other writer assigned to Log is left
                ' alone.
                If Settings.Clinic.LogPerfomanceInfo Then
                    If TypeOf Log Is OutputLogger Then
                        Dim outputLog As OutputLogger = CType(Log, OutputLogger)
                        outputLog.Log()
                    End If
                End If
            Catch e As Exception

            End Try
            ' Called only inside the guard, so the base class disposes once even if this method
            ' runs several times.
            MyBase.Dispose(disposing)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Sets READ UNCOMMITTED for the session, so later queries on this context may read rows that
    ''' other transactions have not committed yet.
    ''' </summary>
    Public Sub SetTransactionIsolationLevelReadUncommitted()
        ' Opening the connection here keeps it open, because the DataContext does not close a
        ' connection the caller opened, so the SET applies to the queries that follow. If the
        ' connection is already open, Open throws, so this must be called at most once and before
        ' anything else opens it.
        Connection.Open()
        ExecuteCommand("SET TRANSACTION ISOLATION LEVEL READ UNCOMMITTED;")
    End Sub

    Public ReadOnly Property HasChanges As Boolean
        Get
            ' GetChangeSet works out pending inserts, updates and deletes from every tracked
            ' object each time the property is read, so the cost grows with the number of tracked
            ' entities.
            Dim changes As ChangeSet = Me.GetChangeSet
            ' OrElse stops at the first non-empty list; a new, unattached context returns False.
            Return changes.Deletes.Count > 0 OrElse changes.Inserts.Count > 0 OrElse changes.Updates.Count > 0

        End Get
    End Property

    ''' <summary>
    ''' Sets UpdateCheck to Never on every non-key column of every mapped table, so later updates
    ''' and deletes use only the primary key in their WHERE clause and no longer fail when another
    ''' user changed the row.
    ''' </summary>
    Public Sub TurnOffUpdateChecks()
        ' These are the context's mapping objects, which may be shared with other contexts that
        ' use the same mapping source, so the change can outlive this instance.
        For Each metaTable As MetaTable In Mapping.GetTables()
            Dim dataMembers As System.Collections.ObjectModel.ReadOnlyCollection(Of MetaDataMember) = metaTable.RowType.DataMembers
            For Each metaMember As MetaDataMember In dataMembers
                ' Primary keys are skipped because they always identify the row in the WHERE
                ' clause whatever their UpdateCheck is.
                If Not metaMember.IsPrimaryKey Then

                    Dim mtype As Type = metaMember.GetType
                    ' The metadata type is identified by its class name because it is not public
                    ' and cannot be referenced directly.
                    If mtype.Name = "AttributedMetaDataMember" Then
                        ' For attribute-based mapping, the member keeps the ColumnAttribute in a
                        ' private field named attrColumn, and the attribute object itself is
                        ' edited.
                        Dim memberInfo As FieldInfo = metaMember.GetType().GetField("attrColumn", BindingFlags.NonPublic Or BindingFlags.Instance)
                        If memberInfo IsNot Nothing Then
                            Dim attr As ColumnAttribute = TryCast(memberInfo.GetValue(metaMember), ColumnAttribute)
                            ' Members with no ColumnAttribute, or where the cast fails, are
                            ' skipped.
                            If attr IsNot Nothing Then
                                attr.UpdateCheck = UpdateCheck.Never
                            End If
                        End If
                    Else

                        ' Any other metadata type is changed through a private field named
                        ' updateCheck instead.
                        Dim memberInfo As FieldInfo = metaMember.GetType().GetField("updateCheck", BindingFlags.NonPublic Or BindingFlags.Instance)
                        ' If neither field exists on a given metadata type, that member is left
                        ' unchanged without any error, so the method can have no effect at all.
                        If memberInfo IsNot Nothing Then
                            memberInfo.SetValue(metaMember, UpdateCheck.Never)
                        End If
                    End If
                End If
            Next
        Next
    End Sub


End Class
