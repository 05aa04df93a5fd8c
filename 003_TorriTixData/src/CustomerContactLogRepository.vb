''' <summary>
''' Builds contact log queries on a context that the caller supplies and disposes.
''' </summary>
Public Class CustomerContactLogRepository
	Private ReadOnly Context As TorriTixDataContext

	Sub New(DbContext As TorriTixDataContext)
		Context = DbContext
	End Sub

	Public Function GetCustomerContactLogEntriesByRosterAppointmentID(pAppointmentID As Integer) As IQueryable(Of tbl_CustomerContactLog)
		Dim query = From t In Context.tbl_CustomerContactLogs
					Where t.col_TimeReservationID = pAppointmentID
					Select t
		' The query is deferred, so the context must stay open until the caller enumerates it.
		Return query
	End Function

End Class
