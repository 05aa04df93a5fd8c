''' <summary>
''' Hands out a newly constructed SchedulerService or CustomerService on every call; no instance is
''' cached or shared.
''' </summary>
Public Class ServiceFactory
    Public Shared Function GetSchedulerService() As SchedulerService
        Return New SchedulerService()
    End Function

    Public Shared Function GetCustomerService() As CustomerService
        Return New CustomerService
    End Function

End Class
