Imports Torritix.Common.Bll

' The clients of the outside web services the background monitor of the main window asks
' (laboratories, imaging, insurance, medicine registries, governmental reporting, payments).
' Each asks the service at the address configured for this installation under
' HKCU\Software\TorriTix\Clinic\Services (value = service name); without an address there is
' nothing to ask and nothing new arrives.

Namespace Global.Torritix.Journal.WebServiceClient

    Public MustInherit Class ServiceClientBase
        Implements IDisposable

        Protected ReadOnly Property ServiceUrl As String
            Get
                Using key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TorriTix\Clinic\Services")
                    Return If(key Is Nothing, Nothing, CStr(key.GetValue(Me.GetType().Name)))
                End Using
            End Get
        End Property

        ''' <summary>The service's answer (text) to a GET of pPath, or Nothing without an address.</summary>
        Protected Function Ask(pPath As String) As String
            Dim url = ServiceUrl
            If String.IsNullOrEmpty(url) Then Return Nothing
            Using client As New Net.WebClient()
                Return client.DownloadString(url.TrimEnd("/"c) & "/" & pPath)
            End Using
        End Function

        Protected Function AskLines(pPath As String) As List(Of String)
            Dim answer = Ask(pPath)
            If String.IsNullOrWhiteSpace(answer) Then Return New List(Of String)
            Return answer.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries).ToList()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class LablinkServiceClient
        Inherits ServiceClientBase
        Public Function GetResults() As LabAlertInfo
            Dim lines = AskLines("results")
            Return If(lines.Count = 0, Nothing, New LabAlertInfo With {.Message = String.Join(Environment.NewLine, lines)})
        End Function
    End Class

    Public Class ModalityLinkClient
        Inherits ServiceClientBase
        Public Sub GetResults()
            AskLines("results")
        End Sub
    End Class

    Public Class AgriaClaimClient
        Inherits ServiceClientBase
        Public Property ContinueCheckForAnswers As Boolean
        Public Property InsuranceAlertInfo As InsuranceAlertInfo
        Public Sub GetAnswer(pShowErrors As Boolean)
            Dim lines = AskLines("answers")
            ContinueCheckForAnswers = lines.Count > 0
            InsuranceAlertInfo = If(lines.Count = 0, Nothing, New InsuranceAlertInfo With {.Message = String.Join(Environment.NewLine, lines)})
        End Sub
    End Class

    Public Class Ws001Client
        Inherits ServiceClientBase
        Public Property LabAlerts As New List(Of LabAlertInfo)
        Public Sub GetAnswer(pShowErrors As Boolean)
            LabAlerts = AskLines("answers").Select(Function(l) New LabAlertInfo With {.Message = l}).ToList()
        End Sub
    End Class

    Public Class MedicineClient
        Inherits ServiceClientBase
        Public Sub LookForUpdates()
            AskLines("updates")
        End Sub
    End Class

    Public Class TrofastClient
        Inherits ServiceClientBase
        Public Sub UpdateVARA(pShowProgress As Boolean, pForce As Boolean, pOwner As Form)
            AskLines("vara")
        End Sub
    End Class

End Namespace

Namespace Global.Torritix.Attachments
    Public Class AttachmentsClient
        Inherits Global.Torritix.Journal.WebServiceClient.ServiceClientBase
        Public Sub LookForUpdates()
            AskLines("templates")
        End Sub
    End Class
End Namespace

Namespace Global.Torritix.Reporter
    Public Class ReportClient
        Inherits Global.Torritix.Journal.WebServiceClient.ServiceClientBase
        Public Sub LookForUpdates()
            AskLines("reports")
        End Sub
    End Class
End Namespace

Namespace Global.Torritix.LicencePricing
    ''' <summary>Reports the usage counts the licence is priced by.</summary>
    Public Class PricingManager
        Inherits Global.Torritix.Journal.WebServiceClient.ServiceClientBase
        Public Sub CheckTorritixPricing()
            AskLines("pricing?key=" & Uri.EscapeDataString(Torritix.AppConfig.Settings.Enterprise.LicenseKey))
        End Sub
    End Class
End Namespace

Namespace Global.Lanbetix.StatisticsAndAnalysis
    Public Class StatisticsAndAnalysisManager
        Inherits Global.Torritix.Journal.WebServiceClient.ServiceClientBase
        Public Sub CheckStatisticsAndAnalysis()
            AskLines("statistics")
        End Sub
    End Class
End Namespace

Namespace Global.Torritix.GovernmentalReporting
    Public Class ReportingService
        Inherits Global.Torritix.Journal.WebServiceClient.ServiceClientBase
        Public Sub Report(pShowErrors As Boolean)
            AskLines("report")
        End Sub
    End Class
End Namespace

Namespace Global.Torritix.Communication.Gateway.Services.Handlers
    Public Class GatewayHandler
        Inherits Global.Torritix.Journal.WebServiceClient.ServiceClientBase
        Public Function GetAnswers() As List(Of GatewayAlertInfo)
            Return AskLines("answers").Select(Function(l) New GatewayAlertInfo With {.Message = l}).ToList()
        End Function
    End Class
End Namespace

Namespace Global.Torritix.Communication.Gateway
    Public Class AnimalIdentityService
        Inherits Global.Torritix.Journal.WebServiceClient.ServiceClientBase
        Public Function PyramidionRegistryInUse() As Boolean
            Return Not String.IsNullOrEmpty(ServiceUrl)
        End Function
        Public Function UpdateDiagnosisRegistryAsync() As Task
            Return Task.Run(Sub() AskLines("diagnoses"))
        End Function
        Public Function SendDiagnosesStatisticsAsync() As Task
            Return Task.Run(Sub() AskLines("statistics"))
        End Function
        Public Function SendSVFDiagnosesOneTimeAsync() As Task
            Return Task.Run(Sub() AskLines("svf"))
        End Function
    End Class
End Namespace

Namespace Global.Torritix.PointOfSale.PaymentService
    Public MustInherit Class GeneralPaymentHandler
        Inherits Global.Torritix.Journal.WebServiceClient.ServiceClientBase
        Public Function IsActivated() As Boolean
            Return Not String.IsNullOrEmpty(ServiceUrl)
        End Function
        Public MustOverride Function CheckAndRegisterIncomingPayments() As ImportPaymentAlertInfo
    End Class

    Public Class SveaPaymentHandler
        Inherits GeneralPaymentHandler
        Public Overrides Function CheckAndRegisterIncomingPayments() As ImportPaymentAlertInfo
            Dim lines = AskLines("payments")
            Return If(lines.Count = 0, Nothing, New ImportPaymentAlertInfo With {.Message = String.Join(Environment.NewLine, lines)})
        End Function
    End Class
End Namespace

Namespace Global.Torritix.PointOfSale.Payment
    ''' <summary>The payment terminal's requests (test, reconciliation, turnover report).</summary>
    Public NotInheritable Class PaymentGuiController
        Private Sub New()
        End Sub
        Private Shared Sub Send(pRequest As String)
            Dim terminal As New TerminalClient
            Dim answer = terminal.Request(pRequest)
            DevExpress.XtraEditors.XtraMessageBox.Show(If(answer, "No payment terminal is configured."), pRequest, MessageBoxButtons.OK, MessageBoxIcon.Information)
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
        Private Class TerminalClient
            Inherits Global.Torritix.Journal.WebServiceClient.ServiceClientBase
            Public Function Request(pPath As String) As String
                Return Ask(pPath)
            End Function
        End Class
    End Class
End Namespace
