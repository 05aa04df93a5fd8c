' Reads roster appointments, mostly from the in-memory DataCache and sometimes straight from the
' database, and hands them to callers either as entity lists or through a DevExpress
' SchedulerStorage. GetAppointmentsByCriteria narrows a database query with whichever criteria are
' valid and runs it once. It then drops rows whose XML-encoded animal or resource ids do not
' contain the requested id, parsing them with XMLDeserializeToList. CheckIfEmployeeHasAppointments
' and CheckIfFunctionHasAppointments scan the cache with DeserializeResourceIds.
' GetAppointmentsOnDate rebuilds a storage through MapRosterAppointments or MapEOCRates on every
' call and then queries it, so the two storage fields only ever hold the latest mapping.
Imports System.Linq.Expressions
Imports DevExpress.XtraScheduler
Imports Torritix.Common
Imports Torritix.Common.DevTypes

Partial Public Class RosterAppointmentRepository

    ''' <summary>
    ''' Replaced by every MapRosterAppointments call and read by GetAppointmentsOnDate straight
    ''' after, so it is never reused between calls.
    ''' </summary>
    Dim mRosterStorage As SchedulerStorage
    ''' <summary>
    ''' Same lifecycle as mRosterStorage, but filled by MapEOCRates from the EOC rate cache.
    ''' </summary>
    Dim mEOCStorage As SchedulerStorage

    ''' <summary>
    ''' Gets an appointment by id
    ''' </summary>
    ''' <param name="pId">Appointment id</param>
    ''' <returns>Appointment</returns>
    ''' <remarks></remarks>
    Public Function GetById(pId As Integer) As tbl_RosterAppointment
        ' The cache is tried first; the database is only queried when the cache has no row with
        ' this id, and Nothing is returned if neither has it.
        Dim appointment = DataCache.GetRosterAppointments.Where(Function(f) f.col_ID = pId).FirstOrDefault

        If appointment Is Nothing Then
            ' The fallback row comes from a context that is disposed before the method returns.
            Using context = New TorriTixDataContext
                appointment = (From f In context.tbl_RosterAppointments Where f.col_ID = pId Select f).FirstOrDefault
            End Using
        End If

        Return appointment

    End Function

    ''' <summary>
    ''' Gets appointments by type
    ''' </summary>
    ''' <param name="pAppointmentType">Appointment type</param>
    ''' <returns>List of appointments</returns>
    ''' <remarks></remarks>
    Public Function GetAppointmentsByType(pAppointmentType As AppointmentTypes) As IEnumerable(Of tbl_RosterAppointment)
        ' No deleted filter is applied, so deleted rows in the cache are returned too; the
        ' sequence is lazy and is evaluated over the cache each time it is enumerated.
        Return DataCache.GetRosterAppointments.Where(Function(a) a.col_AppointmentTypeID = pAppointmentType).Select(Function(a) a)
    End Function

    ''' <summary>
    ''' Gets appointments by type (readonly)
    ''' </summary>
    ''' <param name="pAppointmentType">Appointment type</param>
    ''' <returns>List of appointments</returns>
    ''' <remarks></remarks>
    Public Function GetAppointmentsByTypeReadOnly(pAppointmentType As AppointmentTypes) As IEnumerable(Of tbl_RosterAppointment)
        ' Same query as GetAppointmentsByType; nothing here makes the result read-only.
        Return DataCache.GetRosterAppointments.Where(Function(a) a.col_AppointmentTypeID = pAppointmentType).Select(Function(a) a)
    End Function

    ''' <summary>
    ''' Gets appointments by types
    ''' </summary>
    ''' <param name="pTypes">List of appointment types</param>
    ''' <returns>List of appointments</returns>
    ''' <remarks></remarks>
    Public Function GetAppointmentsByTypes(pTypes As List(Of AppointmentTypes)) As IEnumerable(Of tbl_RosterAppointment)
        ' Unlike the single-type lookups this excludes deleted rows and orders by id; a Nothing
        ' pTypes fails only when the sequence is enumerated.
        Return DataCache.GetRosterAppointments.Where(Function(a) pTypes.Contains(a.col_AppointmentTypeID) And a.col_Deleted = False).OrderBy(Function(a) a.col_ID).Select(Function(a) a)
    End Function

    ''' <summary>
    ''' Gets appointments by specified criteria.
    ''' </summary>
    ''' <param name="pCustomerID">Customer</param>
    ''' <param name="pUserID">User</param>
    ''' <param name="pAnimalID">Animal</param>
    ''' <param name="pLabelID">Label</param>
    ''' <param name="pResourceID">Resource</param>
    ''' <param name="pSubject">Subject</param>
    ''' <param name="pDescription">Description</param>
    ''' <param name="pDateComparation">Date comparation object</param>
    ''' <param name="pTimeComparation">Time comparation object</param>
    ''' <param name="pIncludeInactiveAppointments">Indicates if inactive appointments should be included</param>
    ''' <param name="pSearchByFunction">Indicates if function must be used as resource</param>
    ''' <returns>List of appointments</returns>
    ''' <remarks></remarks>
    Public Function GetAppointmentsByCriteria(pCustomerID As Integer, pUserID As Integer, pAnimalID As Integer, pLabelID As Integer, pResourceID As Integer, pSubject As String, pDescription As String, pDateComparation As DateCriteria, pTimeComparation As DateCriteria, pIncludeInactiveAppointments As Boolean, pSearchByFunction As Boolean) As List(Of tbl_RosterAppointment)
        ' Replaced wholesale by the materialised query below; it stays empty only if no row
        ' matches.
        Dim result = New List(Of tbl_RosterAppointment)

        Using context = ContextFactory.GetDatabaseContext()
            ' Rows are only read, so change tracking is switched off to avoid its cost.
            context.ObjectTrackingEnabled = False
            ' Only type ids 5 and 7 are searched; every filter below is composed onto this
            ' IQueryable and sent to the database as one query at the ToList call.
            Dim procedures = (From a In context.tbl_RosterAppointments Where a.col_AppointmentTypeID = 5 Or a.col_AppointmentTypeID = 7)

            ' Each optional criterion applies only when IsEditValueValid accepts it; the HasValue
            ' check makes rows with a null customer fail the match rather than error.
            If StdLib.IsEditValueValid(pCustomerID) Then procedures = procedures.Where(Function(t) t.col_CustomerID.HasValue AndAlso t.col_CustomerID.Value = pCustomerID)
            If StdLib.IsEditValueValid(pUserID) Then procedures = procedures.Where(Function(t) t.col_UserID.HasValue AndAlso t.col_UserID.Value = pUserID)
            If StdLib.IsEditValueValid(pLabelID) Then procedures = procedures.Where(Function(t) t.col_Label = pLabelID)
            ' Both sides are lower-cased, so this is a case-insensitive substring match on the
            ' subject.
            If StdLib.IsEditValueValid(pSubject) Then procedures = procedures.Where(Function(t) t.col_Subject.ToLower.Contains(pSubject.ToString.ToLower))

            If pDateComparation.IsValid Then
                Dim startDate, endDate As Date

                ' GetValueOrDefault yields Date.MinValue for a missing bound, but every branch
                ' below checks HasValue before using the value.
                startDate = pDateComparation.StartDate.GetValueOrDefault
                endDate = pDateComparation.EndDate.GetValueOrDefault

                Select Case pDateComparation.Comparation
                    Case ComparativeOperators.Equals
                        ' Matches the whole day that starts at startDate: a midnight value D
                        ' selects starts from D 00:00 up to, but not including, D+1 00:00; a start
                        ' value with a time of day shifts that window.
                        If pDateComparation.StartDate.HasValue Then procedures = procedures.Where(Function(t) t.col_StartDate >= startDate AndAlso t.col_StartDate < startDate.AddDays(1))
                    Case ComparativeOperators.LessOrEqualsThan
                        ' Adding a day makes "less or equal" include every start on the
                        ' startDate's own day.
                        If pDateComparation.StartDate.HasValue Then procedures = procedures.Where(Function(t) t.col_StartDate < startDate.AddDays(1))
                    Case ComparativeOperators.MoreOrEqualsThan
                        If pDateComparation.StartDate.HasValue Then procedures = procedures.Where(Function(t) t.col_StartDate >= startDate)
                    Case ComparativeOperators.Between
                        ' The upper bound is the end day plus one, compared inclusively, so an
                        ' appointment starting exactly at midnight after the end day also matches.
                        If pDateComparation.StartDate.HasValue AndAlso pDateComparation.EndDate.HasValue Then procedures = procedures.Where(Function(t) (t.col_StartDate >= startDate And t.col_StartDate <= endDate.AddDays(1)))
                End Select
            End If

            ' Only the time of day of col_StartDate is compared here; the date part is ignored, so
            ' this filter combines with the date filter above.
            If pTimeComparation.IsValid Then
                Dim startTime, endTime As TimeSpan

                startTime = pTimeComparation.StartDate.GetValueOrDefault.TimeOfDay
                endTime = pTimeComparation.EndDate.GetValueOrDefault.TimeOfDay

                Select Case pTimeComparation.Comparation
                    Case ComparativeOperators.Equals
                        ' TimeOfDay keeps seconds and fractions, so Equals needs an exact match,
                        ' not just the same hour and minute.
                        If pTimeComparation.StartDate.HasValue Then procedures = procedures.Where(Function(t) t.col_StartDate.TimeOfDay = startTime)
                    Case ComparativeOperators.LessOrEqualsThan
                        If pTimeComparation.StartDate.HasValue Then procedures = procedures.Where(Function(t) t.col_StartDate.TimeOfDay <= startTime)
                    Case ComparativeOperators.MoreOrEqualsThan
                        If pTimeComparation.StartDate.HasValue Then procedures = procedures.Where(Function(t) t.col_StartDate.TimeOfDay >= startTime)
                    Case ComparativeOperators.Between
                        ' Both ends are inclusive and the range does not wrap past midnight: a
                        ' 22:00 to 02:00 request matches no rows.
                        If pTimeComparation.StartDate.HasValue AndAlso pTimeComparation.EndDate.HasValue Then procedures = procedures.Where(Function(t) (t.col_StartDate.TimeOfDay >= startTime And t.col_StartDate.TimeOfDay <= endTime))
                End Select
            End If

            ' Whitespace-only text is treated as no criterion; the match is a case-insensitive
            ' substring like the subject filter.
            If Not String.IsNullOrWhiteSpace(pDescription) Then
                procedures = procedures.Where(Function(t) t.col_Description.ToLower.Contains(pDescription.ToLower))
            End If


            ' Deleted rows are dropped and results come newest first; ToList must run here, before
            ' the context is disposed at End Using.
            Dim procedurassInMemory = (From a In procedures Where a.col_Deleted = False Order By a.col_StartDate Descending).ToList

            result = procedurassInMemory
        End Using

        ' The animal and resource ids live in XML text, so these filters run in memory; rows
        ' failing any of them are collected here and removed in one pass.
        Dim removalHashSet = New HashSet(Of tbl_RosterAppointment)

        If StdLib.IsEditValueValid(pAnimalID) Then
            ' A row is kept only if its XML has an Animal element whose AnimalID attribute equals
            ' pAnimalID; a null or empty column parses to an empty list, so such rows are removed.
            Dim query = (From t In result Where Not XMLDeserializeToList(t.col_AnimalID, "Animal", "AnimalID").Contains(pAnimalID)).ToList()
            removalHashSet.UnionWith(query)
        End If

        If StdLib.IsEditValueValid(pResourceID) Then
            ' pSearchByFunction selects which XML column is matched against pResourceID: the
            ' function ids or the employee ids.
            If (pSearchByFunction) Then
                Dim query = (From t In result Where Not XMLDeserializeToList(t.col_FunctionID, "ResourceId", "Value").Contains(pResourceID)).ToList()
                removalHashSet.UnionWith(query)
            Else
                Dim query = (From t In result Where Not XMLDeserializeToList(t.col_EmployeeID, "ResourceId", "Value").Contains(pResourceID)).ToList()
                removalHashSet.UnionWith(query)
            End If
        End If

        ' A row failing either the animal or the resource filter is removed; the rest keep their
        ' newest-first order.
        result.RemoveAll(Function(e) removalHashSet.Contains(e))

        Return result
    End Function

    ''' <summary>
    ''' Deserializes XML string to list of INTs.
    ''' </summary>
    ''' <param name="pCustomField">XML value stored</param>
    ''' <padam name="pElementName">Element name on xml</padam>
    ''' <padam name="pValueName">Value name on xml</padam>
    ''' <returns>List of INTs</returns>
    ''' <remarks></remarks>
    Public Shared Function XMLDeserializeToList(pCustomField As String, pElementName As String, pValueName As String) As List(Of Integer)
        ' Parses pCustomField as XML and collects, from every element named pElementName at any
        ' depth, the pValueName attribute as an integer.
        Dim result = New List(Of Integer)

        ' Null or empty input returns an empty list; text that is not well-formed XML makes
        ' LoadXml throw.
        If pCustomField IsNot Nothing AndAlso pCustomField <> String.Empty Then
            Dim xDocCustomField As Xml.XmlDocument = New Xml.XmlDocument
            xDocCustomField.LoadXml(pCustomField)

            Dim nodes As Xml.XmlNodeList = xDocCustomField.GetElementsByTagName(pElementName)
            For Each xmlNode As Xml.XmlNode In nodes
                Dim attributeCol As Xml.XmlAttributeCollection = xmlNode.Attributes
                If attributeCol(pValueName) IsNot Nothing Then
                    Dim value As Integer
                    ' Missing attributes and non-integer values are skipped silently: ResourceId
                    ' elements with Value "12" and Value "x" give a list holding only 12.
                    If Integer.TryParse(attributeCol(pValueName).Value, value) Then
                        result.Add(value)
                    End If
                End If
            Next
        End If

        Return result
    End Function

    ''' <summary>
    ''' Checks if a user has appointments
    ''' </summary>
    ''' <param name="pEmployeeID">Employee ID</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function CheckIfEmployeeHasAppointments(pEmployeeID As Integer) As Boolean
        ' Every row the cache returns is scanned, with no deleted or type filter, and the loop
        ' stops at the first row whose employee XML contains the id.
        Dim resourcesList = DataCache.GetRosterAppointments.Select(Function(e) e.col_EmployeeID)
        For Each resourcesXml In resourcesList
            If DeserializeResourceIds(resourcesXml).Contains(pEmployeeID) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Unlike XMLDeserializeToList, this reads the Value attribute from every element regardless of
    ''' its name, and it returns an empty list for null or empty input.
    ''' </summary>
    Public Shared Function DeserializeResourceIds(CustomField As String) As List(Of Integer)
        Dim result = New List(Of Integer)
        Dim xDocCustomField As Xml.XmlDocument = New Xml.XmlDocument
        If CustomField IsNot Nothing AndAlso CustomField <> String.Empty Then
            xDocCustomField.LoadXml(CustomField)
            ' The "*" tag name matches all elements in the document, including the root.
            Dim nodes As Xml.XmlNodeList = xDocCustomField.GetElementsByTagName("*")
            For Each xmlNode As Xml.XmlNode In nodes
                Dim attributeCol As Xml.XmlAttributeCollection = xmlNode.Attributes
                If attributeCol("Value") IsNot Nothing Then
                    If Not String.IsNullOrEmpty(attributeCol("Value").Value) Then
                        Dim id As Integer
                        If Integer.TryParse(attributeCol("Value").Value, id) Then
                            Dim intId As Integer = CInt(attributeCol("Value").Value)
                            result.Add(intId)
                        End If
                    End If
                End If
            Next
        End If
        Return result
    End Function

    ''' <summary>
    ''' Checks if a function has appointments
    ''' </summary>
    ''' <param name="pFunctionID">Function ID</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function CheckIfFunctionHasAppointments(pFunctionID As Integer) As Boolean
        ' Same scan as CheckIfEmployeeHasAppointments, but over the function-id XML column.
        Dim resourcesList = DataCache.GetRosterAppointments.Select(Function(e) e.col_FunctionID)
        For Each resourcesXml In resourcesList

            If DeserializeResourceIds(resourcesXml).Contains(pFunctionID) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Get the journal associated to a procedure
    ''' </summary>
    ''' <param name="pAppointmentID">Procedure ID</param>
    ''' <param name="pAnimalID">Animal ID</param>
    ''' <returns>Journal ID</returns>
    ''' <remarks></remarks>
    Public Function GetJournalIDByVisit(pAppointmentID As Integer, pAnimalID As Integer) As Integer
        Using context = New TorriTixDataContext
            ' A visit must match both the animal and the appointment; if several do, which one
            ' FirstOrDefault picks is not fixed, since there is no ordering.
            Dim visit = (From a In context.tbl_AppointmentVisits Where a.col_AnimalID = pAnimalID And a.col_AppointmentID = pAppointmentID Select a).FirstOrDefault

            If visit IsNot Nothing Then
                Return visit.col_JournalID
            End If

            ' -1 tells the caller that no visit links this animal to this appointment.
            Return -1
        End Using
    End Function

    ''' <summary>
    ''' Gets the functions IDs for a department
    ''' </summary>
    ''' <param name="pDepartmentId">Integer Department ID</param>
    ''' <returns>List of Integers for functions ids</returns>
    ''' <remarks></remarks>
    Public Function GetDepartmentFunctionsIds(pDepartmentId As Integer) As List(Of Integer)
        Using _context = ContextFactory.GetDatabaseContext()

            ' Only active functions flagged for use in appointments qualify; a null
            ' UseInAppointments or DepartmentID excludes the row.
            Return (From f In _context.tbl_RosterFunctions
                    Where _
                        f.col_Inactivated = False AndAlso _
                        f.col_UseInAppointments.HasValue AndAlso f.col_UseInAppointments.Value = True AndAlso _
                        f.col_DepartmentID.HasValue AndAlso f.col_DepartmentID.Value = pDepartmentId
                    Select f.col_ID).ToList

        End Using
    End Function

    ''' <summary>
    ''' Gets the employee ID given a user ID
    ''' </summary>
    ''' <param name="pUserId">User Id</param>
    ''' <returns>Integer Employee Id</returns>
    ''' <remarks></remarks>
    Public Function GetEmployeeIdByUserId(pUserId As Integer) As Integer
        Using context As TorritixDataContext = New TorritixDataContext()

            context.ObjectTrackingEnabled = False
            ' Returns 0 when the user has no active employee record, because FirstOrDefault on an
            ' integer projection yields 0.
            Return (From e In context.tbl_RosterEmployees Where e.col_RefUserID = pUserId AndAlso e.col_Inactivated = False Select e.col_ID).FirstOrDefault()

        End Using
    End Function

    ''' <summary>
    ''' Returns a list of appointments that corresponds to an specific date.
    ''' </summary>
    ''' <param name="pAppointmentType">Appointment type</param>
    ''' <param name="pStartDate">Start date</param>
    ''' <param name="pEndDate">End date</param>
    ''' <returns>Appointment base collection</returns>
    ''' <remarks></remarks>
    Public Function GetAppointmentsOnDate(pAppointmentType As AppointmentTypes, pStartDate As DateTime, Optional pEndDate As DateTime = Nothing) As AppointmentBaseCollection

        ' Stays Nothing when the type is neither Roster nor EOC, or when mapping or querying
        ' throws.
        Dim result As AppointmentBaseCollection = Nothing

        ' An omitted optional DateTime equals Nothing, which is DateTime.MinValue, so leaving out
        ' the end date or passing MinValue queries from pStartDate to pStartDate.
        If pEndDate = Nothing Then pEndDate = pStartDate

        ' The storage is rebuilt from the cache on each call, so results reflect the cache as it
        ' is now; any exception is swallowed and the caller just gets Nothing.
        Try
            If pAppointmentType = AppointmentTypes.Roster Then
                MapRosterAppointments()
                result = mRosterStorage.GetAppointments(pStartDate, pEndDate, False)
            ElseIf pAppointmentType = AppointmentTypes.EOC Then
                ' Call Map Method
                MapEOCRates()
                result = mEOCStorage.GetAppointments(pStartDate, pEndDate, False)
            End If

        Catch ex As Exception

        End Try

        Return result

    End Function

    ''' <summary>
    ''' Maps a collection of roster appointments into the appointment storage.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MapRosterAppointments()

        Try

            ' A fresh storage replaces the previous one, so no appointments or mappings carry over
            ' from an earlier call.
            mRosterStorage = New SchedulerStorage()

            ' BeginUpdate batches the mapping changes; EndUpdate sits in Finally so the storage
            ' never stays in update mode if a mapping step throws.
            mRosterStorage.BeginUpdate()

            Try
                With mRosterStorage.Appointments
                    ' Set resource sharing
                    .ResourceSharing = True

                    ' Set default mappings.
                    .Mappings.Start = "col_StartDate"
                    ' The mapping strings must match property names of the bound rows; a wrong
                    ' name is only detected by the storage at run time.
                    .Mappings.End = "col_EndDate"
                    .Mappings.RecurrenceInfo = "col_RecurrenceInfo"
                    .Mappings.Subject = "col_Subject"
                    .Mappings.Type = "col_Type"

                    ' Set custom mappings.
                    .CustomFieldMappings.Clear()
                    ' EmployeeID and FunctionID expose the raw XML resource columns as custom
                    ' fields, readable through each appointment's CustomFields.
                    .CustomFieldMappings.Add(New AppointmentCustomFieldMapping("EmployeeID", "col_EmployeeID"))
                    .CustomFieldMappings.Add(New AppointmentCustomFieldMapping("FunctionID", "col_FunctionID"))
                    .CustomFieldMappings.Add(New AppointmentCustomFieldMapping("ID", "col_ID"))

                    ' Bind to collection.
                    .DataSource = GetAppointmentsByType(AppointmentTypes.Roster)

                End With
            Finally
                mRosterStorage.EndUpdate()
            End Try

        Catch ex As Exception
            ' The exception is rethrown with its stack intact, but GetAppointmentsOnDate swallows
            ' it.
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Maps a collection of EOCRates from EOCRate table to be displayed on the scheduler.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MapEOCRates()

        ' There is no outer Try here, so failures go straight up to GetAppointmentsOnDate, which
        ' swallows them.
        mEOCStorage = New SchedulerStorage

        ' Same BeginUpdate and Finally EndUpdate pairing as MapRosterAppointments.
        mEOCStorage.BeginUpdate()

        Try
            With mEOCStorage.Appointments


                ' Set resource sharing
                .ResourceSharing = True

                ' Set default mappings.
                .Mappings.Start = "col_StartDate"
                ' Uses the same standard field names as the roster mapping, so EOC rate rows must
                ' expose the same column properties.
                .Mappings.End = "col_EndDate"
                .Mappings.RecurrenceInfo = "col_RecurrenceInfo"
                .Mappings.Subject = "col_Subject"
                .Mappings.Type = "col_Type"

                ' Set custom mappings.
                .CustomFieldMappings.Clear()
                ' Besides the resource columns, EOC rates expose the one-time charge and price
                ' percentage columns as custom fields.
                .CustomFieldMappings.Add(New AppointmentCustomFieldMapping("ID", "col_ID"))
                .CustomFieldMappings.Add(New AppointmentCustomFieldMapping("OneTimeChargePrice", "col_OneTimeChargePrice"))
                .CustomFieldMappings.Add(New AppointmentCustomFieldMapping("PricePercentage", "col_PricePercentage"))
                .CustomFieldMappings.Add(New AppointmentCustomFieldMapping("EmployeeID", "col_EmployeeID"))
                .CustomFieldMappings.Add(New AppointmentCustomFieldMapping("FunctionID", "col_FunctionID"))

                ' Bind to collection.
                .DataSource = DataCache.GetEOCRateAppointments

            End With
        Finally
            mEOCStorage.EndUpdate()
        End Try

    End Sub


End Class
