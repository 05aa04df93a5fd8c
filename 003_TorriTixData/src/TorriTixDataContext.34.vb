' Adds nested helpers to the LINQ to SQL data context for recording appointment visits and for
' querying inventory locations. RegisterVisit creates a visit for an animal and journal pair only
' once, links it to the animal, journal and roster appointment, and updates the appointment and
' the animal status. It submits those changes and then raises the status-updated notification.
' Each inventory wrapper builds its inner Location or Movement from the context passed to it.
' Location's queries filter on the current user's account client and clinic.
Option Explicit On
Imports System.Data.Linq.SqlClient
Imports Torritix.Common.Bll.InterModuleMessaging
Imports Torritix.Common.Bll.CommonModule
Imports Torritix.Common.DevTypes.Animals

Imports Torritix.Common.DevTypes.Parasites
Imports Torritix.Common.DevTypes.EmailGroups
Imports Torritix.Common.DevTypes.Appointments.Roster
Imports Torritix.Common.DevTypes.Clients
Imports Torritix.Common.DevTypes.Staff
Imports Torritix.Common.DevTypes.Events
Imports Torritix.Common.App.EventGateway
Imports Torritix.Common.Bll
Imports Torritix.Common.Res
Imports Torritix.Common.Utility
Imports Torritix.Security
Imports DevExpress.Office.Model
Imports System.Data.Linq

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

Partial Public NotInheritable Class AppointmentVisit

#Region "Properties"

#End Region

#Region "Methods"

    Public Sub RegisterVisit(ByVal pJournalID As Integer, ByVal pAppointmentID As Integer, ByVal pAnimalID As Integer, ByVal pAnimalStatus As Common.DevTypes.AnimalStatusID)
        ' The match uses only animal and journal. A later call for the same pair with a different
        ' appointment ID changes nothing.
        Dim mVisit = Context.tbl_AppointmentVisits.Where(Function(v) v.col_AnimalID = pAnimalID AndAlso v.col_JournalID = pJournalID).FirstOrDefault()
        If mVisit Is Nothing Then
            mVisit = New tbl_AppointmentVisit
            ' set the linking information in the appointment record
            With mVisit
                ' The steps below write to the loaded appointment and to the animal's status, so
                ' the animal and appointment IDs must refer to existing rows.
                .tbl_Animal = (From a In Context.tbl_Animals Where a.col_ID = pAnimalID Select a).FirstOrDefault()
                .tbl_Journal = (From j In Context.tbl_Journals Where j.col_ID = pJournalID Select j).FirstOrDefault()
                .tbl_RosterAppointment = (From r In Context.tbl_RosterAppointments Where r.col_ID = pAppointmentID Select r).FirstOrDefault()
                .col_UserID = User.UserId
                .col_RDate = Now
                .tbl_RosterAppointment.col_UserID = User.UserId
                .tbl_RosterAppointment.col_LastUpdateDate = Now
                .tbl_RosterAppointment.col_Status = 1
                .tbl_Animal.tbl_AnimalStatus = (From s In Context.tbl_AnimalStatus Where s.col_StatusTypeEnumID = pAnimalStatus Select s).FirstOrDefault()
            End With
            ' The single SubmitChanges saves the new visit together with the appointment and
            ' animal changes. The notification fires only after that save, and only when a visit
            ' was created.
            Context.tbl_AppointmentVisits.InsertOnSubmit(mVisit)
            Context.SubmitChanges()
            AppointmentStatusHasBeenUpdated()
        End If
    End Sub

#End Region

End Class

#Region "Inventory_Routines"

#Region "Location"

    ''' <summary>
    ''' Hidden from the editor's member lists. It exposes a Location that shares the caller's
    ''' context.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
    Public NotInheritable Class m_InventoryLocation

#Region "Properties"

        Public WithEvents Location As Location

#End Region

#Region "Constructors"

        Public Sub New(ByVal DbContext As TorriTixDataContext)
            Location = New Location(DbContext)
        End Sub

#End Region

    End Class

    Public NotInheritable Class Location

#Region "Properties"

        Private ReadOnly Context As TorriTixDataContext

#End Region

#Region "Methods"

        ''' <summary>
        ''' A location matches the pActive flag and the user's account client, and it is shown when
        ''' any of these holds: it grants the user's clinic; it has no parent and no clinic
        ''' permissions; or it has a parent and its top location grants the clinic or has no
        ''' permissions. For example, a child with no permissions of its own still appears for
        ''' clinic 5 if its top location grants clinic 5.
        ''' </summary>
        Public Function GetLocationTreeForClinicByLogin(ByVal pActive As Boolean) As IEnumerable(Of tbl_InventoryLocation)

            Return (From l In Context.tbl_InventoryLocations _
                    Where l.col_Active = pActive AndAlso l.col_AccountClientID = User.AccountClientId AndAlso _
                    (l.tbl_InventoryClinicPermissions.Any(Function(c) c.col_ClinicID = User.ClinicID) OrElse _
                     (Not l.col_ParentID.HasValue AndAlso Not l.tbl_InventoryClinicPermissions.Any) OrElse _
                     (l.col_ParentID.HasValue AndAlso _
                         (l.tbl_InventoryLocationTop.tbl_InventoryClinicPermissions.Any(Function(c) c.col_ClinicID = User.ClinicID) OrElse _
                          Not l.tbl_InventoryLocationTop.tbl_InventoryClinicPermissions.Any))))
        End Function

        ''' <summary>
        ''' Returning IQueryable lets callers add filters before the query runs against the
        ''' database.
        ''' </summary>
        Public Function GetActiveLocationsForAccountClient() As IQueryable(Of tbl_InventoryLocation)
            Return (From e In Context.tbl_InventoryLocations Where e.col_AccountClientID = User.AccountClientId AndAlso e.col_Active)
        End Function

        ''' <summary>
        ''' The method looks up an inventory location by pId and returns its top-level location ID.
        ''' It returns 0 when no row is found or the top-level ID is empty.
        ''' </summary>
        Public Function GetLocationIDByStorageID(pId As Integer) As Integer
            Dim pLocation = Context.tbl_InventoryLocations.SingleOrDefault(Function(l) l.col_ID = pId)
            If Not pLocation Is Nothing AndAlso pLocation.col_TopLevelLocationID.HasValue Then
                Return pLocation.col_TopLevelLocationID
            End If
            Return 0
        End Function

#End Region

#Region "Constructors"

        Public Sub New(ByVal DbContext As TorriTixDataContext)
            Context = DbContext
        End Sub

#End Region

    End Class

#End Region

#Region "Movement"

    ''' <summary>
    ''' Hidden like the location wrapper. It builds a Movement on the same context.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
    Public NotInheritable Class m_InventoryMovement

#Region "Properties"

        Public WithEvents Movement As Movement

#End Region

#Region "Constructors"

        Public Sub New(ByVal DbContext As TorriTixDataContext)
            Movement = New Movement(DbContext)
        End Sub

#End Region

    End Class

    Partial Public NotInheritable Class Movement

#Region "Properties"

        Private ReadOnly Context As TorriTixDataContext

#End Region

#Region "Constructor"

        ''' <summary>
        ''' Movement's work goes through this context, the one handed to its wrapper.
        ''' </summary>
        Public Sub New(ByVal DbContext As TorriTixDataContext)
            Context = DbContext
        End Sub

#End Region

    End Class
#End Region

#End Region

End Class
