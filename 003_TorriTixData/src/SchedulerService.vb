' Serves roster appointment data as one shared instance, mostly by passing calls on to its
' RosterAppointmentRepository or reading DataCache. It adds the rules that pick EOC rates, which
' are appointments of type EOCRates. A rate applies when its FunctionID resources overlap the
' functions of a staff member's StaffFunction appointments on a given date. The public
' GetEOCRatesApplicable sub calls the private function of the same name, which calls
' GetUserAssignedFunctionsOnDate. The sub then splits the matches into one-time charges and the
' single percentage rate with the highest percentage. GetEOCRateCurrent follows a similar path
' from the latest visit of a journal and animal.
Imports Torritix.Common.DevTypes
Imports Torritix.Security
Imports DevExpress.XtraScheduler

Public Class SchedulerService

    ''' <summary>
    ''' Holds the one shared instance once Instance has created it.
    ''' </summary>
    Private Shared m_Instance As SchedulerService

    ''' <summary>
    ''' Created with the service; every repository call below goes through this one object.
    ''' </summary>
    Public ReadOnly Property RosterAppointmentRepository As New RosterAppointmentRepository

    ''' <summary>
    ''' Creates the service on first access and returns that same object on every later call.
    ''' </summary>
    Public Shared ReadOnly Property Instance() As SchedulerService
        Get
            If m_Instance Is Nothing Then
                m_Instance = New SchedulerService()
            End If
            Return m_Instance
        End Get
    End Property

    Public Function GetAppointmentsByTypes(ByVal pTypes As List(Of AppointmentTypes)) As IEnumerable(Of tbl_RosterAppointment)
        Return RosterAppointmentRepository.GetAppointmentsByTypes(pTypes)
    End Function

    Public Function CheckIfEmployeeHasAppointments(ByVal pEmployeeID As Integer) As Boolean
        Return RosterAppointmentRepository.CheckIfEmployeeHasAppointments(pEmployeeID)
    End Function

    Public Function CheckIfFunctionHasAppointments(ByVal pFunctionID As Integer) As Boolean
        Return RosterAppointmentRepository.CheckIfFunctionHasAppointments(pFunctionID)
    End Function

    ''' <summary>
    ''' Resolves the journal tied to an appointment visit for one animal; the lookup happens in the
    ''' repository.
    ''' </summary>
    Public Function GetJournalIDByVisit(pAppointmentID As Integer, pAnimalID As Integer) As Integer
        Return RosterAppointmentRepository.GetJournalIDByVisit(pAppointmentID, pAnimalID)
    End Function

    Public Function GetAppointmentsByTypeReadOnly(pAppointmentType As AppointmentTypes) As IEnumerable(Of tbl_RosterAppointment)
        Return RosterAppointmentRepository.GetAppointmentsByTypeReadOnly(pAppointmentType)
    End Function

    ''' <summary>
    ''' Builds a rate for every cached EOC rate appointment and sorts the result by name. The
    ''' function IDs are deserialized from the XML held in col_FunctionID.
    ''' </summary>
    Public Function GetEOCRates() As List(Of EOCRate)
        Return DataCache.GetEOCRateAppointments().Select(
            Function(a)
                ' PricePercentage is dropped when a one-time charge price is set, so each rate
                ' carries either a percentage or a charge. OneTimeChargePriceName is the matching
                ' cached journal price text. It is an empty string when there is no charge, and
                ' Nothing when no cached price has that ID.
                Return New EOCRate With {
                    .AppointmentId = a.col_ID,
                    .Type = a.col_Type,
                    .Name = a.col_Subject,
                    .PricePercentage = If(a.col_OneTimeChargePrice IsNot Nothing, Nothing, a.col_PricePercentage),
                    .OneTimeChargePrice = a.col_OneTimeChargePrice,
                    .OneTimeChargePriceName = If(a.col_OneTimeChargePrice Is Nothing, "", DataCache.GetJournalPrices().Where(Function(f) f.col_ID = a.col_OneTimeChargePrice.Value).Select(Function(f) f.col_PriceText).FirstOrDefault()),
                    .RecurrenceEnd = a.col_RecurrenceEnd,
                    .RecurrenceStart = a.col_RecurrenceStart,
                    .RecurrenceInfo = a.col_RecurrenceInfo,
                    .FunctionIds = Torritix.Utility.XmlHelper.Instance.XMLDeserializeToList(a.col_FunctionID, "ResourceId", "Value"),
                    .Start = a.col_StartDate,
                    .End = a.col_EndDate
                }
            End Function
        ).OrderBy(Function(f) f.Name).ToList()
    End Function

    ''' <summary>
    ''' Fills only the ID, name, percentage and charge. Unlike GetEOCRates, it keeps the percentage
    ''' even when a charge is set. It returns Nothing when no cached rate has the ID.
    ''' </summary>
    Public Function GetEOCRateById(pId As Integer) As EOCRate
        Dim appointment = DataCache.GetEOCRateAppointments().Where(Function(f) f.col_ID = pId).FirstOrDefault()
        If appointment Is Nothing Then
            Return Nothing
        Else
            Return New EOCRate With {
                .AppointmentId = appointment.col_ID,
                .Name = appointment.col_Subject,
                .PricePercentage = appointment.col_PricePercentage,
                .OneTimeChargePrice = appointment.col_OneTimeChargePrice
            }
        End If

    End Function

    ''' <summary>
    ''' Returns the EOC rates on the registration date whose FunctionID resources share at least one
    ''' ID with the responsible user's functions on that date. It returns Nothing when the user has
    ''' no functions that day. Any exception lands in the empty Catch, and the function then ends
    ''' returning Nothing.
    ''' </summary>
    Private Function GetEOCRatesApplicable(pRegistrationDate As Date, pResponsibleUserId As Integer) As List(Of EOCRate)
        Try
            ' Date.MinValue is passed as the third argument here and in every other
            ' GetAppointmentsOnDate call in this class.
            Dim appointments = RosterAppointmentRepository.GetAppointmentsOnDate(AppointmentTypes.EOCRates, pRegistrationDate, Date.MinValue)

            If appointments Is Nothing Then Return Nothing

            Dim functionIds = GetUserAssignedFunctionsOnDate(pRegistrationDate, pResponsibleUserId)

            If Not functionIds.Any Then Return Nothing

            ' Custom fields arrive as objects. A percentage that is not a Decimal becomes 0, and a
            ' charge that is not an Integer becomes 0. The caller can therefore rely on
            ' OneTimeChargePrice having a value and test it with > 0.
            Return appointments.Where(Function(a) RosterAppointmentRepository.DeserializeResourceIds(a.CustomFields("FunctionID").ToString).Intersect(functionIds).Any).Select(Function(a) New EOCRate With {
                                        .AppointmentId = a.CustomFields.Item("ID"),
                                        .Name = a.Subject,
                                        .PricePercentage = If(TypeOf a.CustomFields.Item("PricePercentage") Is Decimal, CDec(a.CustomFields.Item("PricePercentage")), 0),
                                        .OneTimeChargePrice = If(TypeOf a.CustomFields.Item("OneTimeChargePrice") Is Integer, CInt(a.CustomFields.Item("OneTimeChargePrice")), 0)
                                        }
            ).ToList()

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Maps the user to an employee ID, then gathers the FunctionID resources of every
    ''' StaffFunction appointment on the date that lists that employee. Duplicates are kept. For
    ''' example, an employee on two appointments with functions {1,2} and {2} yields {1,2,2}.
    ''' </summary>
    Private Function GetUserAssignedFunctionsOnDate(pRegistrationDate As Date, pResponsibleUserId As Integer) As List(Of Integer)
        Dim allAppointmentsOnDate = RosterAppointmentRepository.GetAppointmentsOnDate(AppointmentTypes.StaffFunction, pRegistrationDate, Date.MinValue)
        Dim empID = RosterAppointmentRepository.GetEmployeeIdByUserId(pResponsibleUserId)

        Dim result As New List(Of Integer)

        For Each app In allAppointmentsOnDate
            If RosterAppointmentRepository.DeserializeResourceIds(app.CustomFields("EmployeeID").ToString).Contains(empID) Then
                result.AddRange(RosterAppointmentRepository.DeserializeResourceIds(app.CustomFields("FunctionID").ToString))
            End If
        Next

        Return result
    End Function

    ''' <summary>
    ''' Finds the functions for one roster appointment. It takes them from StaffFunction
    ''' appointments on the date that share any employee with that appointment. It returns an empty
    ''' list when there are no staff-function appointments or the appointment is not in the cache.
    ''' </summary>
    Private Function GetAssignedFunctionForAppointment(pRegistrationDate As Date, pAppointmentId As Integer) As List(Of Integer)

        Dim result As New List(Of Integer)
        Dim allAppointmentsOnDate = RosterAppointmentRepository.GetAppointmentsOnDate(AppointmentTypes.StaffFunction, pRegistrationDate, Date.MinValue)
        If allAppointmentsOnDate Is Nothing Then Return result

        ' SingleOrDefault throws if the cache holds more than one appointment with this ID.
        Dim appointment = DataCache.GetRosterAppointments.Where(Function(f) f.col_ID = pAppointmentId).SingleOrDefault
        If appointment Is Nothing Then Return result

        For Each app In allAppointmentsOnDate

            Dim commonIds = RosterAppointmentRepository.DeserializeResourceIds(app.CustomFields("EmployeeID").ToString).Intersect(RosterAppointmentRepository.DeserializeResourceIds(appointment.col_EmployeeID))
            If commonIds.Any Then
                result.AddRange(RosterAppointmentRepository.DeserializeResourceIds(app.CustomFields("FunctionID").ToString))
            End If
        Next

        ' If no staff-function appointment shares an employee, it falls back to the functions of
        ' the currently logged-in user's employee.
        If Not result.Any Then
            Dim userEmpID = RosterAppointmentRepository.GetEmployeeIdByUserId(User.UserId)

            For Each app In allAppointmentsOnDate
                Dim empid = RosterAppointmentRepository.DeserializeResourceIds(app.CustomFields("EmployeeID").ToString)
                If empid.Contains(userEmpID) Then
                    result.AddRange(RosterAppointmentRepository.DeserializeResourceIds(app.CustomFields("FunctionID").ToString))
                End If
            Next

        End If

        Return result
    End Function

    ''' <summary>
    ''' Returns the ID of the percentage EOC rate that applies to the latest visit of this journal
    ''' and animal. It returns Nothing when there is no visit or no assigned functions.
    ''' </summary>
    Public Function GetEOCRateCurrent(pJournalID As Integer, pAnimalID As Integer) As Integer?
        Dim visit As tbl_AppointmentVisit = Nothing
        Using Db As New TorriTixDataContext
            ' The visit with the highest id is taken as the latest.
            visit = (From f In Db.tbl_AppointmentVisits
                     Where f.col_JournalID = pJournalID And f.col_AnimalID = pAnimalID
                     Order By f.col_ID Descending).FirstOrDefault
        End Using

        If visit Is Nothing Then Return Nothing

        Dim appointment = RosterAppointmentRepository.GetById(visit.col_AppointmentID)
        ' Functions are looked up on the visited appointment's start date.
        Dim FunctionIds = GetAssignedFunctionForAppointment(appointment.col_StartDate, appointment.col_ID)
        If Not FunctionIds.Any Then Return Nothing

        ' The rates themselves are read for the current date and time, not for the visit's date.
        Dim eocs = RosterAppointmentRepository.GetAppointmentsOnDate(AppointmentTypes.EOCRates, Date.Now, Date.MinValue)

        ' Keeps rates with no one-time charge whose functions overlap, and takes the ID of the one
        ' with the highest PricePercentage. If none match, FirstOrDefault over Integer yields 0,
        ' so the caller receives 0 rather than Nothing.
        Dim active = (From e In eocs
                      Where e.CustomFields("OneTimeChargePrice") Is Nothing AndAlso
                            RosterAppointmentRepository.DeserializeResourceIds(e.CustomFields("FunctionID").ToString).Intersect(FunctionIds).Any
                      Order By e.CustomFields("PricePercentage") Descending
                      Select CInt(e.CustomFields("ID"))).FirstOrDefault

        Return active
    End Function

    ''' <summary>
    ''' Fills the two ByRef outputs from the rates that apply on the date. pOneTimeCharges must
    ''' already be a list, because matches are added to it. pActiveEOCRate is left untouched when no
    ''' percentage rate applies.
    ''' </summary>
    Public Sub GetEOCRatesApplicable(ByRef pActiveEOCRate As EOCRate, ByRef pOneTimeCharges As List(Of EOCRate), pRegistrationDate As Date, pResponsibleUser As Integer)
        Dim result As EOCRate = Nothing

        Dim eocs As List(Of EOCRate) = Nothing
        Try
            eocs = GetEOCRatesApplicable(pRegistrationDate, pResponsibleUser)
        Catch ex As Exception

        End Try

        If eocs IsNot Nothing Then
            For Each e In eocs
                ' Rates with a positive charge go to pOneTimeCharges; every other rate competes on
                ' percentage, and on a tie the earlier rate is kept. For example, A at 10%, B with
                ' charge 3 and C at 15% give C as the active rate and [B] as the charges.
                If e.OneTimeChargePrice.HasValue AndAlso e.OneTimeChargePrice.Value > 0 Then
                    pOneTimeCharges.Add(e)
                Else
                    If result Is Nothing Then
                        result = e
                    ElseIf e.PricePercentage > result.PricePercentage Then
                        result = e
                    End If
                End If
            Next
        End If

        If result IsNot Nothing Then pActiveEOCRate = result

    End Sub

    ''' <summary>
    ''' Passes straight through to the repository.
    ''' </summary>
    Public Function GetAppointmentsForMassMail() As List(Of AppointmentsForMassMail)
        Return RosterAppointmentRepository.GetAppointmentsForMassMail()
    End Function


    ''' <summary>
    ''' Passes the ID list and the two search flags unchanged to the repository.
    ''' </summary>
    Public Function GetAppointmentsForMassMailWithConsents(pList As List(Of Integer), pSearchActiveCustomer As Integer, pSearchActiveAnimal As Integer) As List(Of AppointmentsForMassMail)
        Return RosterAppointmentRepository.GetAppointmentsForMassMailWithConsents(pList, pSearchActiveCustomer, pSearchActiveAnimal)
    End Function

End Class
