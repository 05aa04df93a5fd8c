Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.ComponentModel
Imports Torritix.AppConfig
Imports Torritix.Security
Imports Torritix.Common
Imports Torritix.Common.Bll
Imports Torritix.Business.Rules
Imports Torritix.Interop.Telmezo

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_Animal")>
Partial Public Class tbl_Animal

    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Becomes True only after a delete passes AllowDeletingAnimalCheck.
    ''' </summary>
    Private m_SuspendValidation As Boolean = False

    ''' <summary>
    ''' One shared instance with an empty property name is reused for every change, which avoids
    ''' allocating a new one per property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Backing fields for the mapped columns. The Column attributes name them as Storage, so when
    ''' the DataContext loads a row it writes these fields directly, without running the setters or
    ''' raising change events. The association setters further down also write the key fields
    ''' directly.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_AnimalBreedID As Nullable(Of Integer)
    Private _col_AnimalColorID As Nullable(Of Integer)
    Private _col_AnimalInactiveID As Nullable(Of Integer)
    Private _col_AnimalSexID As Nullable(Of Integer)
    Private _col_AnimalSpeciesID As Nullable(Of Integer)
    ''' <summary>
    ''' Not nullable because the column is NOT NULL. A new animal holds 0 here until an owner is set
    ''' through tbl_Customer or col_CustomerID.
    ''' </summary>
    Private _col_CustomerID As Integer
    Private _col_InsuranceCompanyID As Nullable(Of Integer)
    Private _col_UserID As Nullable(Of Integer)
    Private _col_BirthDate As Nullable(Of Date)
    Private _col_BirthYear As Nullable(Of Integer)
    Private _col_BirthMonth As Nullable(Of Integer)
    Private _col_BirthDay As Nullable(Of Integer)
    Private _col_Comment As String
    Private _col_IDChipDate As Nullable(Of Date)
    Private _col_IDChipNo As String
    Private _col_InactiveDate As Nullable(Of Date)
    Private _col_IsRemovedFromList As Integer
    Private _col_IsVerifiedDB As Integer
    Private _col_Name As String
    Private _col_PedigreeName As String
    Private _col_Passport As String
    Private _col_RegNo As String
    Private _col_SentDB As Nullable(Of Date)
    Private _col_IsDyreidentitetInsuranceOfferGiven As Nullable(Of Integer)
    Private _col_RDate As Nullable(Of Date)
    Private _col_RYear As String
    Private _col_RYearId As Nullable(Of Integer)
    Private _col_PaymentByCustomerID As Nullable(Of Integer)
    Private _col_IsUsingPaymentByCustomerID As Integer
    Private _col_InsuranceNo As String
    Private _col_AnimalTypeEnumID As Nullable(Of Integer)
    Private _col_StatusID As Nullable(Of Integer)
    Private _col_RYearRYearId As String
    Private _col_AnimalGUID As Nullable(Of Guid)
    Private _col_PyramidionID As Nullable(Of Integer)
    Private _col_ProductionGroupID As Nullable(Of Integer)
    Private _col_GroupCount As Nullable(Of Integer)

    ''' <summary>
    ''' Child collections for the one-to-many links keyed on col_ID. The constructor creates each
    ''' one once, with attach and detach callbacks, and the public setters only replace their
    ''' contents. When the animal belongs to a DataContext with deferred loading, a set fills from
    ''' the database the first time it is enumerated.
    ''' </summary>
    Private _tbl_AnimalMetaIconRelations As EntitySet(Of tbl_AnimalMetaIconRelation)
    Private _tbl_AnimalWeights As EntitySet(Of tbl_AnimalWeight)
    Private _tbl_AppointmentVisits As EntitySet(Of tbl_AppointmentVisit)
    Private _tbl_CustomerContactLogs As EntitySet(Of tbl_CustomerContactLog)
    Private _tbl_TelmezoJournals As EntitySet(Of tbl_TelmezoJournal)
    Private _tbl_RTFDocumentMetaDatas As EntitySet(Of tbl_RTFDocumentMetaData)
    Private _tbl_Sales As EntitySet(Of tbl_Sale)
    Private _tbl_TimeReservations As EntitySet(Of tbl_TimeReservation)
    ''' <summary>
    ''' The one-to-one link to tbl_AnimalCDB. Unlike the parent references below, it has no key
    ''' column on this side, so setting it writes no field of this animal.
    ''' </summary>
    Private _tbl_AnimalCDB As EntityRef(Of tbl_AnimalCDB)
    Private _tbl_MailMergeCustomerSearches As EntitySet(Of tbl_MailMergeCustomerSearch)
    Private _tbl_Referrals As EntitySet(Of tbl_Referral)
    Private _tbl_Journals As EntitySet(Of tbl_Journal)
    Private _tbl_Reminders As EntitySet(Of tbl_Reminder)
    ''' <summary>
    ''' Parent references, one for each key column above. Each public setter keeps the matching key
    ''' field in step. Each key property's setter refuses a new ID once its reference has been
    ''' loaded or assigned.
    ''' </summary>
    Private _tbl_AnimalBreed As EntityRef(Of tbl_AnimalBreed)
    Private _tbl_AnimalColor As EntityRef(Of tbl_AnimalColor)
    Private _tbl_AnimalInactive As EntityRef(Of tbl_AnimalInactive)
    Private _tbl_AnimalSex As EntityRef(Of tbl_AnimalSex)
    Private _tbl_AnimalSpecy As EntityRef(Of tbl_AnimalSpecy)
    Private _tbl_AnimalStatus As EntityRef(Of tbl_AnimalStatus)
    Private _tbl_InsuranceCompany As EntityRef(Of tbl_InsuranceCompany)
    Private _tbl_Customer As EntityRef(Of tbl_Customer)
    Private _tbl_Customer1 As EntityRef(Of tbl_Customer)

    ''' <summary>
    ''' The DataContext listens to this event to learn that a tracked entity is about to change.
    ''' Every setter raises it before writing, so a new setter that skipped SendPropertyChanging
    ''' would leave its edit out of the next submit.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' Raised after the field is written and carries the property name, so bound controls can
    ''' refresh just that value.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged


    ''' <summary>
    ''' col_ID is 0 for an animal that has not been inserted. The generated identity is copied back
    ''' after the insert, so this returns the real key only after a successful submit.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Returns the raw name without trimming. For a new animal whose name was never set, it returns
    ''' Nothing.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return col_Name
    End Function

    ''' <summary>
    ''' Handles one change action per call. The base logic runs first, then a delete is checked for
    ''' blocking records, then the insert date and the last user are stamped. The stamps go through
    ''' the property setters, so they raise change events like any other edit.
    ''' </summary>
    Public Overrides Sub OnSaving(changeAction As System.Data.Linq.ChangeAction)
        MyBase.OnSaving(changeAction)

        Select Case changeAction
            ' An insert needs no check inside the Select. Its date stamp is applied after it,
            ' together with the user stamp that every action gets.
            Case System.Data.Linq.ChangeAction.Insert

            Case System.Data.Linq.ChangeAction.Delete
                ' Throws before m_SuspendValidation is set, so a blocked delete leaves validation
                ' active and aborts the submit.
                AllowDeletingAnimalCheck()
                m_SuspendValidation = True
        End Select


        ' Insert only: col_RDate keeps the first save time and is not touched on later updates.
        If changeAction = System.Data.Linq.ChangeAction.Insert Then
            ' Now is local machine time, not UTC, so the stored value follows the clock and time
            ' zone of the machine that saves.
            col_RDate = Now
        End If
        ' Set on every save, deletes included, so the last saving user is recorded even on a row
        ' about to be removed.
        col_UserID = User.UserId
    End Sub

    Public ReadOnly Property AnimalRegistrationNo As String
        Get
            ' A null col_RYear or col_RYearId adds nothing, so an unregistered animal shows "/".
            ' With col_RYear "17" and col_RYearId 42 the result is "17/42". Because NChar(2) pads,
            ' a one-character year carries a trailing space.
            Return col_RYear & "/" & col_RYearId.ToString()
        End Get
    End Property


    ''' <summary>
    ''' Return a list of free text names of known Live Stock species 
    ''' </summary>
    Public Shared Function GetLiveStockSpecies() As System.Collections.Generic.List(Of String)

        ' A new list is built on each call, so callers may change the returned list without
        ' affecting later calls.
        Dim LiveStockSpecies_Denmark As New List(Of String) From { _
                "rabbit", _
                "goat", _
                "pig", _
                "sheep", _
                "cattle" _
            }

        ' The entries are lowercase because IsLiveStockSpecie lowercases its input before calling
        ' Contains. An entry written with a capital letter would never match.
        Dim LiveStockSpecies As New List(Of String) From { _
            "rabbit", _
            "goat", _
            "pig", _
            "sheep", _
            "cattle", _
            "horse" _
        }

        ' Only the "dk" country code changes the list, which then leaves out "horse". Every other
        ' code gets the full list.
        Select Case AppConfig.Settings.Enterprise.CountryCode
            Case "dk"
                Return LiveStockSpecies_Denmark
        End Select

        Return LiveStockSpecies
    End Function


    ''' <summary>
    ''' Null, empty or blank input returns False before any list is built. Otherwise the input is
    ''' trimmed, lowercased and looked up in the country-dependent list. So "Horse" counts as
    ''' livestock under every country code except "dk".
    ''' </summary>
    Public Shared Function IsLiveStockSpecie(pAnimalSpecie As String) As Boolean
        If String.IsNullOrWhiteSpace(pAnimalSpecie) Then
            Return False
        End If

        ' Matching is exact after trim and lowercasing. "Cattle " matches, "cow" does not.
        Dim AnimalSpecie As String = pAnimalSpecie.Trim.ToLower
        If String.IsNullOrWhiteSpace(AnimalSpecie) Then
            AnimalSpecie = ""
        End If

        ' The list is fetched on each call, so the current country setting is read every time and
        ' a changed setting applies to the next check.
        Dim LiveStockSpecies As List(Of String) = GetLiveStockSpecies()
        Return LiveStockSpecies.Contains(AnimalSpecie)
    End Function

    ''' <summary>
    ''' Return true if animal species is a live stock
    ''' </summary>
    Public ReadOnly Property IsLiveStock As Boolean
        Get
            ' Reading tbl_AnimalSpecy may load the species from the database when the reference is
            ' deferred and not yet loaded. An animal without a species is never livestock.
            If tbl_AnimalSpecy Is Nothing Then
                Return False
            End If

            ' Uses the species' pvRef, not its display name, so the list entries must match pvRef
            ' values.
            Dim pvRef As String = tbl_AnimalSpecy.col_pvRef

            Return IsLiveStockSpecie(pvRef)


        End Get
    End Property

    ''' <summary>
    ''' Empty when no type id is set. Otherwise the text comes from the data context's enum lookup
    ''' for the "AnimalType" category. GetAnimalTypeText below reaches a translated text another
    ''' way, through the cached translations and the configured language code.
    ''' </summary>
    Public ReadOnly Property AnimalType() As String
        Get
            If col_AnimalTypeEnumID.HasValue Then
                Return TorriTixDataContext.GetEnumValue(col_AnimalTypeEnumID.Value, "AnimalType")
            End If

            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Named like a column but computed. It has no Column attribute, so it is not stored and cannot
    ''' be used inside a database query. It needs both the species id and a loaded sex record;
    ''' without either the result is empty.
    ''' </summary>
    Public ReadOnly Property col_Gender() As String
        Get
            If col_AnimalSpeciesID.HasValue AndAlso Not tbl_AnimalSex Is Nothing Then
                ' The sex text is chosen per species, so the same sex record can read differently
                ' for different species.
                Return tbl_AnimalSex(col_AnimalSpeciesID.Value)
            End If

            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Same conditions as col_Gender, but the text comes from the sex record's English variant, so
    ''' it does not follow the UI language.
    ''' </summary>
    Public ReadOnly Property col_Gender_en() As String
        Get
            If col_AnimalSpeciesID.HasValue AndAlso Not tbl_AnimalSex Is Nothing Then
                Return tbl_AnimalSex.Gender_en(col_AnimalSpeciesID.Value)
            End If

            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' OrderByDescending is a stable sort, so weights that share one col_RDate keep the set's order
    ''' and the first of them is returned. The whole set is loaded to do the sorting.
    ''' </summary>
    Public ReadOnly Property LastAnimalWeight() As tbl_AnimalWeight
        Get
            ' Sorted in memory by the weight's record date. Returns Nothing when no weight has
            ' been recorded.
            Return Me.tbl_AnimalWeights.OrderByDescending(Function(aw) aw.col_RDate).FirstOrDefault
        End Get
    End Property

    Public ReadOnly Property Weight() As System.Nullable(Of Decimal)
        Get
            ' Nothing when there is no weight on record, and callers must handle that.
            Dim w = LastAnimalWeight
            ' Follows LastAnimalWeight, which picks the newest weight by date. The three-day
            ' properties below pick the newest by col_ID, so the two can name different records
            ' when weights were entered out of date order.
            If w IsNot Nothing Then
                Return w.col_Weight
            End If

            Return Nothing
        End Get
    End Property

    Public ReadOnly Property LastWeightInLastThreeDays() As String
        Get
            ' Picks the newest entry by col_ID, not by date, among weights dated today or in the
            ' three days before it. If today is the 10th, entries from the 7th onward count. The
            ' whole weight set is loaded into memory first.
            Dim w As tbl_AnimalWeight = tbl_AnimalWeights _
                .OrderByDescending(Function(w1) w1.col_ID) _
                .FirstOrDefault(Function(w1) w1.col_RDate.Date >= Now.Date.AddDays(-3))

            If w IsNot Nothing Then
                ' N2 uses the current culture's number format, so the decimal separator follows
                ' the UI language.
                Return w.col_Weight.ToString("N2")
            End If

            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Selects the same record as LastWeightInLastThreeDays. The unit here is fixed text appended
    ''' with no space, while WeightFormattedWithKg adds a space and a localized unit. With a point
    ''' decimal separator, 12.5 shows as "12.50kg" here.
    ''' </summary>
    Public ReadOnly Property LastWeightInLastThreeDaysWithDenomination() As String
        Get
            Dim w As tbl_AnimalWeight = tbl_AnimalWeights _
                .OrderByDescending(Function(w1) w1.col_ID) _
                .FirstOrDefault(Function(w1) w1.col_RDate.Date >= Now.Date.AddDays(-3))

            If w IsNot Nothing Then
                Return w.col_Weight.ToString("N2") & "kg"
            End If

            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property LatestAppointment() As System.Nullable(Of Date)
        Get
            Dim LastAppDate As Nullable(Of Date)
            LastAppDate = Nothing

            ' Each read opens its own context and runs the stored procedure again. The date comes
            ' back through the output argument and stays Nothing when none is found.
            Using Db As New TorriTixDataContext
                Db.usp_GetAnimalsLatestAppointment(col_ID, col_CustomerID, LastAppDate)
            End Using

            Return LastAppDate
        End Get
    End Property

    Public ReadOnly Property LatestAppointmentWithSubject() As AnimalAppointments
        Get

            Dim AnimalAppointments As New List(Of AnimalAppointments)
            ' ToList runs inside the Using block so every row is read before the context is
            ' disposed. A Select left deferred would run against a disposed context when
            ' FirstOrDefault is called.
            Using Db As New TorriTixDataContext
                ' Each read runs the procedure again. The first row in the procedure's order is
                ' returned, or Nothing when there are none.
                AnimalAppointments = Db.usp_GetAnimalsAppointmentsWithSubject(col_ID, col_CustomerID).Select(Function(a) New AnimalAppointments With {
                                .AppointmentDate = a.col_StartDate,
                                .AppointmentSubject = a.col_Subject
                            }).ToList()
            End Using
            ' Only the first row is used, but the procedure's whole result is read and mapped
            ' before it is picked.
            Return AnimalAppointments.FirstOrDefault()
        End Get
    End Property

    ''' <summary>
    ''' Returns a new list on every read. Changes a caller makes to the list are not kept, and each
    ''' access costs a database call.
    ''' </summary>
    Public ReadOnly Property FutureAppointments() As List(Of AnimalFutureAppointments)
        Get

            Dim animalAppointments As New List(Of AnimalFutureAppointments)
            ' As with the other appointment properties, ToList inside the Using reads the rows
            ' before the context is disposed. The same argument 3 is sent on every call.
            Using db As New TorriTixDataContext
                ' A fresh query runs on every read. The result is an empty list when there are no
                ' future appointments.
                animalAppointments = db.usp_GetAnimalsFutureAppointments(col_ID, col_CustomerID, 3).Select(Function(a) New AnimalFutureAppointments With {
                                .col_Id = a.colAppointmentID,
                                .col_Subject = a.col_Subject,
                                .col_appointmentDate = a.col_StartDate
                            }).ToList()
            End Using
            Return animalAppointments
        End Get
    End Property

    Public ReadOnly Property IsDog As Boolean
        Get
            If tbl_AnimalSpecy IsNot Nothing Then
                ' Lowercased before comparing, unlike the sex checks below, which compare
                ' case-sensitively.
                Select Case tbl_AnimalSpecy.col_pvRef.ToLower
                    Case = "dog"
                        Return True
                End Select
            End If

            Return False
        End Get
    End Property


    ''' <summary>
    ''' Same lowercase comparison as IsDog, against "cat".
    ''' </summary>
    Public ReadOnly Property IsCat As Boolean
        Get
            If tbl_AnimalSpecy IsNot Nothing Then
                Select Case tbl_AnimalSpecy.col_pvRef.ToLower
                    Case = "cat"
                        Return True
                End Select
            End If

            Return False
        End Get
    End Property

    ''' <summary>
    ''' And does not short-circuit, so both IsCat and IsDog are evaluated and the species reference
    ''' is read twice.
    ''' </summary>
    Public ReadOnly Property IsOtherAnimal As Boolean
        Get
            ' Also True when no species is set.
            If Not IsCat And Not IsDog Then
                Return True
            End If
            Return False
        End Get
    End Property


    Public ReadOnly Property IsMale As Boolean
        Get
            If tbl_AnimalSex IsNot Nothing Then
                ' Case-sensitive: "male" also covers "neutered male". IsMaleNotNeutered and
                ' IsNeuteredMale split the two.
                Select Case tbl_AnimalSex.col_pvRef
                    Case = "male", "neutered male"
                        Return True
                End Select
            End If
            Return False
        End Get


    End Property

    ''' <summary>
    ''' Covers both the neutered and the not-neutered female value, compared case-sensitively as in
    ''' IsMale. IsFemaleNotNeutered and IsNeuteredFemale split the two.
    ''' </summary>
    Public ReadOnly Property IsFemale As Boolean
        Get
            If tbl_AnimalSex IsNot Nothing Then
                Select Case tbl_AnimalSex.col_pvRef
                    Case = "female", "neutered female"
                        Return True
                End Select
            End If

            Return False
        End Get
    End Property

    ''' <summary>
    ''' True only for the exact value "neutered male". A missing sex reference gives False rather
    ''' than an error.
    ''' </summary>
    Public ReadOnly Property IsNeuteredMale As Boolean
        Get
            If tbl_AnimalSex IsNot Nothing Then
                Select Case tbl_AnimalSex.col_pvRef
                    Case = "neutered male"
                        Return True
                End Select
            End If

            Return False
        End Get
    End Property

    ''' <summary>
    ''' Exact, case-sensitive match on "neutered female". False when no sex record is present.
    ''' </summary>
    Public ReadOnly Property IsNeuteredFemale As Boolean
        Get
            If tbl_AnimalSex IsNot Nothing Then
                Select Case tbl_AnimalSex.col_pvRef
                    Case = "neutered female"
                        Return True
                End Select
            End If

            Return False
        End Get
    End Property

    ''' <summary>
    ''' Exact match on "male" alone, so a neutered male gives False here while IsMale gives True.
    ''' </summary>
    Public ReadOnly Property IsMaleNotNeutered As Boolean
        Get
            If tbl_AnimalSex IsNot Nothing Then
                Select Case tbl_AnimalSex.col_pvRef
                    Case = "male"
                        Return True
                End Select
            End If

            Return False
        End Get
    End Property

    ''' <summary>
    ''' Exact match on "female" alone, so a neutered female gives False here while IsFemale gives
    ''' True.
    ''' </summary>
    Public ReadOnly Property IsFemaleNotNeutered As Boolean
        Get
            If tbl_AnimalSex IsNot Nothing Then
                Select Case tbl_AnimalSex.col_pvRef
                    Case = "female"
                        Return True
                End Select
            End If

            Return False
        End Get
    End Property

    Public ReadOnly Property IsDead() As Integer
        Get
            ' Returns 1/0 rather than Boolean. It needs both the ID and the loaded inactive
            ' reason, and the match on "Dead" is case-sensitive.
            If _
                col_AnimalInactiveID.HasValue AndAlso tbl_AnimalInactive IsNot Nothing AndAlso
                tbl_AnimalInactive.col_pvRef IsNot Nothing AndAlso tbl_AnimalInactive.col_pvRef = "Dead" Then
                Return 1
            Else
                Return 0
            End If

        End Get
    End Property

    ''' <summary>
    ''' Public so callers can test before they mark the animal for deletion. OnSaving calls it again
    ''' for each delete, so the rule also holds for code that deletes without checking first.
    ''' </summary>
    Public Sub AllowDeletingAnimalCheck()

        ' Only journals and contact logs block deletion. Weights, sales, reminders and other
        ' linked sets are not checked here. Reading these sets loads them from the database if
        ' they are not already loaded.
        If _
            tbl_Journals.Any() OrElse tbl_CustomerContactLogs.Any() _
            Then
            ' The message comes from the localized string resources, so its text follows the UI
            ' language.
            Throw New RelatedRecordsException(Resources.StringsRes.CannotDeleteDueToAnimalsRelatedRecords)
        End If


    End Sub

    ''' <summary>
    ''' Runs for every change action, deletes included, whenever the current status has a value. The
    ''' context is passed ByRef but is only read here.
    ''' </summary>
    Public Overrides Sub ContextOnSubmit(ByRef pContext As System.Data.Linq.DataContext, ByVal changeAction As ChangeAction)

        ' Appointment statuses are updated inside the same context before the base submit logic
        ' runs.
        If col_StatusID.HasValue Then

            Dim OldStatusID As Integer = -1

            ' The original entity state is the status as last loaded from the database, so edits
            ' made before this submit are compared against it.
            Dim currentAnimalInDb = DirectCast(pContext, TorriTixDataContext).tbl_Animals.GetOriginalEntityState(Me)
            If currentAnimalInDb.col_StatusID.HasValue Then
                OldStatusID = currentAnimalInDb.col_StatusID.Value
            End If


            ' OldStatusID is -1 when the stored status is null, so any newly assigned status
            ' counts as a change. Clearing the status never reaches here, because the outer check
            ' needs a current value.
            If Not OldStatusID.Equals(col_StatusID.Value) Then
                Dim roster As New TorriTixDataContext.RosterAppointment(DirectCast(pContext, TorriTixDataContext))
                roster.UpdateAppointmentStatusBasedOnAnimalStatus(col_ID)
            End If

        End If

        ' The base submit logic runs whether or not the status changed, but only after the roster
        ' update. If the roster update throws, the base logic does not run.
        MyBase.ContextOnSubmit(pContext, changeAction)
    End Sub


    Public Function GetAnimalTypeText() As String
        ' Matches on the configured language code. An empty string is returned when no translation
        ' exists.
        Dim Query = DataCache.GetEnumTranslations().Where(Function(e) e.col_Languagecode = AppConfig.Settings.Enterprise.LanguageCode _
                                      AndAlso e.col_RefEnumValueID = col_AnimalTypeEnumID).Select(Function(e) e.col_EnumText)

        ' When several translations match, the first one in the cache's order is taken.
        Dim Result As String = Query.FirstOrDefault

        If String.IsNullOrEmpty(Result) Then
            Result = ""
        End If

        Return Result
    End Function

    ''' <summary>
    ''' Adds nothing of its own and only forwards to the base handling after a submit.
    ''' </summary>
    Public Overrides Sub ContextSubmitted(ByRef pContext As System.Data.Linq.DataContext, ByVal changeAction As ChangeAction)

        MyBase.ContextSubmitted(pContext, changeAction)


    End Sub

    ''' <summary>
    ''' Only GetAnimalWeights uses this, with Descending as its default.
    ''' </summary>
    Public Enum SortDirection
        Ascending
        Descending
    End Enum

    ''' <summary>
    ''' Returns a deferred query. The SQL runs only when the caller enumerates, so pDbContext must
    ''' still be open then. Rows come from the given context, which need not be the one that loaded
    ''' this animal.
    ''' </summary>
    Public Function GetAnimalWeights(pDbContext As Data.TorriTixDataContext, ByVal pBeforeDate As DateTime, Optional Sort As SortDirection = SortDirection.Descending, Optional Top As Integer = 0) As IEnumerable(Of tbl_AnimalWeight)
        Dim weights As IQueryable(Of tbl_AnimalWeight)
        If Sort = SortDirection.Ascending Then
            ' Queries the database rather than the loaded tbl_AnimalWeights set, so unsaved
            ' weights are left out. pBeforeDate is exclusive.
            weights = (From w In pDbContext.tbl_AnimalWeights Where w.col_AnimalID = col_ID And w.col_RDate < pBeforeDate Order By w.col_RDate Select w)
        Else
            weights = (From w In pDbContext.tbl_AnimalWeights Where w.col_AnimalID = col_ID And w.col_RDate < pBeforeDate Order By w.col_RDate Descending Select w)
        End If

        ' Top = 0 means no limit.
        If Top <> 0 Then
            ' Take becomes part of the SQL, so only Top rows are fetched. Top 3 with the
            ' descending sort gives the three latest weights before pBeforeDate.
            Return weights.Take(Top).AsEnumerable
        Else
            Return weights.AsEnumerable
        End If

    End Function

    ''' <summary>
    ''' Adds nothing of its own after the base handling.
    ''' </summary>
    Public Overrides Sub OnSaved()
        MyBase.OnSaved()

    End Sub


    Public ReadOnly Property WeightFormattedWithKg() As String
        Get
            ' Rounded to 2 decimals and formatted with the current culture. NotAvailable is shown
            ' when no weight exists.
            Dim w = Weight()
            If w.HasValue AndAlso w.HasValue Then
                ' Math.Round on a Decimal rounds half to even by default, so 12.345 becomes 12.34
                ' and 12.355 becomes 12.36. The unit follows after one space.
                Return Math.Round(w.Value, 2).ToString & " " & Resources.StringsRes.kg
            End If
            Return Resources.StringsRes.NotAvailable
        End Get
    End Property

    ''' <summary>
    ''' Built from the separate day, month and year columns only, and ignores col_BirthDate.
    ''' </summary>
    Public ReadOnly Property BirthDate() As String
        Get
            Dim vDay As System.Nullable(Of Integer) = Nothing
            Dim vMonth As System.Nullable(Of Integer) = Nothing
            Dim vYear As System.Nullable(Of Integer) = Nothing

            If col_BirthDay.HasValue Then vDay = col_BirthDay.Value
            If col_BirthMonth.HasValue Then vMonth = col_BirthMonth.Value
            If col_BirthYear.HasValue Then vYear = col_BirthYear.Value

            ' Missing parts are passed on as Nothing, so the helper decides how an incomplete date
            ' looks.
            Return StringHelper.FormatDateString(vDay, vMonth, vYear)

        End Get
    End Property

    ''' <summary>
    ''' Removes every "?" from the formatted text.
    ''' </summary>
    Public Shared Function GetBirthDate(vDay As Integer?, vMonth As Integer?, vYear As Integer?) As String
        ' Shared, so callers can format parts that are not yet on an animal. It uses the same
        ' helper as BirthDate.
        Dim tStr As String = StringHelper.FormatDateString(vDay, vMonth, vYear)
        Return tStr.Replace("?", "")
    End Function

    ''' <summary>
    ''' col_BirthDate wins when set. Otherwise missing parts default to day 1, month 1 and year
    ''' 1955: only the year 2015 gives 1 Jan 2015, and no parts at all give 1 Jan 1955. Parts that
    ''' do not form a real date, such as day 30 in month 2, make New Date throw.
    ''' </summary>
    Public ReadOnly Property BirthDateAsDate() As Date
        Get
            If col_BirthDate.HasValue Then
                Return col_BirthDate.Value
            Else
                ' A new, unsaved animal without a full birth date returns Date.MinValue, so ages
                ' derived from it come out very large.
                If Me.IsNew Then
                    Return Date.MinValue
                End If

                Dim tDay = 1
                Dim tMonth = 1
                Dim tYear = 1955

                ' A two-digit year is used as stored here. AgeString expands it, so year 85 gives
                ' 1 Jan 0085 here but 1985 there.
                If col_BirthDay.HasValue Then tDay = col_BirthDay.Value
                If col_BirthMonth.HasValue Then tMonth = col_BirthMonth.Value
                If col_BirthYear.HasValue Then tYear = col_BirthYear.Value

                Return New Date(tYear, tMonth, tDay)
            End If
        End Get
    End Property

    Public ReadOnly Property ChipDate() As String
        Get
            If col_IDChipDate.HasValue Then
                ' Always dd.MM.yyyy with the invariant culture, whatever the UI language.
                Return col_IDChipDate.Value.ToString("dd.MM.yyyy", Globalization.CultureInfo.InvariantCulture)
            End If
            Return ""
        End Get
    End Property


    Public ReadOnly Property AgeString() As String
        Get
            ' The unit words come from the glossary resources and follow the UI language. The
            ' numbers are joined in by plain string concatenation.
            Dim years As String = Resources.GlossaryRes.Years
            Dim months As String = Resources.GlossaryRes.Months
            Dim weeks As String = Resources.GlossaryRes.Weeks
            Dim ca As String = Resources.GlossaryRes.Ca
            Dim tSoon As String = Resources.GlossaryRes.Soon

            ' 0 marks a missing part in the checks below, because each nullable column is copied
            ' only when it has a value.
            Dim tYear As Integer = 0
            Dim tMonth As Integer = 0
            Dim tDay As Integer = 0

            If col_BirthYear.HasValue Then tYear = col_BirthYear.Value
            If col_BirthMonth.HasValue Then tMonth = col_BirthMonth.Value
            If col_BirthDay.HasValue Then tDay = col_BirthDay.Value

            ' Only years 10–99 have two digits. 21–99 become 19xx (85 becomes 1985) and 10–20
            ' become 20xx (15 becomes 2015). Years 0–9 are left unchanged, and 0 means no year at
            ' all.
            If CStr(tYear).Length = 2 Then
                If tYear > 20 And tYear <= 99 Then
                    tYear = 1900 + tYear
                Else
                    tYear = 2000 + tYear
                End If


            End If

            If tYear = 0 Then
                Return Resources.StringsRes.NotAvailable
            Else
                ' Year known but month unknown: the age comes from the calendar year difference
                ' only. The same year gives "< 1 years".
                If tMonth = 0 Then
                    If Now.Year = tYear Then
                        Return "< 1 " & years
                    Else
                        Return ca & " " & (Now.Year - tYear) & " " & years
                    End If
                End If
            End If

            ' Day unknown and born this year: the age is the month number difference. Birth month
            ' 3 with the current month 7 gives "4 months". A birth month later than the current
            ' month gives a negative number.
            If tDay = 0 And Now.Year = tYear Then
                ' An animal born in the current month gives "< 1" followed by the same months word
                ' used for the other counts.
                If Now.Month = tMonth Then
                    Return "< 1 " & months
                Else

                    Return (Now.Month - tMonth) & " " & months
                End If
            End If

            ' Falls back to the 1st of the month when the day is unknown, for births outside the
            ' current year.
            If tDay = 0 Then
                tDay = 1
            End If
            ' The month is non-zero here, because a known year with a missing month returned
            ' above. A day or month outside the calendar, such as day 31 in month 4, makes New
            ' Date throw.
            Dim tDate As New Date(tYear, tMonth, tDay)
            ' DateDiff counts calendar month boundaries crossed, not whole months elapsed. 31 Jan
            ' to 1 Feb counts as 1. A birth date in the future gives a negative value, which falls
            ' through to the months branch.
            Dim tMonthsDiff As Integer = DateDiff(DateInterval.Month, tDate, Now)

            If tMonthsDiff > 11 Then
                ' Example: 27 boundaries gives 2 years plus 3 months. Exactly 24 gives "2 years"
                ' with no months part.
                Dim tYears As Integer = tMonthsDiff \ 12
                Dim tAdditionalMonths As Integer = tMonthsDiff - tYears * 12
                If tAdditionalMonths > 0 Then
                    ' The separator before the months text is two spaces.
                    Return tYears & " " & years & " " & tAdditionalMonths & "  " & months
                Else
                    Return tYears & " " & years
                End If
            ElseIf tMonthsDiff < 2 And tMonthsDiff >= 0 Then
                ' WeekOfYear counts calendar week boundaries crossed, with weeks starting on
                ' Sunday by default, not elapsed seven-day periods. Only 0 or 1 month boundaries
                ' reach this branch.
                Return DateDiff(DateInterval.WeekOfYear, tDate, Now) & " " & weeks
            Else
                ' Between 2 and 11 month boundaries land here, as do negative values. Born 15 Jan
                ' with today 10 May gives "4 months".
                Return tMonthsDiff & " " & months
            End If
        End Get
    End Property


    ''' <summary>
    ''' Returns a String despite its name. It uses the same two-digit year expansion and the same
    ''' 0-for-missing rule as AgeString.
    ''' </summary>
    Public ReadOnly Property AgeIntegerYears() As String
        Get
            Dim tYear As Integer = 0
            Dim tMonth As Integer = 0
            Dim tDay As Integer = 0

            If col_BirthYear.HasValue Then tYear = col_BirthYear.Value
            If col_BirthMonth.HasValue Then tMonth = col_BirthMonth.Value
            If col_BirthDay.HasValue Then tDay = col_BirthDay.Value

            If CStr(tYear).Length = 2 Then
                If tYear > 20 And tYear <= 99 Then
                    tYear = 1900 + tYear
                Else
                    tYear = 2000 + tYear
                End If
            End If

            If tYear = 0 Then
                Return Resources.StringsRes.NotAvailable
            Else
                If tMonth = 0 Then
                    ' Year-only birth in the current year gives "0". Other year-only births use
                    ' the calendar year difference, converted implicitly to String.
                    If Now.Year = tYear Then
                        Return "0"
                    Else
                        Return Now.Year - tYear
                    End If
                End If
            End If


            ' An unknown day counts as the 1st for the month-difference calculation below.
            If tDay = 0 Then
                tDay = 1
            End If
            Dim tDate As New Date(tYear, tMonth, tDay)
            ' Counts month boundaries, so the day within the month is ignored. Born 20 Jun 2020
            ' with today 1 Jun 2022 gives 24 and so "2", even though the second birthday is still
            ' weeks away.
            Dim tMonthsDiff As Integer = DateDiff(DateInterval.Month, tDate, Now)

            ' Integer division truncates, so only whole years count. 20 months gives "1"; 30
            ' months gives "2"; 18 months gives "1".
            Dim tYears As Integer = tMonthsDiff \ 12
            Return tYears.ToString()
        End Get
    End Property

    ''' <summary>
    ''' Partial dates are filled from the first of the month or year. A day without a month is
    ''' ignored and the 1 Jan of the year is used. Returns Nothing without a year, and a negative
    ''' span for a future date.
    ''' </summary>
    Public ReadOnly Property Age() As System.Nullable(Of TimeSpan)
        Get
            If col_BirthDate.HasValue Then
                ' Date.Today is midnight, so a col_BirthDate with a time part gives a span with a
                ' fractional day.
                Return Date.Today - col_BirthDate.Value
            Else
                If col_BirthYear.HasValue AndAlso col_BirthMonth.HasValue AndAlso col_BirthDay.HasValue Then
                    Return Date.Today - New Date(col_BirthYear.Value, col_BirthMonth.Value, col_BirthDay.Value)
                End If
                If col_BirthYear.HasValue AndAlso col_BirthMonth.HasValue Then
                    Return Date.Today - New Date(col_BirthYear.Value, col_BirthMonth.Value, 1)
                End If
                If col_BirthYear.HasValue Then
                    Return Date.Today - New Date(col_BirthYear.Value, 1, 1)
                End If
            End If
            Return Nothing
        End Get
    End Property

    Public Enum GetAnimalAgeIn
        Days
        Months
        Years
    End Enum

    Public Function GetAge(pGetAnimalAgeIn As GetAnimalAgeIn) As Double
        ' Based on BirthDateAsDate, so partial dates use its defaults. Months are days / 30 and
        ' years are days / 365. 730 days gives 24.33 months and 2.0 years.
        Dim diff = Date.Today.Subtract(BirthDateAsDate).TotalDays
        ' Days is the fall-through: any value other than Months or Years, Days included, returns
        ' the raw day count.
        Select Case pGetAnimalAgeIn
            Case GetAnimalAgeIn.Months
                Return (diff / 30)

            Case GetAnimalAgeIn.Years
                Return (diff / 365)

        End Select

        Return diff
    End Function

    ''' <summary>
    ''' Zero when the age is zero or negative, such as a birth date in the future. Otherwise it is
    ''' the age in years divided by ten and rounded.
    ''' </summary>
    Public ReadOnly Property GetTenYears() As Integer
        Get
            Dim tenYear As Integer = 0
            Dim years = GetAge(GetAnimalAgeIn.Years)

            If years > 0 Then
                ' CInt rounds, with halves going to the even number, so this is not a floor. 15
                ' years gives 1.5, shown as 2; 25 years gives 2.5, shown as 2; 14.9 years gives 1.
                tenYear = CInt(years / 10)
            End If

            Return tenYear
        End Get
    End Property

    Public ReadOnly Property GetYearsBelowOrAboveTens() As String
        Get
            Dim yearsBelowOrAboveTens As Integer = 0
            ' GetTenYears works out the age itself, so the age is computed twice on each read.
            Dim tenYear As Integer = GetTenYears
            Dim years = GetAge(GetAnimalAgeIn.Years)

            If years > 0 Then
                ' The rounding in GetTenYears can make this negative. 16 years gives tenYear 2, so
                ' the result is 16 - 20 = -4. Assigning the Double to an Integer rounds here as
                ' well.
                yearsBelowOrAboveTens = years - (tenYear * 10)
            End If

            Return yearsBelowOrAboveTens.ToString()
        End Get

    End Property

    ''' <summary>
    ''' Months are days / 30, so months / 12 equals days / 360. This therefore runs about 1.4% above
    ''' GetAge in years, which divides by 365.
    ''' </summary>
    Public ReadOnly Property GetYearsAsDecimal() As String
        Get

            Dim yearsAsDecimal As Double = 0
            ' Months here are days / 30, so 365 days gives 12.17 months, shown as "1.01". The
            ' decimal separator follows the current culture.
            Dim months = GetAge(GetAnimalAgeIn.Months)

            If months > 0 Then
                yearsAsDecimal = months / 12
            End If

            ' The format always gives two decimals. Ages of zero or below show as "0.00".
            Return String.Format("{0:0.00}", yearsAsDecimal)
        End Get

    End Property

    ''' <summary>
    ''' Runs at the end of the constructor. The DataContext also uses the constructor when it builds
    ''' an animal from a query, and then writes the stored values into the fields. A loaded row
    ''' therefore keeps its database value, null included, and only new animals get the default.
    ''' </summary>
    Private Sub OnCreated()
        ' Applied only when the type id is still unset at construction.
        If Not col_AnimalTypeEnumID.HasValue Then col_AnimalTypeEnumID = 540

    End Sub

    ''' <summary>
    ''' Called by the col_Name setter after the change events, and only when the name really
    ''' changed. It does nothing.
    ''' </summary>
    Private Sub Oncol_NameChanged()

    End Sub

    ''' <summary>
    ''' Called by the col_StatusID setter with the new value while the old one is still stored. It
    ''' does nothing, and the tbl_AnimalStatus setter writes the key field without calling it.
    ''' </summary>
    Private Sub Oncol_StatusIDChanging(value As Nullable(Of Integer))

    End Sub

    Public Sub New()
        MyBase.New()
        ' Each set gets attach/detach handlers, so adding or removing a child sets or clears its
        ' tbl_Animal back-reference.
        Me._tbl_AnimalMetaIconRelations = New EntitySet(Of tbl_AnimalMetaIconRelation)(AddressOf Me.attach_tbl_AnimalMetaIconRelations, AddressOf Me.detach_tbl_AnimalMetaIconRelations)
        Me._tbl_AnimalWeights = New EntitySet(Of tbl_AnimalWeight)(AddressOf Me.attach_tbl_AnimalWeights, AddressOf Me.detach_tbl_AnimalWeights)
        Me._tbl_AppointmentVisits = New EntitySet(Of tbl_AppointmentVisit)(AddressOf Me.attach_tbl_AppointmentVisits, AddressOf Me.detach_tbl_AppointmentVisits)
        Me._tbl_CustomerContactLogs = New EntitySet(Of tbl_CustomerContactLog)(AddressOf Me.attach_tbl_CustomerContactLogs, AddressOf Me.detach_tbl_CustomerContactLogs)
        Me._tbl_TelmezoJournals = New EntitySet(Of tbl_TelmezoJournal)(AddressOf Me.attach_tbl_TelmezoJournals, AddressOf Me.detach_tbl_TelmezoJournals)
        Me._tbl_RTFDocumentMetaDatas = New EntitySet(Of tbl_RTFDocumentMetaData)(AddressOf Me.attach_tbl_RTFDocumentMetaDatas, AddressOf Me.detach_tbl_RTFDocumentMetaDatas)
        Me._tbl_Sales = New EntitySet(Of tbl_Sale)(AddressOf Me.attach_tbl_Sales, AddressOf Me.detach_tbl_Sales)
        Me._tbl_TimeReservations = New EntitySet(Of tbl_TimeReservation)(AddressOf Me.attach_tbl_TimeReservations, AddressOf Me.detach_tbl_TimeReservations)
        ' CType(Nothing, ...) gives a default EntityRef with no loaded or assigned value. That is
        ' what lets the key-ID setters accept a new ID until the reference is loaded or set.
        Me._tbl_AnimalCDB = CType(Nothing, EntityRef(Of tbl_AnimalCDB))
        Me._tbl_MailMergeCustomerSearches = New EntitySet(Of tbl_MailMergeCustomerSearch)(AddressOf Me.attach_tbl_MailMergeCustomerSearches, AddressOf Me.detach_tbl_MailMergeCustomerSearches)
        Me._tbl_Referrals = New EntitySet(Of tbl_Referral)(AddressOf Me.attach_tbl_Referrals, AddressOf Me.detach_tbl_Referrals)
        Me._tbl_Journals = New EntitySet(Of tbl_Journal)(AddressOf Me.attach_tbl_Journals, AddressOf Me.detach_tbl_Journals)
        Me._tbl_Reminders = New EntitySet(Of tbl_Reminder)(AddressOf Me.attach_tbl_Reminders, AddressOf Me.detach_tbl_Reminders)
        Me._tbl_AnimalBreed = CType(Nothing, EntityRef(Of tbl_AnimalBreed))
        Me._tbl_AnimalColor = CType(Nothing, EntityRef(Of tbl_AnimalColor))
        Me._tbl_AnimalInactive = CType(Nothing, EntityRef(Of tbl_AnimalInactive))
        Me._tbl_AnimalSex = CType(Nothing, EntityRef(Of tbl_AnimalSex))
        Me._tbl_AnimalSpecy = CType(Nothing, EntityRef(Of tbl_AnimalSpecy))
        Me._tbl_AnimalStatus = CType(Nothing, EntityRef(Of tbl_AnimalStatus))
        Me._tbl_InsuranceCompany = CType(Nothing, EntityRef(Of tbl_InsuranceCompany))
        Me._tbl_Customer = CType(Nothing, EntityRef(Of tbl_Customer))
        Me._tbl_Customer1 = CType(Nothing, EntityRef(Of tbl_Customer))
        ' Called last, so the sets and references already exist if it uses them.
        OnCreated()
    End Sub

    ''' <summary>
    ''' The identity is generated by the database and copied back into col_ID after insert.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            ' Equal values skip both events, so assigning the current value marks nothing as
            ' changed. Every setter below uses the same guard.
            If Not (Me._col_ID = value) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_AnimalBreedID", DbType:="Int")>
    Public Property col_AnimalBreedID() As Nullable(Of Integer)
        Get
            Return Me._col_AnimalBreedID
        End Get
        Set(value As Nullable(Of Integer))
            ' Once the related breed is loaded or assigned, changing the ID throws. Change
            ' tbl_AnimalBreed instead, which keeps the ID in step. The other foreign-key ID
            ' setters follow the same rule.
            If Not Me._col_AnimalBreedID.Equals(value) Then
                If Me._tbl_AnimalBreed.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AnimalBreedID = value
                Me.SendPropertyChanged("col_AnimalBreedID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_AnimalColorID", DbType:="Int")>
    Public Property col_AnimalColorID() As Nullable(Of Integer)
        Get
            Return Me._col_AnimalColorID
        End Get
        Set(value As Nullable(Of Integer))
            If Not Me._col_AnimalColorID.Equals(value) Then
                If Me._tbl_AnimalColor.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AnimalColorID = value
                Me.SendPropertyChanged("col_AnimalColorID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_AnimalInactiveID", DbType:="Int")>
    Public Property col_AnimalInactiveID() As Nullable(Of Integer)
        Get
            Return Me._col_AnimalInactiveID
        End Get
        Set(value As Nullable(Of Integer))
            If Not Me._col_AnimalInactiveID.Equals(value) Then
                If Me._tbl_AnimalInactive.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AnimalInactiveID = value
                Me.SendPropertyChanged("col_AnimalInactiveID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_AnimalSexID", DbType:="Int")>
    Public Property col_AnimalSexID() As Nullable(Of Integer)
        Get
            Return Me._col_AnimalSexID
        End Get
        Set(value As Nullable(Of Integer))
            If Not Me._col_AnimalSexID.Equals(value) Then
                If Me._tbl_AnimalSex.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AnimalSexID = value
                Me.SendPropertyChanged("col_AnimalSexID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_AnimalSpeciesID", DbType:="Int")>
    Public Property col_AnimalSpeciesID() As Nullable(Of Integer)
        Get
            Return Me._col_AnimalSpeciesID
        End Get
        Set(value As Nullable(Of Integer))
            If Not Me._col_AnimalSpeciesID.Equals(value) Then
                If Me._tbl_AnimalSpecy.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AnimalSpeciesID = value
                Me.SendPropertyChanged("col_AnimalSpeciesID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CustomerID", DbType:="Int NOT NULL")>
    Public Property col_CustomerID() As Integer
        Get
            Return Me._col_CustomerID
        End Get
        Set(value As Integer)
            If Not (Me._col_CustomerID = value) Then
                If Me._tbl_Customer.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_CustomerID = value
                Me.SendPropertyChanged("col_CustomerID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_InsuranceCompanyID", DbType:="Int")>
    Public Property col_InsuranceCompanyID() As Nullable(Of Integer)
        Get
            Return Me._col_InsuranceCompanyID
        End Get
        Set(value As Nullable(Of Integer))
            If Not Me._col_InsuranceCompanyID.Equals(value) Then
                If Me._tbl_InsuranceCompany.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_InsuranceCompanyID = value
                Me.SendPropertyChanged("col_InsuranceCompanyID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' OnSaving overwrites this with the current user on every save, so a value set here does not
    ''' survive a submit.
    ''' </summary>
    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(value As Nullable(Of Integer))
            If Not Me._col_UserID.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' When set, BirthDateAsDate, Age and GetAge use it and ignore the separate parts. BirthDate
    ''' and the age-text properties use only the parts.
    ''' </summary>
    <Column(Storage:="_col_BirthDate", DbType:="DateTime")>
    Public Property col_BirthDate() As Nullable(Of Date)
        Get
            Return Me._col_BirthDate
        End Get
        Set(value As Nullable(Of Date))
            If Not Me._col_BirthDate.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_BirthDate = value
                Me.SendPropertyChanged("col_BirthDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' May hold a two-digit year. AgeString and AgeIntegerYears expand 10 to 99, while
    ''' BirthDateAsDate and Age use the value as stored.
    ''' </summary>
    <Column(Storage:="_col_BirthYear", DbType:="Int")>
    Public Property col_BirthYear() As Nullable(Of Integer)
        Get
            Return Me._col_BirthYear
        End Get
        Set(value As Nullable(Of Integer))
            If Not Me._col_BirthYear.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_BirthYear = value
                Me.SendPropertyChanged("col_BirthYear")
            End If
        End Set
    End Property

    ''' <summary>
    ''' AgeString and AgeIntegerYears treat 0 like a missing month. Age and BirthDateAsDate test
    ''' only HasValue and pass the value to New Date, so they need 1 to 12 when set.
    ''' </summary>
    <Column(Storage:="_col_BirthMonth", DbType:="Int")>
    Public Property col_BirthMonth() As Nullable(Of Integer)
        Get
            Return Me._col_BirthMonth
        End Get
        Set(value As Nullable(Of Integer))
            If Not Me._col_BirthMonth.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_BirthMonth = value
                Me.SendPropertyChanged("col_BirthMonth")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Zero counts as unknown in AgeString and AgeIntegerYears, which then use the 1st. Age and
    ''' BirthDateAsDate need a day that is valid for the month when set.
    ''' </summary>
    <Column(Storage:="_col_BirthDay", DbType:="Int")>
    Public Property col_BirthDay() As Nullable(Of Integer)
        Get
            Return Me._col_BirthDay
        End Get
        Set(value As Nullable(Of Integer))
            If Not Me._col_BirthDay.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_BirthDay = value
                Me.SendPropertyChanged("col_BirthDay")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Comment", DbType:="NVarChar(500)")>
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(value As String)
            ' String.Equals treats Nothing and an empty string as different, so changing Nothing
            ' to "" raises the change events and counts as an edit.
            If Not String.Equals(Me._col_Comment, value) Then
                Me.SendPropertyChanging()
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    ''' <summary>
    ''' ChipDate formats this for display and drops any time part.
    ''' </summary>
    <Column(Storage:="_col_IDChipDate", DbType:="DateTime")>
    Public Property col_IDChipDate() As Nullable(Of Date)
        Get
            Return Me._col_IDChipDate
        End Get
        Set(value As Nullable(Of Date))
            If Not Me._col_IDChipDate.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_IDChipDate = value
                Me.SendPropertyChanged("col_IDChipDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column holds at most 20 characters. The setter does not check the length, so a longer
    ''' value only fails when the database receives it.
    ''' </summary>
    <Column(Storage:="_col_IDChipNo", DbType:="NVarChar(20)")>
    Public Property col_IDChipNo() As String
        Get
            Return Me._col_IDChipNo
        End Get
        Set(value As String)
            If Not String.Equals(Me._col_IDChipNo, value) Then
                Me.SendPropertyChanging()
                Me._col_IDChipNo = value
                Me.SendPropertyChanged("col_IDChipNo")
            End If
        End Set
    End Property

    <Column(Storage:="_col_InactiveDate", DbType:="DateTime")>
    Public Property col_InactiveDate() As Nullable(Of Date)
        Get
            Return Me._col_InactiveDate
        End Get
        Set(value As Nullable(Of Date))
            If Not Me._col_InactiveDate.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_InactiveDate = value
                Me.SendPropertyChanged("col_InactiveDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' NOT NULL, so a new animal starts at 0 here until the value is set.
    ''' </summary>
    <Column(Storage:="_col_IsRemovedFromList", DbType:="Int NOT NULL")>
    Public Property col_IsRemovedFromList() As Integer
        Get
            Return Me._col_IsRemovedFromList
        End Get
        Set(value As Integer)
            If Not (Me._col_IsRemovedFromList = value) Then
                Me.SendPropertyChanging()
                Me._col_IsRemovedFromList = value
                Me.SendPropertyChanged("col_IsRemovedFromList")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsVerifiedDB", DbType:="Int NOT NULL")>
    Public Property col_IsVerifiedDB() As Integer
        Get
            Return Me._col_IsVerifiedDB
        End Get
        Set(value As Integer)
            If Not (Me._col_IsVerifiedDB = value) Then
                Me.SendPropertyChanging()
                Me._col_IsVerifiedDB = value
                Me.SendPropertyChanged("col_IsVerifiedDB")
            End If
        End Set
    End Property

    ''' <summary>
    ''' NOT NULL in the database, and ToString returns this value.
    ''' </summary>
    <Column(Storage:="_col_Name", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_Name() As String
        Get
            Return Me._col_Name
        End Get
        Set(value As String)
            If Not String.Equals(Me._col_Name, value) Then
                Me.SendPropertyChanging()
                Me._col_Name = value
                Me.SendPropertyChanged("col_Name")
                ' The hook runs after PropertyChanged, so anything it does sees the new name.
                Me.Oncol_NameChanged()
            End If
        End Set
    End Property

    <Column(Storage:="_col_PedigreeName", DbType:="NVarChar(40)")>
    Public Property col_PedigreeName() As String
        Get
            Return Me._col_PedigreeName
        End Get
        Set(value As String)
            If Not String.Equals(Me._col_PedigreeName, value) Then
                Me.SendPropertyChanging()
                Me._col_PedigreeName = value
                Me.SendPropertyChanged("col_PedigreeName")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Passport", DbType:="NVarChar(50)")>
    Public Property col_Passport() As String
        Get
            Return Me._col_Passport
        End Get
        Set(value As String)
            If Not String.Equals(Me._col_Passport, value) Then
                Me.SendPropertyChanging()
                Me._col_Passport = value
                Me.SendPropertyChanged("col_Passport")
            End If
        End Set
    End Property

    <Column(Storage:="_col_RegNo", DbType:="NVarChar(50)")>
    Public Property col_RegNo() As String
        Get
            Return Me._col_RegNo
        End Get
        Set(value As String)
            If Not String.Equals(Me._col_RegNo, value) Then
                Me.SendPropertyChanging()
                Me._col_RegNo = value
                Me.SendPropertyChanged("col_RegNo")
            End If
        End Set
    End Property

    <Column(Storage:="_col_SentDB", DbType:="DateTime")>
    Public Property col_SentDB() As Nullable(Of Date)
        Get
            Return Me._col_SentDB
        End Get
        Set(value As Nullable(Of Date))
            If Not Me._col_SentDB.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_SentDB = value
                Me.SendPropertyChanged("col_SentDB")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsDyreidentitetInsuranceOfferGiven", DbType:="Int")>
    Public Property col_IsDyreidentitetInsuranceOfferGiven() As Nullable(Of Integer)
        Get
            Return Me._col_IsDyreidentitetInsuranceOfferGiven
        End Get
        Set(value As Nullable(Of Integer))
            If Not Me._col_IsDyreidentitetInsuranceOfferGiven.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_IsDyreidentitetInsuranceOfferGiven = value
                Me.SendPropertyChanged("col_IsDyreidentitetInsuranceOfferGiven")
            End If
        End Set
    End Property

    ''' <summary>
    ''' OnSaving fills this on insert, replacing any value set before the first save. On later
    ''' updates it is left alone, so an edit then is kept.
    ''' </summary>
    <Column(Storage:="_col_RDate", DbType:="DateTime")>
    Public Property col_RDate() As Nullable(Of Date)
        Get
            Return Me._col_RDate
        End Get
        Set(value As Nullable(Of Date))
            If Not Me._col_RDate.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Fixed-length NChar(2): shorter values come back space-padded from the database.
    ''' </summary>
    <Column(Storage:="_col_RYear", DbType:="NChar(2)")>
    Public Property col_RYear() As String
        Get
            Return Me._col_RYear
        End Get
        Set(value As String)
            If Not String.Equals(Me._col_RYear, value) Then
                Me.SendPropertyChanging()
                Me._col_RYear = value
                Me.SendPropertyChanged("col_RYear")
            End If
        End Set
    End Property

    <Column(Storage:="_col_RYearId", DbType:="Int")>
    Public Property col_RYearId() As Nullable(Of Integer)
        Get
            Return Me._col_RYearId
        End Get
        Set(value As Nullable(Of Integer))
            If Not Me._col_RYearId.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_RYearId = value
                Me.SendPropertyChanged("col_RYearId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Guarded by tbl_Customer1, the payer reference, not by tbl_Customer. This ID can still be
    ''' changed directly while the owner is loaded.
    ''' </summary>
    <Column(Storage:="_col_PaymentByCustomerID", DbType:="Int")>
    Public Property col_PaymentByCustomerID() As Nullable(Of Integer)
        Get
            Return Me._col_PaymentByCustomerID
        End Get
        Set(value As Nullable(Of Integer))
            If Not Me._col_PaymentByCustomerID.Equals(value) Then
                If Me._tbl_Customer1.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_PaymentByCustomerID = value
                Me.SendPropertyChanged("col_PaymentByCustomerID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored apart from col_PaymentByCustomerID. Neither setter looks at the other value.
    ''' </summary>
    <Column(Storage:="_col_IsUsingPaymentByCustomerID", DbType:="Int NOT NULL")>
    Public Property col_IsUsingPaymentByCustomerID() As Integer
        Get
            Return Me._col_IsUsingPaymentByCustomerID
        End Get
        Set(value As Integer)
            If Not (Me._col_IsUsingPaymentByCustomerID = value) Then
                Me.SendPropertyChanging()
                Me._col_IsUsingPaymentByCustomerID = value
                Me.SendPropertyChanged("col_IsUsingPaymentByCustomerID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_InsuranceNo", DbType:="NVarChar(50)")>
    Public Property col_InsuranceNo() As String
        Get
            Return Me._col_InsuranceNo
        End Get
        Set(value As String)
            If Not String.Equals(Me._col_InsuranceNo, value) Then
                Me.SendPropertyChanging()
                Me._col_InsuranceNo = value
                Me.SendPropertyChanged("col_InsuranceNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' New animals get a default in OnCreated. AnimalType and GetAnimalTypeText turn the id into
    ''' text.
    ''' </summary>
    <Column(Storage:="_col_AnimalTypeEnumID", DbType:="Int")>
    Public Property col_AnimalTypeEnumID() As Nullable(Of Integer)
        Get
            Return Me._col_AnimalTypeEnumID
        End Get
        Set(value As Nullable(Of Integer))
            If Not Me._col_AnimalTypeEnumID.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_AnimalTypeEnumID = value
                Me.SendPropertyChanged("col_AnimalTypeEnumID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' ContextOnSubmit compares this with the value first loaded. Several edits before one submit
    ''' count as one change, and an edit back to the loaded value counts as none.
    ''' </summary>
    <Column(Storage:="_col_StatusID", DbType:="Int")>
    Public Property col_StatusID() As Nullable(Of Integer)
        Get
            Return Me._col_StatusID
        End Get
        Set(value As Nullable(Of Integer))
            If Not Me._col_StatusID.Equals(value) Then
                If Me._tbl_AnimalStatus.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                ' Runs before SendPropertyChanging, so the old status is still in place when it is
                ' called.
                Me.Oncol_StatusIDChanging(value)
                Me.SendPropertyChanging()
                Me._col_StatusID = value
                Me.SendPropertyChanged("col_StatusID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Filled by the database and refreshed after every insert and update. A value set here is not
    ''' written back, and it is skipped in optimistic concurrency checks.
    ''' </summary>
    <Column(Storage:="_col_RYearRYearId", AutoSync:=AutoSync.Always, DbType:="NVarChar(33)", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)>
    Public Property col_RYearRYearId() As String
        Get
            Return Me._col_RYearRYearId
        End Get
        Set(value As String)
            If Not String.Equals(Me._col_RYearRYearId, value) Then
                Me.SendPropertyChanging()
                Me._col_RYearRYearId = value
                Me.SendPropertyChanged("col_RYearRYearId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nothing in this class fills it. It stays Nothing until a caller sets it or a row with a
    ''' value is loaded.
    ''' </summary>
    <Column(Storage:="_col_AnimalGUID", DbType:="UniqueIdentifier")>
    Public Property col_AnimalGUID() As Nullable(Of Guid)
        Get
            Return Me._col_AnimalGUID
        End Get
        Set(value As Nullable(Of Guid))
            If Not Me._col_AnimalGUID.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_AnimalGUID = value
                Me.SendPropertyChanged("col_AnimalGUID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PyramidionID", DbType:="Int")>
    Public Property col_PyramidionID() As Nullable(Of Integer)
        Get
            Return Me._col_PyramidionID
        End Get
        Set(value As Nullable(Of Integer))
            If Not Me._col_PyramidionID.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_PyramidionID = value
                Me.SendPropertyChanged("col_PyramidionID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ProductionGroupID", DbType:="Int")>
    Public Property col_ProductionGroupID() As Nullable(Of Integer)
        Get
            Return Me._col_ProductionGroupID
        End Get
        Set(value As Nullable(Of Integer))
            If Not Me._col_ProductionGroupID.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_ProductionGroupID = value
                Me.SendPropertyChanged("col_ProductionGroupID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_GroupCount", DbType:="Int")>
    Public Property col_GroupCount() As Nullable(Of Integer)
        Get
            Return Me._col_GroupCount
        End Get
        Set(value As Nullable(Of Integer))
            If Not Me._col_GroupCount.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_GroupCount = value
                Me.SendPropertyChanged("col_GroupCount")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assign replaces the contents of the existing set instead of swapping the EntitySet object,
    ''' so the attach and detach callbacks from the constructor stay wired. The other collection
    ''' properties below work the same way.
    ''' </summary>
    <Association(Name:="tbl_Animal_tbl_AnimalMetaIconRelation", Storage:="_tbl_AnimalMetaIconRelations", ThisKey:="col_ID", OtherKey:="col_AnimalId")>
    Public Property tbl_AnimalMetaIconRelations() As EntitySet(Of tbl_AnimalMetaIconRelation)
        Get
            Return Me._tbl_AnimalMetaIconRelations
        End Get
        Set(value As EntitySet(Of tbl_AnimalMetaIconRelation))
            Me._tbl_AnimalMetaIconRelations.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' LastAnimalWeight and the three-day weight properties read this set in memory.
    ''' GetAnimalWeights queries the table instead.
    ''' </summary>
    <Association(Name:="tbl_Animal_tbl_AnimalWeight", Storage:="_tbl_AnimalWeights", ThisKey:="col_ID", OtherKey:="col_AnimalID")>
    Public Property tbl_AnimalWeights() As EntitySet(Of tbl_AnimalWeight)
        Get
            Return Me._tbl_AnimalWeights
        End Get
        Set(value As EntitySet(Of tbl_AnimalWeight))
            Me._tbl_AnimalWeights.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Animal_tbl_AppointmentVisit", Storage:="_tbl_AppointmentVisits", ThisKey:="col_ID", OtherKey:="col_AnimalID")>
    Public Property tbl_AppointmentVisits() As EntitySet(Of tbl_AppointmentVisit)
        Get
            Return Me._tbl_AppointmentVisits
        End Get
        Set(value As EntitySet(Of tbl_AppointmentVisit))
            Me._tbl_AppointmentVisits.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' AllowDeletingAnimalCheck reads this set, so a single contact log blocks deleting the animal.
    ''' </summary>
    <Association(Name:="tbl_Animal_tbl_CustomerContactLog", Storage:="_tbl_CustomerContactLogs", ThisKey:="col_ID", OtherKey:="col_AnimalID")>
    Public Property tbl_CustomerContactLogs() As EntitySet(Of tbl_CustomerContactLog)
        Get
            Return Me._tbl_CustomerContactLogs
        End Get
        Set(value As EntitySet(Of tbl_CustomerContactLog))
            Me._tbl_CustomerContactLogs.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Animal_tbl_TelmezoJournal", Storage:="_tbl_TelmezoJournals", ThisKey:="col_ID", OtherKey:="col_AnimalID")>
    Public Property tbl_TelmezoJournals() As EntitySet(Of tbl_TelmezoJournal)
        Get
            Return Me._tbl_TelmezoJournals
        End Get
        Set(value As EntitySet(Of tbl_TelmezoJournal))
            Me._tbl_TelmezoJournals.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Animal_tbl_RTFDocumentMetaData", Storage:="_tbl_RTFDocumentMetaDatas", ThisKey:="col_ID", OtherKey:="col_AnimalID")>
    Public Property tbl_RTFDocumentMetaDatas() As EntitySet(Of tbl_RTFDocumentMetaData)
        Get
            Return Me._tbl_RTFDocumentMetaDatas
        End Get
        Set(value As EntitySet(Of tbl_RTFDocumentMetaData))
            Me._tbl_RTFDocumentMetaDatas.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Animal_tbl_Sale", Storage:="_tbl_Sales", ThisKey:="col_ID", OtherKey:="col_AnimalID")>
    Public Property tbl_Sales() As EntitySet(Of tbl_Sale)
        Get
            Return Me._tbl_Sales
        End Get
        Set(value As EntitySet(Of tbl_Sale))
            Me._tbl_Sales.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Animal_tbl_TimeReservation", Storage:="_tbl_TimeReservations", ThisKey:="col_ID", OtherKey:="col_AnimalID")>
    Public Property tbl_TimeReservations() As EntitySet(Of tbl_TimeReservation)
        Get
            Return Me._tbl_TimeReservations
        End Get
        Set(value As EntitySet(Of tbl_TimeReservation))
            Me._tbl_TimeReservations.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Animal_tbl_AnimalCDB", Storage:="_tbl_AnimalCDB", ThisKey:="col_ID", OtherKey:="col_AnimalID", IsUnique:=True, IsForeignKey:=False)>
    Public Property tbl_AnimalCDB() As tbl_AnimalCDB
        Get
            Return Me._tbl_AnimalCDB.Entity
        End Get
        Set(value As tbl_AnimalCDB)
            Dim previousValue As tbl_AnimalCDB = Me._tbl_AnimalCDB.Entity
            ' One-to-one and not a foreign key on this side. The setter keeps
            ' tbl_AnimalCDB.tbl_Animal pointing back at this animal or clears it.
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_AnimalCDB.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    Me._tbl_AnimalCDB.Entity = Nothing
                    previousValue.tbl_Animal = Nothing
                End If
                Me._tbl_AnimalCDB.Entity = value
                If Not Object.Equals(value, Nothing) Then
                    value.tbl_Animal = Me
                End If
                Me.SendPropertyChanged("tbl_AnimalCDB")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Animal_tbl_MailMergeCustomerSearch", Storage:="_tbl_MailMergeCustomerSearches", ThisKey:="col_ID", OtherKey:="col_AnimalID")>
    Public Property tbl_MailMergeCustomerSearches() As EntitySet(Of tbl_MailMergeCustomerSearch)
        Get
            Return Me._tbl_MailMergeCustomerSearches
        End Get
        Set(value As EntitySet(Of tbl_MailMergeCustomerSearch))
            Me._tbl_MailMergeCustomerSearches.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Animal_tbl_Referral", Storage:="_tbl_Referrals", ThisKey:="col_ID", OtherKey:="col_AnimalID")>
    Public Property tbl_Referrals() As EntitySet(Of tbl_Referral)
        Get
            Return Me._tbl_Referrals
        End Get
        Set(value As EntitySet(Of tbl_Referral))
            Me._tbl_Referrals.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' AllowDeletingAnimalCheck reads this set as well, so a single journal entry blocks the
    ''' delete.
    ''' </summary>
    <Association(Name:="tbl_Animal_tbl_Journal", Storage:="_tbl_Journals", ThisKey:="col_ID", OtherKey:="col_AnimalID")>
    Public Property tbl_Journals() As EntitySet(Of tbl_Journal)
        Get
            Return Me._tbl_Journals
        End Get
        Set(value As EntitySet(Of tbl_Journal))
            Me._tbl_Journals.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Animal_tbl_Reminder", Storage:="_tbl_Reminders", ThisKey:="col_ID", OtherKey:="col_AnimalID")>
    Public Property tbl_Reminders() As EntitySet(Of tbl_Reminder)
        Get
            Return Me._tbl_Reminders
        End Get
        Set(value As EntitySet(Of tbl_Reminder))
            Me._tbl_Reminders.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_AnimalBreed_tbl_Animal", Storage:="_tbl_AnimalBreed", ThisKey:="col_AnimalBreedID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_AnimalBreed() As tbl_AnimalBreed
        Get
            Return Me._tbl_AnimalBreed.Entity
        End Get
        Set(value As tbl_AnimalBreed)
            Dim previousValue As tbl_AnimalBreed = Me._tbl_AnimalBreed.Entity
            ' Also runs when the reference was never loaded, so the first assignment always links
            ' both sides. The old parent's tbl_Animals is cleared before the new parent's is
            ' filled. The key field is written directly because its public setter would throw once
            ' the reference has a value.
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_AnimalBreed.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    Me._tbl_AnimalBreed.Entity = Nothing
                    previousValue.tbl_Animals.Remove(Me)
                End If
                Me._tbl_AnimalBreed.Entity = value
                If value IsNot Nothing Then
                    value.tbl_Animals.Add(Me)
                    Me._col_AnimalBreedID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_AnimalBreedID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_AnimalBreed")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as tbl_AnimalBreed. The old colour's tbl_Animals loses this animal, the new one
    ''' gains it, and _col_AnimalColorID is written directly.
    ''' </summary>
    <Association(Name:="tbl_AnimalColor_tbl_Animal", Storage:="_tbl_AnimalColor", ThisKey:="col_AnimalColorID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_AnimalColor() As tbl_AnimalColor
        Get
            Return Me._tbl_AnimalColor.Entity
        End Get
        Set(value As tbl_AnimalColor)
            Dim previousValue As tbl_AnimalColor = Me._tbl_AnimalColor.Entity
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_AnimalColor.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    Me._tbl_AnimalColor.Entity = Nothing
                    previousValue.tbl_Animals.Remove(Me)
                End If
                Me._tbl_AnimalColor.Entity = value
                If value IsNot Nothing Then
                    value.tbl_Animals.Add(Me)
                    Me._col_AnimalColorID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_AnimalColorID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_AnimalColor")
            End If
        End Set
    End Property

    ''' <summary>
    ''' IsDead reads col_pvRef through this reference and also needs col_AnimalInactiveID. Setting
    ''' the reference to Nothing clears that ID as well, so IsDead becomes 0.
    ''' </summary>
    <Association(Name:="tbl_AnimalInactive_tbl_Animal", Storage:="_tbl_AnimalInactive", ThisKey:="col_AnimalInactiveID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_AnimalInactive() As tbl_AnimalInactive
        Get
            Return Me._tbl_AnimalInactive.Entity
        End Get
        Set(value As tbl_AnimalInactive)
            Dim previousValue As tbl_AnimalInactive = Me._tbl_AnimalInactive.Entity
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_AnimalInactive.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    Me._tbl_AnimalInactive.Entity = Nothing
                    previousValue.tbl_Animals.Remove(Me)
                End If
                Me._tbl_AnimalInactive.Entity = value
                If value IsNot Nothing Then
                    value.tbl_Animals.Add(Me)
                    Me._col_AnimalInactiveID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_AnimalInactiveID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_AnimalInactive")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The gender texts and all the sex checks read this reference. Assigning it also rewrites
    ''' col_AnimalSexID.
    ''' </summary>
    <Association(Name:="tbl_AnimalSex_tbl_Animal", Storage:="_tbl_AnimalSex", ThisKey:="col_AnimalSexID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_AnimalSex() As tbl_AnimalSex
        Get
            Return Me._tbl_AnimalSex.Entity
        End Get
        Set(value As tbl_AnimalSex)
            Dim previousValue As tbl_AnimalSex = Me._tbl_AnimalSex.Entity
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_AnimalSex.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    Me._tbl_AnimalSex.Entity = Nothing
                    previousValue.tbl_Animals.Remove(Me)
                End If
                Me._tbl_AnimalSex.Entity = value
                If value IsNot Nothing Then
                    value.tbl_Animals.Add(Me)
                    Me._col_AnimalSexID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_AnimalSexID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_AnimalSex")
            End If
        End Set
    End Property

    ''' <summary>
    ''' IsDog, IsCat, IsLiveStock and col_Gender depend on this reference. Setting it also writes
    ''' col_AnimalSpeciesID, which col_Gender needs too.
    ''' </summary>
    <Association(Name:="tbl_AnimalSpecy_tbl_Animal", Storage:="_tbl_AnimalSpecy", ThisKey:="col_AnimalSpeciesID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_AnimalSpecy() As tbl_AnimalSpecy
        Get
            Return Me._tbl_AnimalSpecy.Entity
        End Get
        Set(value As tbl_AnimalSpecy)
            Dim previousValue As tbl_AnimalSpecy = Me._tbl_AnimalSpecy.Entity
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_AnimalSpecy.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    Me._tbl_AnimalSpecy.Entity = Nothing
                    previousValue.tbl_Animals.Remove(Me)
                End If
                Me._tbl_AnimalSpecy.Entity = value
                If value IsNot Nothing Then
                    value.tbl_Animals.Add(Me)
                    Me._col_AnimalSpeciesID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_AnimalSpeciesID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_AnimalSpecy")
            End If
        End Set
    End Property

    <Association(Name:="tbl_AnimalStatus_tbl_Animal", Storage:="_tbl_AnimalStatus", ThisKey:="col_StatusID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_AnimalStatus() As tbl_AnimalStatus
        Get
            Return Me._tbl_AnimalStatus.Entity
        End Get
        Set(value As tbl_AnimalStatus)
            Dim previousValue As tbl_AnimalStatus = Me._tbl_AnimalStatus.Entity
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_AnimalStatus.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    Me._tbl_AnimalStatus.Entity = Nothing
                    previousValue.tbl_Animals.Remove(Me)
                End If
                Me._tbl_AnimalStatus.Entity = value
                If value IsNot Nothing Then
                    value.tbl_Animals.Add(Me)
                    ' Writing the field directly skips Oncol_StatusIDChanging. ContextOnSubmit
                    ' still sees the change, because it compares against the original state rather
                    ' than relying on the events.
                    Me._col_StatusID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_StatusID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_AnimalStatus")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as the other parent references, keeping col_InsuranceCompanyID in step with the
    ''' assigned company.
    ''' </summary>
    <Association(Name:="tbl_InsuranceCompany_tbl_Animal", Storage:="_tbl_InsuranceCompany", ThisKey:="col_InsuranceCompanyID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_InsuranceCompany() As tbl_InsuranceCompany
        Get
            Return Me._tbl_InsuranceCompany.Entity
        End Get
        Set(value As tbl_InsuranceCompany)
            Dim previousValue As tbl_InsuranceCompany = Me._tbl_InsuranceCompany.Entity
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_InsuranceCompany.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    Me._tbl_InsuranceCompany.Entity = Nothing
                    previousValue.tbl_Animals.Remove(Me)
                End If
                Me._tbl_InsuranceCompany.Entity = value
                If value IsNot Nothing Then
                    value.tbl_Animals.Add(Me)
                    Me._col_InsuranceCompanyID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_InsuranceCompanyID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_InsuranceCompany")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Setting this to Nothing marks the animal for deletion on the next submit (DeleteOnNull) and
    ''' resets col_CustomerID to 0. DeleteRule only shapes a schema built by CreateDatabase; it does
    ''' not cascade at runtime.
    ''' </summary>
    <Association(Name:="tbl_Customer_tbl_Animal", Storage:="_tbl_Customer", ThisKey:="col_CustomerID", OtherKey:="col_ID", IsForeignKey:=True, DeleteOnNull:=True, DeleteRule:="CASCADE")>
    Public Property tbl_Customer() As tbl_Customer
        Get
            Return Me._tbl_Customer.Entity
        End Get
        Set(value As tbl_Customer)
            Dim previousValue As tbl_Customer = Me._tbl_Customer.Entity
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_Customer.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    Me._tbl_Customer.Entity = Nothing
                    previousValue.tbl_Animals.Remove(Me)
                End If
                Me._tbl_Customer.Entity = value
                If value IsNot Nothing Then
                    value.tbl_Animals.Add(Me)
                    ' The plain Integer key needs no Nullable wrapper, unlike the other parent
                    ' setters.
                    Me._col_CustomerID = value.col_ID
                Else
                    ' The column is NOT NULL, so clearing the owner leaves 0 until the row is
                    ' deleted.
                    Me._col_CustomerID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_Customer")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The paying customer, linked through col_PaymentByCustomerID and the customer's tbl_Animals1
    ''' set, separate from the owner in tbl_Customer.
    ''' </summary>
    <Association(Name:="tbl_Customer_tbl_Animal1", Storage:="_tbl_Customer1", ThisKey:="col_PaymentByCustomerID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Customer1() As tbl_Customer
        Get
            Return Me._tbl_Customer1.Entity
        End Get
        Set(value As tbl_Customer)
            Dim previousValue As tbl_Customer = Me._tbl_Customer1.Entity
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_Customer1.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    Me._tbl_Customer1.Entity = Nothing
                    ' This uses the customer's tbl_Animals1 set. When one customer both owns and
                    ' pays for the animal, the animal sits in both of that customer's sets.
                    previousValue.tbl_Animals1.Remove(Me)
                End If
                Me._tbl_Customer1.Entity = value
                If value IsNot Nothing Then
                    value.tbl_Animals1.Add(Me)
                    Me._col_PaymentByCustomerID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_PaymentByCustomerID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_Customer1")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Raised with the shared empty-name arguments, so listeners learn that something on the animal
    ''' will change but not which property.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' The change is signalled before the field is altered, so listeners see the old values.
        If Me.PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A new arguments object is made each time because it carries the property name, unlike the
    ''' shared one used for the changing event.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If Me.PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    Private Sub attach_tbl_AnimalMetaIconRelations(ByVal entity As tbl_AnimalMetaIconRelation)
        ' The change is signalled before the child's back-reference is set, so this animal is
        ' marked as changed before the child points at it.
        Me.SendPropertyChanging()
        entity.tbl_Animal = Me
    End Sub

    ''' <summary>
    ''' Called by the EntitySet when a child leaves the set, including through Assign. It marks this
    ''' animal as changing and clears the child's back-reference.
    ''' </summary>
    Private Sub detach_tbl_AnimalMetaIconRelations(ByVal entity As tbl_AnimalMetaIconRelation)
        Me.SendPropertyChanging()
        entity.tbl_Animal = Nothing
    End Sub

    Private Sub attach_tbl_AnimalWeights(ByVal entity As tbl_AnimalWeight)
        Me.SendPropertyChanging()
        entity.tbl_Animal = Me
    End Sub

    Private Sub detach_tbl_AnimalWeights(ByVal entity As tbl_AnimalWeight)
        Me.SendPropertyChanging()
        entity.tbl_Animal = Nothing
    End Sub

    Private Sub attach_tbl_AppointmentVisits(ByVal entity As tbl_AppointmentVisit)
        Me.SendPropertyChanging()
        entity.tbl_Animal = Me
    End Sub

    Private Sub detach_tbl_AppointmentVisits(ByVal entity As tbl_AppointmentVisit)
        Me.SendPropertyChanging()
        entity.tbl_Animal = Nothing
    End Sub

    ''' <summary>
    ''' Once a contact log is in this set it counts for AllowDeletingAnimalCheck, even before it has
    ''' been saved.
    ''' </summary>
    Private Sub attach_tbl_CustomerContactLogs(ByVal entity As tbl_CustomerContactLog)
        Me.SendPropertyChanging()
        entity.tbl_Animal = Me
    End Sub

    Private Sub detach_tbl_CustomerContactLogs(ByVal entity As tbl_CustomerContactLog)
        Me.SendPropertyChanging()
        entity.tbl_Animal = Nothing
    End Sub

    Private Sub attach_tbl_TelmezoJournals(ByVal entity As tbl_TelmezoJournal)
        Me.SendPropertyChanging()
        entity.tbl_Animal = Me
    End Sub

    Private Sub detach_tbl_TelmezoJournals(ByVal entity As tbl_TelmezoJournal)
        Me.SendPropertyChanging()
        entity.tbl_Animal = Nothing
    End Sub

    Private Sub attach_tbl_RTFDocumentMetaDatas(ByVal entity As tbl_RTFDocumentMetaData)
        Me.SendPropertyChanging()
        entity.tbl_Animal = Me
    End Sub

    Private Sub detach_tbl_RTFDocumentMetaDatas(ByVal entity As tbl_RTFDocumentMetaData)
        Me.SendPropertyChanging()
        entity.tbl_Animal = Nothing
    End Sub

    Private Sub attach_tbl_Sales(ByVal entity As tbl_Sale)
        Me.SendPropertyChanging()
        entity.tbl_Animal = Me
    End Sub

    Private Sub detach_tbl_Sales(ByVal entity As tbl_Sale)
        Me.SendPropertyChanging()
        entity.tbl_Animal = Nothing
    End Sub

    Private Sub attach_tbl_TimeReservations(ByVal entity As tbl_TimeReservation)
        Me.SendPropertyChanging()
        entity.tbl_Animal = Me
    End Sub

    Private Sub detach_tbl_TimeReservations(ByVal entity As tbl_TimeReservation)
        Me.SendPropertyChanging()
        entity.tbl_Animal = Nothing
    End Sub

    Private Sub attach_tbl_MailMergeCustomerSearches(ByVal entity As tbl_MailMergeCustomerSearch)
        Me.SendPropertyChanging()
        entity.tbl_Animal = Me
    End Sub

    Private Sub detach_tbl_MailMergeCustomerSearches(ByVal entity As tbl_MailMergeCustomerSearch)
        Me.SendPropertyChanging()
        entity.tbl_Animal = Nothing
    End Sub

    Private Sub attach_tbl_Referrals(ByVal entity As tbl_Referral)
        Me.SendPropertyChanging()
        entity.tbl_Animal = Me
    End Sub

    Private Sub detach_tbl_Referrals(ByVal entity As tbl_Referral)
        Me.SendPropertyChanging()
        entity.tbl_Animal = Nothing
    End Sub

    ''' <summary>
    ''' The same applies to journals: one in the set, saved or not, makes the delete check throw.
    ''' </summary>
    Private Sub attach_tbl_Journals(ByVal entity As tbl_Journal)
        Me.SendPropertyChanging()
        entity.tbl_Animal = Me
    End Sub

    Private Sub detach_tbl_Journals(ByVal entity As tbl_Journal)
        Me.SendPropertyChanging()
        entity.tbl_Animal = Nothing
    End Sub

    ''' <summary>
    ''' Every attach handler runs the same two steps in the same order. A new child collection needs
    ''' its own pair of handlers wired in the constructor.
    ''' </summary>
    Private Sub attach_tbl_Reminders(ByVal entity As tbl_Reminder)
        Me.SendPropertyChanging()
        entity.tbl_Animal = Me
    End Sub

    Private Sub detach_tbl_Reminders(ByVal entity As tbl_Reminder)
        Me.SendPropertyChanging()
        entity.tbl_Animal = Nothing
    End Sub

End Class
