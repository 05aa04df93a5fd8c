Imports Torritix.Common.Bll

' Stand in for the clients of the outside web services the background monitor of the main window
' asks (laboratories, imaging, insurance, medicine registries, governmental reporting, payments).
' There are no such servers here: each asks nothing, and nothing new arrives.

Namespace Global.Torritix.Journal.WebServiceClient

    ''' <summary>
    ''' GetResults returns Nothing on every call, so a caller waiting for lab alerts never receives
    ''' one. Dispose has an empty body, and implementing IDisposable lets callers keep wrapping the
    ''' client in Using.
    ''' </summary>
    Public Class LablinkServiceClient
        Implements IDisposable
        Public Function GetResults() As LabAlertInfo
            Return Nothing
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ModalityLinkClient
        Public Sub GetResults()
        End Sub
    End Class

    Public Class AgriaClaimClient
        ''' <summary>
        ''' Neither read-only property has a setter or initializer, so ContinueCheckForAnswers stays
        ''' False and InsuranceAlertInfo stays Nothing. GetAnswer changes neither.
        ''' </summary>
        Public ReadOnly Property ContinueCheckForAnswers As Boolean
        Public ReadOnly Property InsuranceAlertInfo As InsuranceAlertInfo
        Public Sub GetAnswer(pShowErrors As Boolean)
        End Sub
    End Class

    Public Class Ws001Client
        ''' <summary>
        ''' Each instance starts with its own empty list and GetAnswer adds nothing, so a loop over
        ''' LabAlerts runs zero times.
        ''' </summary>
        Public ReadOnly Property LabAlerts As New List(Of LabAlertInfo)
        Public Sub GetAnswer(pShowErrors As Boolean)
        End Sub
    End Class

    ''' <summary>
    ''' LookForUpdates and Dispose have empty bodies here, as in the attachment and report clients
    ''' below.
    ''' </summary>
    Public Class MedicineClient
        Implements IDisposable
        Public Sub LookForUpdates()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class TrofastClient
        ''' <summary>
        ''' The call returns at once, whatever its flags and owner, and shows no progress.
        ''' </summary>
        Public Sub UpdateVARA(pShowProgress As Boolean, pForce As Boolean, pOwner As Form)
        End Sub
    End Class

End Namespace

Namespace Global.Torritix.Attachments
    Public Class AttachmentsClient
        Implements IDisposable
        Public Sub LookForUpdates()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace

Namespace Global.Torritix.Reporter
    Public Class ReportClient
        Implements IDisposable
        Public Sub LookForUpdates()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace

Namespace Global.Torritix.LicencePricing
    ''' <summary>
    ''' The pricing, statistics and governmental reporting checks have empty bodies and return at
    ''' once.
    ''' </summary>
    Public Class PricingManager
        Public Sub CheckTorritixPricing()
        End Sub
    End Class
End Namespace

Namespace Global.Lanbetix.StatisticsAndAnalysis
    Public Class StatisticsAndAnalysisManager
        Public Sub CheckStatisticsAndAnalysis()
        End Sub
    End Class
End Namespace

Namespace Global.Torritix.GovernmentalReporting
    Public Class ReportingService
        Public Sub Report(pShowErrors As Boolean)
        End Sub
    End Class
End Namespace

Namespace Global.Torritix.Communication.Gateway.Services.Handlers
    Public Class GatewayHandler
        ''' <summary>
        ''' Each call returns a new empty list, never Nothing, so callers can loop over the answers
        ''' without a null check.
        ''' </summary>
        Public Function GetAnswers() As List(Of GatewayAlertInfo)
            Return New List(Of GatewayAlertInfo)
        End Function
    End Class
End Namespace

Namespace Global.Torritix.Communication.Gateway
    ''' <summary>
    ''' The registry reports as not in use, and each async method returns an already completed Task,
    ''' so awaiting it continues at once.
    ''' </summary>
    Public Class AnimalIdentityService
        Implements IDisposable
        Public Function PyramidionRegistryInUse() As Boolean
            Return False
        End Function
        Public Function UpdateDiagnosisRegistryAsync() As Task
            Return Task.CompletedTask
        End Function
        Public Function SendDiagnosesStatisticsAsync() As Task
            Return Task.CompletedTask
        End Function
        Public Function SendSVFDiagnosesOneTimeAsync() As Task
            Return Task.CompletedTask
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace

Namespace Global.Torritix.PointOfSale.PaymentService
    ''' <summary>
    ''' IsActivated returns False, and the check returns Nothing instead of an alert. The subclass
    ''' below inherits both unchanged.
    ''' </summary>
    Public Class GeneralPaymentHandler
        Public Function IsActivated() As Boolean
            Return False
        End Function
        Public Function CheckAndRegisterIncomingPayments() As ImportPaymentAlertInfo
            Return Nothing
        End Function
    End Class

    Public Class SveaPaymentHandler
        Inherits GeneralPaymentHandler
    End Class
End Namespace

Namespace Global.Torritix.PointOfSale.Payment
    ''' <summary>The payment terminal's requests (test, reconciliation, turnover report): there is no terminal.</summary>
    Public NotInheritable Class PaymentGuiController
        ''' <summary>
        ''' The private constructor leaves only the shared requests.
        ''' </summary>
        Private Sub New()
        End Sub
        ''' <summary>
        ''' Each request shows the same notice, titled with the request's name: TestCommunication
        ''' gives a box titled test.
        ''' </summary>
        Private Shared Sub Send(pRequest As String)
            DevExpress.XtraEditors.XtraMessageBox.Show("No payment terminal is configured.", pRequest, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub
        Public Shared Sub TestCommunication()
            Send("test")
        End Sub
        Public Shared Sub SendPayTerminalReconciliationRequest()
            Send("reconciliation")
        End Sub
        Public Shared Sub SendPayTerminalTurnoverReportRequest()
            Send("turnover")
        End Sub
    End Class
End Namespace
