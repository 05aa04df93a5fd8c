' Keeps process-wide, in-memory copies of lookup tables read through TorriTixDataContext, with one
' shared list per table that a Get function fills on first use and then returns on every later
' call. Each loader, apart from clinics and medicine substances, also creates a
' SQLChangeNotificationService for its table and attaches a handler. When that service raises
' SubscriptionHasChanged, the handler calls the matching Reset routine, which clears the list and
' in most cases reloads it at once. Roster appointments work differently: a date window and a
' last-update timestamp let later calls merge only new or changed rows into the cached list. Load
' errors are caught, so callers may get Nothing or an older list instead of an exception.
Imports Torritix.Data.TorriTixDataContext
Imports Torritix.SQLChangeNotificationServiceLib
Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Workflow.Activities.Rules
Imports System.Workflow.ComponentModel.Serialization
Imports System.Xml

Partial Public Class DataCache

    ''' <summary>
    ''' IDs of the rows passed to the latest MergeChangedRecordsIntoCache call.
    ''' AppointmentWithChanges reads this list as its RemoveAll predicate, so it must be assigned
    ''' before that RemoveAll runs.
    ''' </summary>
    Private Shared ChangedAppointmentIds As List(Of Integer)
#Region "Templates"

    ''' <summary>
    ''' Filled by GetRTFTemplates. ResetRTFTemplates clears it and then calls that function, so the
    ''' next read sees freshly loaded templates.
    ''' </summary>
    Private Shared mTemplates As List(Of RTFTemplate) = Nothing
    Private Shared mSqlNotificationRTFTemplates As SQLChangeNotificationService = Nothing

    ''' <summary>
    ''' Sets the field to Nothing before calling GetRTFTemplates, because the loader only queries
    ''' when the cached list is Nothing.
    ''' </summary>
    Public Shared Sub ResetRTFTemplates()
        mTemplates = Nothing
        GetRTFTemplates()
    End Sub

    ''' <summary>
    ''' Raised through the RTF template notification service. It forwards to ResetRTFTemplates, so a
    ''' table change causes an immediate reload.
    ''' </summary>
    Private Shared Sub mSqlNotificationRTFTemplates_SubscriptionHasChanged()
        ResetRTFTemplates()
    End Sub

#End Region

#Region "Clinics"

    Private Shared mClinics As List(Of tbl_Clinic) = Nothing
    ''' <summary>
    ''' Lazy loader with no change subscription, so the list stays as first read until ResetClinics
    ''' or ResetAllCaches runs.
    ''' </summary>
    Public Shared Function GetClinics() As List(Of tbl_Clinic)

        If mClinics Is Nothing Then

            ' Any exception is swallowed. If the first query fails, mClinics stays Nothing, this
            ' call returns Nothing, and the next call tries the query again.
            Try 'Try loading changes in classifications
                Using db As New TorriTixDataContext
                    db.ObjectTrackingEnabled = False

                    mClinics = db.tbl_Clinics.ToList
                End Using

            Catch ex As Exception

            End Try
        End If

        Return mClinics

    End Function

    ''' <summary>
    ''' Clears the list and reloads it straight away, so callers of the reset never see an empty
    ''' cache unless the reload itself fails.
    ''' </summary>
    Public Shared Sub ResetClinics()
        mClinics = Nothing
        GetClinics()
    End Sub

#End Region

#Region "Departments"

    ''' <summary>
    ''' Loaded once and then refreshed only through ResetDepartments. That reset runs when the
    ''' tbl_Department subscription reports a change.
    ''' </summary>
    Private Shared mDepartments As List(Of tbl_Department) = Nothing
    Private Shared mSqlNotificationDepartments As SQLChangeNotificationService = Nothing

    Public Shared Function GetDepartments() As List(Of tbl_Department)

        ' A cached list is returned as is, even an empty one. Only Nothing triggers a query.
        If mDepartments Is Nothing Then

            Try 'Try loading changes in classifications
                Using db As New TorriTixDataContext
                    ' Tracking is switched off because the entities are only read and outlive the
                    ' disposed context. With tracking off, LINQ to SQL also does no deferred
                    ' loading, so related rows must be fetched up front with LoadWith, as the
                    ' other loaders do.
                    db.ObjectTrackingEnabled = False

                    mDepartments = db.tbl_Departments.ToList
                End Using

                'Setup SqlDependency
                If Not mSqlNotificationDepartments Is Nothing Then mSqlNotificationDepartments.CancelSubscription()
                ' The previous subscription, if any, was cancelled on the line above. Each reload
                ' therefore leaves exactly one live service for this table in the field. The third
                ' constructor argument differs from table to table in this class.
                mSqlNotificationDepartments = New SQLChangeNotificationService("tbl_Department", , 300000)
                RemoveHandler mSqlNotificationDepartments.SubscriptionHasChanged, AddressOf mSqlNotificationDepartments_SubscriptionHasChanged
                ' The handler is attached to the newly created service, so a later change on
                ' tbl_Department calls ResetDepartments. That reset reloads the list and
                ' subscribes again through this same path.
                AddHandler mSqlNotificationDepartments.SubscriptionHasChanged, AddressOf mSqlNotificationDepartments_SubscriptionHasChanged

            Catch ex As Exception
                ' Reached when the query or the subscription setup fails. If the query failed,
                ' mDepartments stays Nothing and the next call retries. If only the subscription
                ' failed, the freshly loaded list is kept but nothing will signal later changes.
                If Not mSqlNotificationDepartments Is Nothing Then mSqlNotificationDepartments.CancelSubscription()
            End Try
        End If

        ' Can be Nothing when every load attempt so far has failed, so callers must handle a
        ' missing list.
        Return mDepartments

    End Function

    ''' <summary>
    ''' Resets and eagerly reloads. The reload also replaces the change subscription.
    ''' </summary>
    Public Shared Sub ResetDepartments()
        mDepartments = Nothing
        GetDepartments()
    End Sub

    Private Shared Sub mSqlNotificationDepartments_SubscriptionHasChanged()
        ResetDepartments()
    End Sub

#End Region

#Region "Journal Structure Levels"

    Private Shared mStructureNodes As List(Of tbl_JournalStructureNode) = Nothing
    Private Shared mSqlNotificationStructureNodes As SQLChangeNotificationService = Nothing

    Public Shared Function GetStructureNodes() As List(Of tbl_JournalStructureNode)
        ' Unlike most loaders here, an empty list also counts as not loaded. A table that really
        ' has no rows is therefore queried again on every call.
        If mStructureNodes Is Nothing OrElse mStructureNodes.Count = 0 Then
            Try 'Try loading changes in classifications
                Using db As New TorriTixDataContext
                    db.ObjectTrackingEnabled = False

                    ' LoadWith makes each node arrive with its department links and
                    ' attachment-type links already filled. The tbl_JournalStructureAttachmentType
                    ' rule reaches one level further, to the tbl_JournalAttachmentType of each
                    ' link.
                    Dim mLoadOptions As New System.Data.Linq.DataLoadOptions()
                    mLoadOptions.LoadWith(Of tbl_JournalStructureNode)(Function(n) n.tbl_JournalStructureDepartments)
                    mLoadOptions.LoadWith(Of tbl_JournalStructureNode)(Function(n) n.tbl_JournalStructureAttachmentTypes)
                    mLoadOptions.LoadWith(Of tbl_JournalStructureAttachmentType)(Function(a) a.tbl_JournalAttachmentType)
                    db.LoadOptions = mLoadOptions


                    mStructureNodes = db.tbl_JournalStructureNodes.ToList
                End Using

                'Setup SqlDependency
                If Not mSqlNotificationStructureNodes Is Nothing Then mSqlNotificationStructureNodes.CancelSubscription()
                ' Same cancel, create and attach pattern as in GetDepartments, here watching
                ' tbl_JournalStructureNode.
                mSqlNotificationStructureNodes = New SQLChangeNotificationService("tbl_JournalStructureNode", , 300000)
                RemoveHandler mSqlNotificationStructureNodes.SubscriptionHasChanged, AddressOf mSqlNotificationStructureNodes_SubscriptionHasChanged
                AddHandler mSqlNotificationStructureNodes.SubscriptionHasChanged, AddressOf mSqlNotificationStructureNodes_SubscriptionHasChanged

            Catch ex As Exception
                If Not mSqlNotificationStructureNodes Is Nothing Then mSqlNotificationStructureNodes.CancelSubscription()
            End Try
        End If
        Return mStructureNodes

    End Function

    ''' <summary>
    ''' Called by the tbl_JournalStructureNode change handler as well as by ResetAllCaches.
    ''' </summary>
    Public Shared Sub ResetStructureNodes()
        mStructureNodes = Nothing
        GetStructureNodes()
    End Sub

    Private Shared Sub mSqlNotificationStructureNodes_SubscriptionHasChanged()
        ResetStructureNodes()
    End Sub

#End Region

#Region "Journal Structure Schemas"

    Private Shared mStructureSchema As List(Of tbl_JournalStructureSchema) = Nothing
    Private Shared mSqlNotificationStructureSchema As SQLChangeNotificationService = Nothing

    Public Shared Function GetStructureSchema() As List(Of tbl_JournalStructureSchema)
        ' An empty list triggers a reload here too, as it does for structure nodes.
        If mStructureSchema Is Nothing OrElse mStructureSchema.Count = 0 Then
            Try 'Try loading changes in classifications
                Using db As New TorriTixDataContext
                    db.ObjectTrackingEnabled = False

                    Dim mLoadOptions As New System.Data.Linq.DataLoadOptions()
                    ' Loads each schema together with its tbl_JournalStructureNodes collection.
                    ' Those nodes are separate objects from the ones held in mStructureNodes and
                    ' do not get the node loader's department and attachment-type LoadWith rules.
                    mLoadOptions.LoadWith(Of tbl_JournalStructureSchema)(Function(n) n.tbl_JournalStructureNodes)
                    db.LoadOptions = mLoadOptions

                    mStructureSchema = db.tbl_JournalStructureSchemas.ToList
                End Using

                'Setup SqlDependency
                If Not mSqlNotificationStructureSchema Is Nothing Then mSqlNotificationStructureSchema.CancelSubscription()
                mSqlNotificationStructureSchema = New SQLChangeNotificationService("tbl_JournalStructureSchema", , 300000)
                RemoveHandler mSqlNotificationStructureSchema.SubscriptionHasChanged, AddressOf mSqlNotificationStructureSchema_SubscriptionHasChanged
                AddHandler mSqlNotificationStructureSchema.SubscriptionHasChanged, AddressOf mSqlNotificationStructureSchema_SubscriptionHasChanged

            Catch ex As Exception
                If Not mSqlNotificationStructureSchema Is Nothing Then mSqlNotificationStructureSchema.CancelSubscription()
            End Try
        End If
        Return mStructureSchema

    End Function

    Public Shared Sub ResetStructureSchema()
        mStructureSchema = Nothing
        GetStructureSchema()
    End Sub

    Private Shared Sub mSqlNotificationStructureSchema_SubscriptionHasChanged()
        ResetStructureSchema()
    End Sub

#End Region

#Region "Roster Employee"

    Private Shared mRosterEmployeeDepartments As List(Of tbl_RosterEmployeeDepartment) = Nothing
    Private Shared mSqlNotificationRosterEmployeeDepartments As SQLChangeNotificationService = Nothing

    Public Shared Function GetRosterEmployeeDepartments() As List(Of tbl_RosterEmployeeDepartment)

        ' Only Nothing triggers a query. An empty result is cached and returned as it is.
        If mRosterEmployeeDepartments Is Nothing Then

            Try 'Try loading changes in classifications
                Using db As New TorriTixDataContext
                    db.ObjectTrackingEnabled = False

                    mRosterEmployeeDepartments = db.tbl_RosterEmployeeDepartments.ToList
                End Using

                'Setup SqlDependency
                If Not mSqlNotificationRosterEmployeeDepartments Is Nothing Then mSqlNotificationRosterEmployeeDepartments.CancelSubscription()
                ' The subscription is created only after the list has loaded, so a failed query
                ' leaves no new service behind.
                mSqlNotificationRosterEmployeeDepartments = New SQLChangeNotificationService("tbl_RosterEmployeeDepartments", , 120000)
                RemoveHandler mSqlNotificationRosterEmployeeDepartments.SubscriptionHasChanged, AddressOf mSqlNotificationRosterEmployeeDepartments_SubscriptionHasChanged
                AddHandler mSqlNotificationRosterEmployeeDepartments.SubscriptionHasChanged, AddressOf mSqlNotificationRosterEmployeeDepartments_SubscriptionHasChanged

            Catch ex As Exception
                If Not mSqlNotificationRosterEmployeeDepartments Is Nothing Then mSqlNotificationRosterEmployeeDepartments.CancelSubscription()
            End Try
        End If

        Return mRosterEmployeeDepartments

    End Function

    Public Shared Sub ResetRosterEmployeeDepartments()
        mRosterEmployeeDepartments = Nothing
        GetRosterEmployeeDepartments()
    End Sub

    Private Shared Sub mSqlNotificationRosterEmployeeDepartments_SubscriptionHasChanged()
        ResetRosterEmployeeDepartments()
    End Sub

#End Region


#Region "RosterLabels"

    Private Shared mRosterLabels As List(Of tbl_RosterLabel) = Nothing
    Private Shared mSqlNotificationRosterLabels As SQLChangeNotificationService = Nothing

    Public Shared Function GetRosterLabels() As List(Of tbl_RosterLabel)

        ' Same lazy load and subscription pattern as the other lookup tables, with no eager
        ' loading of related rows.
        If mRosterLabels Is Nothing Then

            Try 'Try loading changes in classifications
                Using db As New TorriTixDataContext
                    db.ObjectTrackingEnabled = False

                    mRosterLabels = db.tbl_RosterLabels.ToList
                End Using

                'Setup SqlDependency
                If Not mSqlNotificationRosterLabels Is Nothing Then mSqlNotificationRosterLabels.CancelSubscription()
                mSqlNotificationRosterLabels = New SQLChangeNotificationService("tbl_RosterLabels", , 120000)
                RemoveHandler mSqlNotificationRosterLabels.SubscriptionHasChanged, AddressOf mSqlNotificationRosterLabels_SubscriptionHasChanged
                AddHandler mSqlNotificationRosterLabels.SubscriptionHasChanged, AddressOf mSqlNotificationRosterLabels_SubscriptionHasChanged

            Catch ex As Exception
                If Not mSqlNotificationRosterLabels Is Nothing Then mSqlNotificationRosterLabels.CancelSubscription()
            End Try
        End If

        Return mRosterLabels

    End Function

    Public Shared Sub ResetRosterLabels()
        mRosterLabels = Nothing
        GetRosterLabels()
    End Sub

    Private Shared Sub mSqlNotificationRosterLabels_SubscriptionHasChanged()
        ResetRosterLabels()
    End Sub

#End Region

#Region "EOC Rates"

    Private Shared mEOCRateAppointments As List(Of tbl_RosterAppointment) = Nothing
    Private Shared mSqlNotificationEOCRates As SQLChangeNotificationService = Nothing

    Public Shared Function GetEOCRateAppointments() As List(Of tbl_RosterAppointment)
        ' Holds only appointments of type Constants.Agenda.EOCType. GetRosterAppointments removes
        ' exactly this type from its own list, so the two lists never share rows.
        If mEOCRateAppointments Is Nothing Then
            Try 'Try loading changes in classifications
                Using db As New TorriTixDataContext
                    db.ObjectTrackingEnabled = False

                    ' Deleted rows are left out when loading. Because a change notification clears
                    ' the whole list, rows deleted later also drop out on the next load.
                    mEOCRateAppointments = (From f In db.tbl_RosterAppointments Where f.col_AppointmentTypeID = Constants.Agenda.EOCType AndAlso f.col_Deleted = False).ToList
                End Using

                'Setup SqlDependency
                If Not mSqlNotificationEOCRates Is Nothing Then mSqlNotificationEOCRates.CancelSubscription()
                ' Watches the same table as the roster appointment cache, so one change to
                ' tbl_RosterAppointments clears both lists.
                mSqlNotificationEOCRates = New SQLChangeNotificationService("tbl_RosterAppointments", , 10000)
                RemoveHandler mSqlNotificationEOCRates.SubscriptionHasChanged, AddressOf mSqlNotificationEOCRates_SubscriptionHasChanged
                AddHandler mSqlNotificationEOCRates.SubscriptionHasChanged, AddressOf mSqlNotificationEOCRates_SubscriptionHasChanged

            Catch ex As Exception
                If Not mSqlNotificationEOCRates Is Nothing Then mSqlNotificationEOCRates.CancelSubscription()
            End Try
        End If

        Return mEOCRateAppointments

    End Function

    ''' <summary>
    ''' Only clears the list. Unlike most resets here, it does not reload, so the query runs on the
    ''' next GetEOCRateAppointments call.
    ''' </summary>
    Public Shared Sub ResetEOCRates()
        mEOCRateAppointments = Nothing
    End Sub

    Private Shared Sub mSqlNotificationEOCRates_SubscriptionHasChanged()
        ResetEOCRates()
    End Sub

#End Region

#Region "Roster Appointments"

    ''' <summary>
    ''' List of non-deleted, non-EOC appointments. After the first full load, GetRosterAppointments
    ''' changes it in place: MergeChangedRecordsIntoCache replaces rows with the same col_ID, and
    ''' RemoveAll drops rows that became deleted or EOC.
    ''' </summary>
    Private Shared mRosterAppointments As List(Of tbl_RosterAppointment) = Nothing
    Private Shared mSqlNotificationRosterAppointments As SQLChangeNotificationService = Nothing

    ''' <summary>
    ''' Returns the cached list and queries the database only when mLoadChanges is set. A Nothing
    ''' list forces a full load and renews the subscription. An existing, non-empty list is extended
    ''' from a moved StartDate when mMoveStartDate is set, and otherwise brought up to date from the
    ''' latest col_LastUpdateDate.
    ''' </summary>
    Public Shared Function GetRosterAppointments() As List(Of tbl_RosterAppointment)

        Try

            ' A missing list means either the first call or a change notification. Both need a
            ' full load, and the subscription is renewed before querying.
            If mRosterAppointments Is Nothing Then
                mLoadChanges = True
                RenewSubscription()
            End If

            If mLoadChanges Then 'Try loading changes in classifications
                Dim mAppointments As List(Of tbl_RosterAppointment)

                Using db As New TorriTixDataContext
                    db.ObjectTrackingEnabled = False

                    ' A list that exists but is empty also falls through to the full load, because
                    ' the incremental branch needs at least one cached row to compute Timestamp.
                    If Not mRosterAppointments Is Nothing AndAlso mRosterAppointments.Any = True Then 'Eine Liste existiert

                        If mMoveStartDate Then 'The time window changed 
                            ' Widening the window re-reads every non-deleted, non-EOC row from the new
                            ' StartDate on and merges it by col_ID. Rows already cached are
                            ' replaced, not duplicated.
                            mAppointments = (From a In db.tbl_RosterAppointments
                                             Where a.col_StartDate >= StartDate AndAlso a.col_Deleted = False AndAlso a.col_AppointmentTypeID <> Constants.Agenda.EOCType).ToList
                            ' Skips the merge when the new window brings no rows. The merge would
                            ' change nothing in that case.
                            If mAppointments.Any Then
                                MergeChangedRecordsIntoCache(mAppointments)
                            End If
                            ' Cleared only after a successful merge. If the query throws, the flag
                            ' stays set, but the catch clears the list, so the next call does a
                            ' full load anyway.
                            mMoveStartDate = False
                        Else 'Load changes
                            ' Takes the largest col_LastUpdateDate in the cache. For example, with
                            ' cached rows updated at 10:00 and 10:05, Timestamp becomes 10:05.
                            Timestamp = (From a In mRosterAppointments.OrderByDescending(Function(a) a.col_LastUpdateDate) Select a.col_LastUpdateDate).First
                            ' Uses >= and has no filter on deletion or type. In the 10:05 example,
                            ' the row already cached at 10:05 is fetched again; the merge replaces
                            ' it by col_ID rather than adding a duplicate.
                            mAppointments = (From a In db.tbl_RosterAppointments Where a.col_LastUpdateDate >= Timestamp).ToList
                            MergeChangedRecordsIntoCache(mAppointments)
                            ' Rows that arrived in this change set as deleted, or as EOC
                            ' appointments, are taken out again, which keeps the list's invariant.
                            mRosterAppointments.RemoveAll(Function(a) a.col_Deleted OrElse a.col_AppointmentTypeID = Constants.Agenda.EOCType)
                        End If

                    Else ' Eine Liste existiert nicht 
                        ' Full load. It takes non-deleted, non-EOC rows that start on or after
                        ' StartDate, every recurrent appointment and recurrent exception
                        ' whatever their date, and recurrent masters that have no
                        ' col_RecurrenceEnd or whose col_RecurrenceEnd lies after StartDate.
                        mRosterAppointments = (From a In db.tbl_RosterAppointments
                                               Where a.col_Deleted = False AndAlso a.col_AppointmentTypeID <> Constants.Agenda.EOCType _
                                                     AndAlso (a.col_StartDate >= StartDate _
                                                              OrElse a.col_Type = Constants.Agenda.RecurrentAppointment _
                                                              OrElse a.col_Type = Constants.Agenda.RecurrentException _
                                                              OrElse (a.col_Type = Constants.Agenda.RecurrentMaster AndAlso (Not a.col_RecurrenceEnd.HasValue OrElse a.col_RecurrenceEnd.Value > StartDate)))).ToList
                    End If
                End Using

                ' Later calls return the cached list without querying until
                ' SetAppointmentCacheStart moves the window or the list is cleared.
                mLoadChanges = False 'Änderungen geladen, für das nächste Mal zurücksetzen

            End If

            System.Console.WriteLine(mRosterAppointments.Count)
            Return mRosterAppointments

        Catch ex As Exception
            ' The list is cleared, so the next call performs a full load and renews the
            ' cancelled subscription. This call returns what was cached, which is
            ' Nothing if the first full load failed.
            If Not mSqlNotificationRosterAppointments Is Nothing Then mSqlNotificationRosterAppointments.CancelSubscription()
            ' Keeps a reference to the list before clearing the field, so this call can still hand
            ' back whatever was cached.
            Dim lAppointments As List(Of tbl_RosterAppointment) = mRosterAppointments
            mRosterAppointments = Nothing
            Return lAppointments
        End Try
    End Function
    ''' <summary>
    ''' Set the date range. Change in range will be detected by GetRosterAppointments and update the cache
    ''' </summary>
    ''' <param name="pStartDate"></param>
    ''' <param name="pEndDate"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetAppointmentCacheStart(pStartDate As DateTime, pEndDate As DateTime) As Boolean
        ' Reset on every call, so a call that does not move the window clears a move that an
        ' earlier call had requested.
        mMoveStartDate = False
        ' Compares the calendar date of pStartDate with the stored StartDate. At first, StartDate
        ' is seven days back and still carries the time of day. If that time was 14:00, a
        ' pStartDate on that same day gives its midnight, which is earlier, so the window moves
        ' and StartDate becomes that midnight. A later or equal start never narrows the window.
        If pStartDate.Date < DataCache.StartDate Then
            mMoveStartDate = True
            mLoadChanges = True
            StartDate = pStartDate.Date
            EndDate = pEndDate
        End If
        ' True only when the window was widened and the next GetRosterAppointments call will fetch
        ' the extra rows.
        Return mMoveStartDate
    End Function

    ''' <summary>
    ''' Starts as True, so the first GetRosterAppointments call always queries.
    ''' </summary>
    Private Shared mLoadChanges As Boolean = True
    Private Shared mMoveStartDate As Boolean = False
    ''' <summary>
    ''' Overwritten from the cached rows before each incremental query, so queries never use this
    ''' initial value.
    ''' </summary>
    Private Shared Timestamp As DateTime = DateAndTime.Now.AddYears(-1)
    ''' <summary>
    ''' Lower bound of the appointment window. It is set once when the type is initialised and
    ''' afterwards only moved earlier by SetAppointmentCacheStart.
    ''' </summary>
    Private Shared StartDate As DateTime = DateTime.Now.AddDays(-7)
    Private Shared EndDate As DateTime = DateAndTime.Now

    ''' <summary>
    ''' Replaces cached rows by col_ID and appends new ones. For example, a cache holding IDs 1, 2
    ''' and 3 merged with changed rows 2 and 4 becomes 1, 3, 2, 4. Changed rows end up at the end of
    ''' the list, so the original order is not kept.
    ''' </summary>
    Private Shared Sub MergeChangedRecordsIntoCache(pChangedAppointments As List(Of tbl_RosterAppointment))
        ChangedAppointmentIds = (From a In pChangedAppointments Select a.col_ID).ToList
        ' Relies on ChangedAppointmentIds having been set on the line above. Each cached row is
        ' checked with List.Contains, a linear search.
        mRosterAppointments.RemoveAll(AddressOf AppointmentWithChanges)
        mRosterAppointments.AddRange(pChangedAppointments)

    End Sub

    ''' <summary>
    ''' Called before the full load, so the list is filled by a query that runs after the new
    ''' subscription exists.
    ''' </summary>
    Private Shared Sub RenewSubscription()
        If Not mSqlNotificationRosterAppointments Is Nothing Then mSqlNotificationRosterAppointments.CancelSubscription()
        mSqlNotificationRosterAppointments = New SQLChangeNotificationService("tbl_RosterAppointments", , 10000)
        RemoveHandler mSqlNotificationRosterAppointments.SubscriptionHasChanged, AddressOf mSqlNotificationRosterAppointments_SubscriptionHasChanged
        AddHandler mSqlNotificationRosterAppointments.SubscriptionHasChanged, AddressOf mSqlNotificationRosterAppointments_SubscriptionHasChanged
    End Sub

    ''' <summary>
    ''' Predicate for RemoveAll. It is true when the cached row's col_ID appears in the latest
    ''' change set.
    ''' </summary>
    Private Shared Function AppointmentWithChanges(pAppointment As tbl_RosterAppointment) As Boolean
        Return ChangedAppointmentIds.Contains(pAppointment.col_ID)
    End Function

    ''' <summary>
    ''' Only clears the list. The next GetRosterAppointments call sees Nothing, renews the
    ''' subscription and reloads the whole window instead of merging.
    ''' </summary>
    Public Shared Sub ResetRosterAppointments()
        mRosterAppointments = Nothing
    End Sub

    ''' <summary>
    ''' Any change to tbl_RosterAppointments throws the whole cache away rather than using the
    ''' incremental path.
    ''' </summary>
    Private Shared Sub mSqlNotificationRosterAppointments_SubscriptionHasChanged()
        ResetRosterAppointments()
    End Sub

#End Region

#Region "Diagnoses"

    Private Shared mDiagnoses As List(Of tbl_Diagnosi) = Nothing
    Private Shared mSqlNotificationDiagnoses As SQLChangeNotificationService = Nothing

    Public Shared Function GetDiagnoses() As List(Of tbl_Diagnosi)

        ' Only Nothing triggers a query, so an empty result is cached and returned as is.
        If mDiagnoses Is Nothing Then

            Try 'Try loading changes in classifications
                Using db As New TorriTixDataContext
                    db.ObjectTrackingEnabled = False

                    mDiagnoses = db.tbl_Diagnosis.ToList
                End Using

                'Setup SqlDependency
                If Not mSqlNotificationDiagnoses Is Nothing Then mSqlNotificationDiagnoses.CancelSubscription()
                ' The third argument evaluates to 1800000, the largest value passed to any
                ' subscription in this class.
                mSqlNotificationDiagnoses = New SQLChangeNotificationService("tbl_Diagnosis", , 180 * 10000)
                RemoveHandler mSqlNotificationDiagnoses.SubscriptionHasChanged, AddressOf mSqlNotificationDiagnoses_SubscriptionHasChanged
                AddHandler mSqlNotificationDiagnoses.SubscriptionHasChanged, AddressOf mSqlNotificationDiagnoses_SubscriptionHasChanged

            Catch ex As Exception
                If Not mSqlNotificationDiagnoses Is Nothing Then mSqlNotificationDiagnoses.CancelSubscription()
            End Try
        End If

        Return mDiagnoses

    End Function

    Public Shared Sub ResetDiagnoses()
        mDiagnoses = Nothing
        GetDiagnoses()
    End Sub

    Private Shared Sub mSqlNotificationDiagnoses_SubscriptionHasChanged()
        ResetDiagnoses()
    End Sub

#End Region

#Region "Business Rules"
    Private Shared mBusinessRules As List(Of RuleSet) = Nothing
    Private Shared mSqlNotificationBusinessRules As SQLChangeNotificationService = Nothing

    Public Shared Function GetBusinessRules() As ReadOnlyCollection(Of RuleSet)
        ' The list and its rules stay cached until ResetBusinessRules runs, which the
        ' tbl_BusinessRule change handler does.
        If mBusinessRules Is Nothing Then

            Try 'Try loading changes in classifications

                ' The list is created before any database work, so the AsReadOnly call at the end
                ' always has a list to wrap, even after a failure.
                mBusinessRules = New List(Of RuleSet)

                Using db As New TorriTixDataContext
                    db.ObjectTrackingEnabled = False
                    Dim lRuleSet As RuleSet = Nothing

                    'Load from database
                    Dim mRules As List(Of tbl_BusinessRule) = db.tbl_BusinessRules.ToList
                    If Not mRules Is Nothing Then
                        For Each Rule As tbl_BusinessRule In mRules
                            Dim serializer As New WorkflowMarkupSerializer()
                            ' Each row's col_RulesXml is read as workflow markup and deserialized
                            ' with a new WorkflowMarkupSerializer per row.
                            Using xmlStream As XmlReader = XmlReader.Create(New StringReader(Rule.col_RulesXml.ToString))
                                ' TryCast yields Nothing when the markup is not a RuleSet, and
                                ' setting Name on the next line then throws. The catch below
                                ' leaves mBusinessRules holding only the rules read so far.
                                ' Because the list is no longer Nothing, later calls return it
                                ' until a reset.
                                lRuleSet = TryCast(serializer.Deserialize(xmlStream), RuleSet)

                                'Add Name per clinic
                                lRuleSet.Name = Rule.col_ClinicID.GetValueOrDefault(-1).ToString & "|" & Rule.col_BusinessObjectName
                                ' The Name set above has the form clinic ID, a bar, then the
                                ' business object name. A row with col_ClinicID 5 and
                                ' col_BusinessObjectName Foo gets 5|Foo, and a row without a
                                ' clinic gets -1|Foo.
                                mBusinessRules.Add(lRuleSet)
                                xmlStream.Close()
                            End Using
                        Next
                    End If

                End Using

                'Setup SqlDependency
                If Not mSqlNotificationBusinessRules Is Nothing Then mSqlNotificationBusinessRules.CancelSubscription()
                mSqlNotificationBusinessRules = New SQLChangeNotificationService("tbl_BusinessRule", , 72000)
                RemoveHandler mSqlNotificationBusinessRules.SubscriptionHasChanged, AddressOf mSqlNotificationBusinessRules_SubscriptionHasChanged
                AddHandler mSqlNotificationBusinessRules.SubscriptionHasChanged, AddressOf mSqlNotificationBusinessRules_SubscriptionHasChanged

            Catch ex As Exception
                If Not mSqlNotificationBusinessRules Is Nothing Then mSqlNotificationBusinessRules.CancelSubscription()
            End Try
        End If

        ' Callers get a read-only wrapper over the cached list and cannot add or remove rules
        ' themselves.
        Return mBusinessRules.AsReadOnly

    End Function

    ''' <summary>
    ''' Reloads eagerly and renews the subscription. ResetAllCaches does not call this routine.
    ''' </summary>
    Public Shared Sub ResetBusinessRules()
        mBusinessRules = Nothing
        GetBusinessRules()
    End Sub

    Private Shared Sub mSqlNotificationBusinessRules_SubscriptionHasChanged()
        ResetBusinessRules()
    End Sub

#End Region

#Region "JournalPrices"
    Private Shared mJournalPrices As List(Of tbl_PriceJournal) = Nothing
    Private Shared mSqlNotificationJournalPrices As SQLChangeNotificationService = Nothing

    Public Shared Function GetJournalPrices() As List(Of tbl_PriceJournal)

        If mJournalPrices Is Nothing Then

            Try 'Try loading changes in classifications

                Using db As New TorriTixDataContext
                    db.ObjectTrackingEnabled = False

                    Dim lLoadOptions As New System.Data.Linq.DataLoadOptions
                    ' The three account relations are loaded eagerly, because with tracking off
                    ' they cannot be fetched later from the disposed context.
                    lLoadOptions.LoadWith(Of tbl_PriceJournal)(Function(m) m.tbl_Account)
                    lLoadOptions.LoadWith(Of tbl_PriceJournal)(Function(m) m.tbl_Account1)
                    lLoadOptions.LoadWith(Of tbl_PriceJournal)(Function(m) m.tbl_Account2)
                    db.LoadOptions = lLoadOptions

                    ' Only rows not flagged col_IsDeleted are cached.
                    mJournalPrices = (From f In db.tbl_PriceJournals Where f.col_IsDeleted = False).ToList

                End Using

                'Setup SqlDependency
                If Not mSqlNotificationJournalPrices Is Nothing Then mSqlNotificationJournalPrices.CancelSubscription()
                mSqlNotificationJournalPrices = New SQLChangeNotificationService("tbl_PriceJournal", , 300000)
                RemoveHandler mSqlNotificationJournalPrices.SubscriptionHasChanged, AddressOf mSqlNotificationJournalPrices_SubscriptionHasChanged
                AddHandler mSqlNotificationJournalPrices.SubscriptionHasChanged, AddressOf mSqlNotificationJournalPrices_SubscriptionHasChanged

            Catch ex As Exception
                If Not mSqlNotificationJournalPrices Is Nothing Then mSqlNotificationJournalPrices.CancelSubscription()
            End Try
        End If

        Return mJournalPrices

    End Function

    ''' <summary>
    ''' Only clears the list. The reload happens on the next GetJournalPrices call.
    ''' </summary>
    Public Shared Sub ResetJournalPrices()
        mJournalPrices = Nothing
    End Sub

    Private Shared Sub mSqlNotificationJournalPrices_SubscriptionHasChanged()
        ResetJournalPrices()
    End Sub
#End Region

#Region "Accounts"
    Private Shared mAccounts As List(Of tbl_Account) = Nothing
    Private Shared mSqlNotificationAccounts As SQLChangeNotificationService = Nothing

    Public Shared Function GetAccounts() As List(Of tbl_Account)

        If mAccounts Is Nothing Then

            Try 'Try loading changes in classifications
                Using db As New TorriTixDataContext
                    db.ObjectTrackingEnabled = False

                    Dim lLoadOptions As New System.Data.Linq.DataLoadOptions
                    ' The second rule makes the eager load go two levels deep: account, then its
                    ' tax group, then that group's tbl_TaxGroupPeriods.
                    lLoadOptions.LoadWith(Of tbl_Account)(Function(m) m.tbl_TaxGroup)
                    lLoadOptions.LoadWith(Of tbl_TaxGroup)(Function(m) m.tbl_TaxGroupPeriods)
                    db.LoadOptions = lLoadOptions

                    mAccounts = db.tbl_Accounts.ToList
                End Using

                'Setup SqlDependency
                If Not mSqlNotificationAccounts Is Nothing Then mSqlNotificationAccounts.CancelSubscription()
                mSqlNotificationAccounts = New SQLChangeNotificationService("tbl_Account", , 300000)
                RemoveHandler mSqlNotificationAccounts.SubscriptionHasChanged, AddressOf mSqlNotificationAccounts_SubscriptionHasChanged
                AddHandler mSqlNotificationAccounts.SubscriptionHasChanged, AddressOf mSqlNotificationAccounts_SubscriptionHasChanged

            Catch ex As Exception
                If Not mSqlNotificationAccounts Is Nothing Then mSqlNotificationAccounts.CancelSubscription()
            End Try
        End If

        Return mAccounts

    End Function

    Public Shared Sub ResetAccounts()
        mAccounts = Nothing
        GetAccounts()
    End Sub

    Private Shared Sub mSqlNotificationAccounts_SubscriptionHasChanged()
        ResetAccounts()
    End Sub
#End Region

#Region "Price factors"
    Private Shared mPriceFactors As List(Of tbl_PriceFactor) = Nothing
    Private Shared mSqlNotificationPriceFactors As SQLChangeNotificationService = Nothing

    Public Shared Function GetPriceFactors() As List(Of tbl_PriceFactor)

        ' Same lazy load and subscription pattern as the other lookup tables. Only a Nothing list
        ' triggers a query.
        If mPriceFactors Is Nothing Then

            Try 'Try loading changes in classifications
                Using db As New TorriTixDataContext
                    db.ObjectTrackingEnabled = False

                    mPriceFactors = db.tbl_PriceFactors.ToList
                End Using

                'Setup SqlDependency
                If Not mSqlNotificationPriceFactors Is Nothing Then mSqlNotificationPriceFactors.CancelSubscription()
                mSqlNotificationPriceFactors = New SQLChangeNotificationService("tbl_PriceFactor", , 120000)
                RemoveHandler mSqlNotificationPriceFactors.SubscriptionHasChanged, AddressOf mSqlNotificationPriceFactors_SubscriptionHasChanged
                AddHandler mSqlNotificationPriceFactors.SubscriptionHasChanged, AddressOf mSqlNotificationPriceFactors_SubscriptionHasChanged

            Catch ex As Exception
                If Not mSqlNotificationPriceFactors Is Nothing Then mSqlNotificationPriceFactors.CancelSubscription()
            End Try
        End If

        Return mPriceFactors

    End Function

    Public Shared Sub ResetPriceFactors()
        mPriceFactors = Nothing
        GetPriceFactors()
    End Sub

    Private Shared Sub mSqlNotificationPriceFactors_SubscriptionHasChanged()
        ResetPriceFactors()
    End Sub

#End Region

#Region "Substances"
    Private Shared mMedicineSubstances As List(Of vie_MedicineSubstance) = Nothing

    ''' <summary>
    ''' Has no Try block and no change subscription. A query error reaches the caller, and the list
    ''' is refreshed only through ResetMedicineSubstances or ResetAllCaches.
    ''' </summary>
    Public Shared Function GetMedicineSubstances() As List(Of vie_MedicineSubstance)

        If mMedicineSubstances Is Nothing Then

            Using db As New TorriTixDataContext
                db.ObjectTrackingEnabled = False

                mMedicineSubstances = db.vie_MedicineSubstances.ToList
            End Using

        End If

        Return mMedicineSubstances

    End Function

    Public Shared Sub ResetMedicineSubstances()
        mMedicineSubstances = Nothing
        GetMedicineSubstances()
    End Sub

#End Region

#Region "Medicine Units"
    Private Shared mMedicineUnits As List(Of tbl_MedicineUnit) = Nothing
    Private Shared mSqlNotificationMedicineUnits As SQLChangeNotificationService = Nothing

    Public Shared Function GetMedicineUnits() As List(Of tbl_MedicineUnit)

        ' Same lazy load and subscription pattern, watching tbl_MedicineUnit.
        If mMedicineUnits Is Nothing Then

            Try 'Try loading changes in classifications
                Using db As New TorriTixDataContext
                    db.ObjectTrackingEnabled = False

                    mMedicineUnits = db.tbl_MedicineUnits.ToList
                End Using

                'Setup SqlDependency
                If Not mSqlNotificationMedicineUnits Is Nothing Then mSqlNotificationMedicineUnits.CancelSubscription()
                mSqlNotificationMedicineUnits = New SQLChangeNotificationService("tbl_MedicineUnit", , 300000)
                RemoveHandler mSqlNotificationMedicineUnits.SubscriptionHasChanged, AddressOf mSqlNotificationMedicineUnits_SubscriptionHasChanged
                AddHandler mSqlNotificationMedicineUnits.SubscriptionHasChanged, AddressOf mSqlNotificationMedicineUnits_SubscriptionHasChanged

            Catch ex As Exception
                If Not mSqlNotificationMedicineUnits Is Nothing Then mSqlNotificationMedicineUnits.CancelSubscription()
            End Try
        End If

        Return mMedicineUnits

    End Function

    Public Shared Sub ResetMedicineUnits()
        mMedicineUnits = Nothing
        GetMedicineUnits()
    End Sub

    Private Shared Sub mSqlNotificationMedicineUnits_SubscriptionHasChanged()
        ResetMedicineUnits()
    End Sub

#End Region

#Region "Medicine Admins"
    Private Shared mMedicineAdmins As List(Of tbl_MedicineAdmin) = Nothing
    Private Shared mSqlNotificationMedicineAdmin As SQLChangeNotificationService = Nothing

    Public Shared Function GetMedicineAdmins() As List(Of tbl_MedicineAdmin)

        If mMedicineAdmins Is Nothing Then

            Try 'Try loading changes in classifications
                Using db As New TorriTixDataContext

                    'Eagerly preload PriceJournal to avoid round trips when priceJournal is initialized
                    Dim mLoadOptions As New System.Data.Linq.DataLoadOptions()
                    ' LoadOptions and ObjectTrackingEnabled are both set here before the query
                    ' runs. LINQ to SQL refuses changes to either setting once the context has
                    ' executed a query.
                    mLoadOptions.LoadWith(Of tbl_MedicineAdmin)(Function(n) n.tbl_PriceJournal)
                    db.LoadOptions = mLoadOptions

                    db.ObjectTrackingEnabled = False
                    mMedicineAdmins = db.tbl_MedicineAdmins.ToList
                End Using

                'Setup SqlDependency
                If Not mSqlNotificationMedicineAdmin Is Nothing Then mSqlNotificationMedicineAdmin.CancelSubscription()
                mSqlNotificationMedicineAdmin = New SQLChangeNotificationService("tbl_MedicineAdmin", , 300000)
                RemoveHandler mSqlNotificationMedicineAdmin.SubscriptionHasChanged, AddressOf mSqlNotificationMedicineAdmin_SubscriptionHasChanged
                AddHandler mSqlNotificationMedicineAdmin.SubscriptionHasChanged, AddressOf mSqlNotificationMedicineAdmin_SubscriptionHasChanged

            Catch ex As Exception
                If Not mSqlNotificationMedicineAdmin Is Nothing Then mSqlNotificationMedicineAdmin.CancelSubscription()
            End Try
        End If

        Return mMedicineAdmins

    End Function

    Public Shared Sub ResetMedicineAdmins()
        mMedicineAdmins = Nothing
        GetMedicineAdmins()
    End Sub

    Private Shared Sub mSqlNotificationMedicineAdmin_SubscriptionHasChanged()
        ResetMedicineAdmins()
    End Sub

#End Region

#Region "Users"

    Private Shared mUsers As List(Of tbl_User) = Nothing
    Private Shared mSqlNotificationUsers As SQLChangeNotificationService = Nothing

    Public Shared Function GetUsers() As List(Of tbl_User)

        If mUsers Is Nothing Then

            Try 'Try loading changes in classifications
                Using db As New TorriTixDataContext

                    'Eagerly preload UserTitle to avoid round trips when UserTitle is initialized
                    Dim mLoadOptions As New System.Data.Linq.DataLoadOptions()
                    ' Each user arrives with its tbl_UserTitle already loaded.
                    mLoadOptions.LoadWith(Of tbl_User)(Function(u) u.tbl_UserTitle)
                    db.LoadOptions = mLoadOptions

                    ' Users are cached sorted by col_Name, so callers receive them in that order.
                    db.ObjectTrackingEnabled = False

                    'Retrieve Users records
                    mUsers = (From u In db.tbl_Users
                              Order By u.col_Name).ToList
                End Using

                'Setup SqlDependency
                If Not mSqlNotificationUsers Is Nothing Then mSqlNotificationUsers.CancelSubscription()
                mSqlNotificationUsers = New SQLChangeNotificationService("tbl_User", , 300000)
                RemoveHandler mSqlNotificationUsers.SubscriptionHasChanged, AddressOf mSqlNotificationUsers_SubscriptionHasChanged
                AddHandler mSqlNotificationUsers.SubscriptionHasChanged, AddressOf mSqlNotificationUsers_SubscriptionHasChanged

            Catch ex As Exception
                If Not mSqlNotificationUsers Is Nothing Then mSqlNotificationUsers.CancelSubscription()
            End Try
        End If

        Return mUsers

    End Function

    Public Shared Sub ResetUsers()
        mUsers = Nothing
        GetUsers()
    End Sub

    Private Shared Sub mSqlNotificationUsers_SubscriptionHasChanged()
        ResetUsers()
    End Sub

#End Region

#Region "EnumTranslations"

    Private Shared mEnumTranslations As List(Of tbl_EnumValueTranslation) = Nothing
    Private Shared mSqlNotificationEnumTranslations As SQLChangeNotificationService = Nothing

    Public Shared Function GetEnumTranslations() As List(Of tbl_EnumValueTranslation)
        If mEnumTranslations Is Nothing Then

            Try 'Try loading changes in classifications

                Using db As New TorriTixDataContext
                    db.ObjectTrackingEnabled = False

                    'Eagerly preload EnumValue to avoid round trips when EnumValue is initialized
                    Dim mLoadOptions As New System.Data.Linq.DataLoadOptions()
                    ' Each translation is loaded together with its tbl_EnumValue, so the related
                    ' value is available after the context is disposed.
                    mLoadOptions.LoadWith(Of tbl_EnumValueTranslation)(Function(n) n.tbl_EnumValue)
                    db.LoadOptions = mLoadOptions

                    'Retrieve Records
                    mEnumTranslations = db.tbl_EnumValueTranslations.ToList
                End Using

                'Setup SqlDependency
                If Not mSqlNotificationEnumTranslations Is Nothing Then mSqlNotificationEnumTranslations.CancelSubscription()
                ' Its subscription is renewed on every reload, like the other tables.
                mSqlNotificationEnumTranslations = New SQLChangeNotificationService("tbl_EnumValueTranslation", , 600000)
                RemoveHandler mSqlNotificationEnumTranslations.SubscriptionHasChanged, AddressOf mSqlNotificationEnumTranslations_SubscriptionHasChanged
                AddHandler mSqlNotificationEnumTranslations.SubscriptionHasChanged, AddressOf mSqlNotificationEnumTranslations_SubscriptionHasChanged

            Catch ex As Exception
                If Not mSqlNotificationEnumTranslations Is Nothing Then mSqlNotificationEnumTranslations.CancelSubscription()
            End Try
        End If

        Return mEnumTranslations

    End Function

    Public Shared Sub ResetEnumTranslations()
        mEnumTranslations = Nothing
        GetEnumTranslations()
    End Sub

    Private Shared Sub mSqlNotificationEnumTranslations_SubscriptionHasChanged()
        ResetEnumTranslations()
    End Sub

#End Region

    ''' <summary>
    ''' Most of these resets reload at once, so this call runs many queries in sequence.
    ''' ResetJournalPrices and ResetEOCRates only clear their lists. Roster appointments and
    ''' business rules are not reset by this routine.
    ''' </summary>
    Public Shared Sub ResetAllCaches()
        ResetStructureNodes()
        ResetRosterEmployeeDepartments()

        'Loaded during inital Torritix Loading sequence
        ResetDiagnoses()
        ResetClinics()
        ResetDepartments()
        ResetJournalPrices()
        ResetUsers()
        ResetStructureSchema()
        ResetAccounts()
        ResetMedicineSubstances()
        ResetPriceFactors()
        ResetMedicineUnits()
        ResetMedicineAdmins()
        ' The RTF templates are reloaded through GetRTFTemplates as part of this call.
        ResetRTFTemplates()
        ResetEOCRates()
    End Sub

    ''' <summary>
    ''' Every member is Shared, so the whole application domain works from one cache.
    ''' </summary>
    Private Sub New()
        ' prevent class instantiation
    End Sub
End Class
