''' <summary>
''' Exposes a repository for SMS data, created with each service instance.
''' </summary>
Public Class SMSTemplateService
    Public ReadOnly Property SMSRepository As New SMSRepository

End Class
