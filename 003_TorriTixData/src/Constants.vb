''' <summary>
''' Fixed values stored in the data, for the queries that filter on them.
''' </summary>
Public NotInheritable Class Constants

    ''' <summary>
    ''' Values of the roster appointment table (tbl_RosterAppointments).
    ''' </summary>
    Public NotInheritable Class Agenda
        ''' <summary>
        ''' col_AppointmentTypeID of the EOC rate appointments.
        ''' </summary>
        Public Const EOCType As Integer = Torritix.Common.DevTypes.AppointmentTypes.EOCRates
        ''' <summary>
        ''' col_Type of a recurring series' master row, as the scheduler stores it.
        ''' </summary>
        Public Const RecurrentMaster As Integer = DevExpress.XtraScheduler.AppointmentType.Pattern
        ''' <summary>
        ''' col_Type of a stored occurrence of a series.
        ''' </summary>
        Public Const RecurrentAppointment As Integer = DevExpress.XtraScheduler.AppointmentType.Occurrence
        ''' <summary>
        ''' col_Type of an occurrence changed apart from its series.
        ''' </summary>
        Public Const RecurrentException As Integer = DevExpress.XtraScheduler.AppointmentType.ChangedOccurrence
    End Class

End Class
