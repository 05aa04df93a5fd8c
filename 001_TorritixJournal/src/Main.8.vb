' Keeps the main ribbon window's MDI children, status bar texts, docking layout and auto-hide dock
' panels in order, and runs a periodic background service check. RunServiceMonitor creates a
' WinForms Timer whose ticks call RunBackgroundServiceCheck. That method builds a fresh
' BackgroundWorker. Its DoWork runs each lookup in turn on a worker thread, ProgressChanged turns
' reported alert objects into alerts on the UI thread, and Completed hides the activity item and
' may start reindexing. The activity item's visibility is the busy flag shared by these steps.
' Four expansion flags are set by DockManager1_Expanded and cleared by DockPanelHider.
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Reflection
Imports System.Data.SqlClient
Imports Torritix.Common
Imports Torritix.Security
Imports Torritix.Utility
Imports Torritix.Controls
Imports Torritix.AppConfig
Imports Torritix.Common.Bll

Partial Public Class Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements iMDIParent, iMenuProvider, IMessageFilter

    ''' <summary>
    ''' Read by UpdateWebServiceStatus at the end of a check run that finished without error or
    ''' cancellation; when True, that run ends by calling CallBackgroundReindex.
    ''' </summary>
    Private Property m_StartReindexing As Boolean


#Region "Window button handlers"


    ''' <summary>
    ''' Docks the active child as Fill only so the layout computes the MDI client size, keeps that
    ''' size, then undocks and reapplies it at the origin. The child then covers the MDI area but
    ''' stays a free window that can be moved and resized. With no active child only the wait form
    ''' is hidden.
    ''' </summary>
    Private Sub BarButtonItemFill_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemFill.ItemClick
        If Not Me.ActiveMdiChild Is Nothing Then
            Me.ActiveMdiChild.Dock = DockStyle.Fill
            Dim tempSize As Size = Me.ActiveMdiChild.Size
            Me.ActiveMdiChild.Dock = DockStyle.None
            Me.ActiveMdiChild.Size = tempSize
            Me.ActiveMdiChild.Top = 0
            Me.ActiveMdiChild.Left = 0
        End If
        HideWaitForm()
    End Sub

    ''' <summary>
    ''' Clears Dock on every MDI child so each one can again be moved and resized on its own.
    ''' </summary>
    Private Sub UndockChildren()
        For Each c As Form In Me.MdiChildren
            c.Dock = DockStyle.None
        Next
        HideWaitForm()
    End Sub

    ''' <summary>
    ''' The comparison is by reference, so only the active child instance survives; every other
    ''' child gets Close and may still cancel its own closing.
    ''' </summary>
    Private Sub BarButtonItemArrangeCloseAllButActive_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemArrangeCloseAllButActive.ItemClick
        For Each child As Form In Me.MdiChildren
            If Not Me.ActiveMdiChild Is child Then
                child.Close()
            End If
        Next
        HideWaitForm()

        'This fixes a number of redraw issues
        Me.ActiveMdiChild.ResumeDrawing
        Me.ResumeDrawing
    End Sub
#End Region

#Region "WebService usage"
    ''' <summary>
    ''' Clearing the caption and hiding the item also clears the busy flag, so the next timer tick
    ''' can start a new check. Refresh repaints at once rather than waiting for the message loop.
    ''' </summary>
    Private Sub m_MainHandler_HideWebServiceActivity() Handles m_MainHandler.HideWebServiceActivity
        BarStaticItemWebServiceActivity.Caption = String.Empty
        BarStaticItemWebServiceActivity.Visibility = BarItemVisibility.Never
        Me.Refresh()

    End Sub


    ''' <summary>
    ''' While this item is visible, RunBackgroundServiceCheck skips timer ticks, so showing activity
    ''' text also holds back new checks until it is hidden again.
    ''' </summary>
    Private Sub m_MainHandler_ShowWebServiceActivity(ByVal pText As String) Handles m_MainHandler.ShowWebServiceActivity
        BarStaticItemWebServiceActivity.Visibility = BarItemVisibility.Always
        BarStaticItemWebServiceActivity.Caption = pText
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' The name is shown only in test mode and only while a child is active; otherwise the item is
    ''' hidden. In segmentation design mode a pipe-separated name is kept whole in
    ''' mDesignModeControlName and shown as its third part, then "In", then its first part. For
    ''' example "Form1|x|Grid" is shown as "Grid In Form1". That path expects at least three parts.
    ''' </summary>
    Public Sub ShowFormName(ByVal FormName As String) Implements Common.Bll.iMDIParent.ShowFormName
        If AppConfig.Settings.TestMode AndAlso Not Me.ActiveMdiChild Is Nothing Then
            BarStaticItemActiveControl.Visibility = BarItemVisibility.Always
            If Me.IsSegmentationDesignMode AndAlso FormName.IndexOf("|") > -1 Then
                mDesignModeControlName = FormName
                Dim Parts() As String = FormName.Split(CChar("|"))
                FormName = Parts(2) & " In " & Parts(0)

            End If
            BarStaticItemActiveControl.Caption = FormName
        Else
            BarStaticItemActiveControl.Visibility = BarItemVisibility.Never
        End If
    End Sub

    ''' <summary>
    ''' Keeps one status item per owner form in m_StatusMessages, so a repeat call for the same form
    ''' only changes the caption. The first message for a form creates the item, registers it with
    ''' the ribbon's Items, links it into the status group and makes the group visible. DoEvents
    ''' lets the status bar repaint even while the caller keeps the UI thread busy.
    ''' </summary>
    Public Sub SetStatusMessage(pOwnerForm As Form, pMessage As String) Implements Common.Bll.iMDIParent.SetStatusMessage
        If m_StatusMessages.ContainsKey(pOwnerForm) Then
            m_StatusMessages(pOwnerForm).Caption = pMessage
        Else
            Dim statusText As New DevExpress.XtraBars.BarStaticItem()
            statusText.Caption = pMessage
            Me.RibbonControl.Items.Add(statusText)
            Me.ApplicationStatusBarButtonGroup.ItemLinks.Add(statusText)

            m_StatusMessages.Add(pOwnerForm, statusText)
            Me.ApplicationStatusBarButtonGroup.Visibility = BarItemVisibility.Always
        End If
        My.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Undoes SetStatusMessage in reverse order: first the group link (Links(0), the one link that
    ''' method added), then the ribbon item, then the dictionary entry. The group is hidden once no
    ''' form has a message left. A form with no entry is ignored.
    ''' </summary>
    Public Sub RemoveStatusMessage(pOwnerForm As Form) Implements Common.Bll.iMDIParent.RemoveStatusMessage
        If m_StatusMessages.ContainsKey(pOwnerForm) Then
            Dim statusText As DevExpress.XtraBars.BarStaticItem
            statusText = m_StatusMessages(pOwnerForm)
            Me.ApplicationStatusBarButtonGroup.ItemLinks.Remove(statusText.Links(0))

            Me.RibbonControl.Items.Remove(statusText)
            m_StatusMessages.Remove(pOwnerForm)

            If m_StatusMessages.Count = 0 Then
                Me.ApplicationStatusBarButtonGroup.Visibility = BarItemVisibility.Never
            End If
            My.Application.DoEvents()
        End If
    End Sub
#End Region

#Region "DockingLayout"

    ''' <summary>
    ''' A saved layout whose version differs from the manager's LayoutVersion is refused, so a
    ''' stored arrangement from a different panel set is not applied and the current layout stays as
    ''' it is.
    ''' </summary>
    Private Sub DockManager1_BeforeLoadLayout(ByVal sender As System.Object, ByVal e As DevExpress.Utils.LayoutAllowEventArgs) Handles DockManager1.BeforeLoadLayout
        If Not e.PreviousVersion.Equals(DockManager1.LayoutVersion) Then
            e.Allow = False
        End If
    End Sub


    ''' <summary>
    ''' Stores the user's docking preferences after every docking operation, so the arrangement is
    ''' saved without an explicit save step.
    ''' </summary>
    Private Sub DockManager1_EndDocking(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.Docking.EndDockingEventArgs) Handles DockManager1.EndDocking
        User.Layouts.SaveDockingPreferences(DockManager1, Me)
    End Sub


#End Region

#Region "Web Service Checking"

    ''' <summary>
    ''' Asks any running worker to cancel, detaches the tick handler, then stops and disposes the
    ''' timer. DoWork checks for cancellation only once, at its start, so a lookup already under way
    ''' still finishes. Exceptions here are swallowed.
    ''' </summary>
    Private Sub StopServiceMonitor()
        Try
            If Not WebServiceTimer Is Nothing Then
                'Try to stop any processes if they are going
                If Not BackgroundWorkerMain Is Nothing Then
                    BackgroundWorkerMain.CancelAsync()
                End If
                RemoveHandler WebServiceTimer.Tick, AddressOf RunBackgroundServiceCheck
                With WebServiceTimer
                    .Enabled = False
                    .Stop()
                    .Dispose()
                End With

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' StopServiceMonitor runs first, so calling this again replaces the timer instead of leaving
    ''' two timers ticking.
    ''' </summary>
    Private Sub RunServiceMonitor()
        Try
            StopServiceMonitor()
            WebServiceTimer = New Timer
            ' For example, a CheckServicesInterval of 5 gives 5 * 60 * 1000 = 300000 ms between
            ' ticks.
            WebServiceTimer.Interval = AppConfig.Settings.Enterprise.CheckServicesInterval * 60 * 1000 'minutes * 60 seconds * 1000 milliseconds
            AddHandler WebServiceTimer.Tick, AddressOf RunBackgroundServiceCheck
            WebServiceTimer.Enabled = True
            ' Runs the first check at once instead of waiting a full interval after start.
            RunBackgroundServiceCheck(Me, Nothing)

        Catch ex As InvalidOperationException

        End Try
    End Sub

    ''' <summary>
    ''' The visibility of BarStaticItemWebServiceActivity serves as the "check running" flag. It is
    ''' set at the start of a run and cleared only by UpdateWebServiceStatus or
    ''' HideWebServiceActivity. While it is shown, and while indexing is shown, timer ticks are
    ''' skipped rather than queued.
    ''' </summary>
    Private Sub RunBackgroundServiceCheck(ByVal sender As Object, ByVal e As System.EventArgs)
        'If the indexing tool is running, skip this cycle
        If BarStaticItemIndexing.Visibility = BarItemVisibility.Always Then Exit Sub

        'If an alert is already going out, don't reset the fields
        If BarStaticItemWebServiceActivity.Visibility = BarItemVisibility.Always Then Exit Sub

        'Set up the Check WebService Threads

        If Not BackgroundWorkerMain Is Nothing Then
            ' Detaches this form's handlers from the previous worker before replacing it, so that
            ' worker no longer raises progress or completion events into the form.
            RemoveHandler BackgroundWorkerMain.DoWork, AddressOf BackgroundWorkerMain_DoWork
            RemoveHandler BackgroundWorkerMain.ProgressChanged, AddressOf BackgroundWorkerMain_ProgressChanged
            RemoveHandler BackgroundWorkerMain.RunWorkerCompleted, AddressOf BackgroundWorkerMain_Completed
        End If

        BackgroundWorkerMain = New BackgroundWorker
        With BackgroundWorkerMain
            .WorkerSupportsCancellation = True
            .WorkerReportsProgress = True
            AddHandler .DoWork, AddressOf BackgroundWorkerMain_DoWork
            AddHandler .ProgressChanged, AddressOf BackgroundWorkerMain_ProgressChanged
            AddHandler .RunWorkerCompleted, AddressOf BackgroundWorkerMain_Completed
        End With

        ' The busy flag is set before the worker starts, so a tick that arrives during the run
        ' exits early instead of starting a second worker.
        BarStaticItemWebServiceActivity.Visibility = BarItemVisibility.Always

        BackgroundWorkerMain.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' Runs on the worker thread. It ends as cancelled when cancellation is pending or when no
    ''' clinic is selected (ClinicID 0); Completed then only hides the activity item. Otherwise
    ''' every lookup runs in its own Try, so one failure is logged and the remaining lookups still
    ''' run. Lookups that produce alerts hand their info object to ReportProgress, which delivers it
    ''' to ProgressChanged on the UI thread; no alert is shown from this thread.
    ''' </summary>
    Private Sub BackgroundWorkerMain_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Try
            ' Sets the worker thread's culture to the user's language, so text produced by the
            ' lookups follows that culture and not the thread default.
            SetThreadCulture(User.UserLanguageCode)
            Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
            SetThreadCulture(User.UserLanguageCode)

            ' Check if the BackgroundWorker is already working => cancel
            If worker.CancellationPending Then
                e.Cancel = True
                Exit Sub
            Else
                'Check if a clinic is selected => backgroundworker can cancel
                If User.ClinicID = 0 Then
                    e.Cancel = True
                    Exit Sub
                Else

                    ' No UserState is passed here, so ProgressChanged ignores this report.
                    worker.ReportProgress(0) 'zetten we op 0 om iets te doen


                    'Check agria WS002 Web-Service
                    Try
                        Dim e002Alert As InsuranceAlertInfo = MainHandler.LookForAgriaAnswersFromWs002()
                        If Not e002Alert Is Nothing Then
                            ' ProgressChanged ignores the percentage and picks the alert kind only
                            ' from the UserState type.
                            worker.ReportProgress(100, e002Alert)
                        End If
                    Catch ex As Exception
                        Torritix.Logging.Error.WriteToErrorLog(User.UserId, User.UserName, "Background Worker Agria WS002 Exception " + ex.Message, ex.StackTrace)
                    End Try

                    'Check Medicine code list update web updates, no need to report progress so no alert is shown: 
                    Try
                        MainHandler.LookForMedicineUpdates()
                    Catch ex As Exception
                        Torritix.Logging.Error.WriteToErrorLog(User.UserId, User.UserName, "Background Worker Medicine Updates Exception " + ex.Message, ex.StackTrace)
                    End Try

                    'Check webservice updates
                    Try
                        Dim webAlertInfoList As List(Of LabAlertInfo) = MainHandler.LookForWebServiceUpdates()
                        ' Each returned entry becomes its own report and so its own alert.
                        For Each webAlertInfo As LabAlertInfo In webAlertInfoList
                            worker.ReportProgress(100, webAlertInfo)
                        Next
                    Catch ex As Exception
                        Torritix.Logging.Error.WriteToErrorLog(User.UserId, User.UserName, "Background Worker Webservice Updates Exception " + ex.Message, ex.StackTrace)
                    End Try

                    'Check db index updates, no need to report progress so no alert is shown:
                    Try
                        MainHandler.LookForDbIndexUpdates()
                    Catch ex As Exception
                        Torritix.Logging.Error.WriteToErrorLog(User.UserId, User.UserName, "Background Worker Index Updates Exception " + ex.Message, ex.StackTrace)
                    End Try

                    'Check PDFForms updates, no need to report progress so no alert is shown:
                    Try
                        MainHandler.LookForPDFFormUpdates()
                    Catch ex As Exception
                        Torritix.Logging.Error.WriteToErrorLog(User.UserId, User.UserName, "Background Worker PDFForm Updates Exception " + ex.Message, ex.StackTrace)
                    End Try

                    'Check Report updates, no need to report progress so no alert is shown:
                    Try
                        MainHandler.LookForReportUpdates()
                    Catch ex As Exception
                        Torritix.Logging.Error.WriteToErrorLog(User.UserId, User.UserName, "Background Worker Report Updates Exception " + ex.Message, ex.StackTrace)
                    End Try

                    'Check Diagnosis Registry Updates:
                    Try
                        MainHandler.LookForDiagnosisRegistryUpdates()
                    Catch ex As Exception
                        Torritix.Logging.Error.WriteToErrorLog(User.UserId, User.UserName, "Background Worker Diagnosis Registry Update Exception " + ex.Message, ex.StackTrace)
                    End Try

                    'Check Send Diagoses Statistics:
                    Try

                        MainHandler.SendDiagnosesStatistics()
                    Catch ex As Exception
                        Torritix.Logging.Error.WriteToErrorLog(User.UserId, User.UserName, "Background Worker Send Diagnosis Statistics Exception " + ex.Message, ex.StackTrace)
                    End Try

                    'Oyatel.  The background worker also checks the connection status with the service periodically
                    Try
                        ' This connection check runs on the worker thread, like every other step
                        ' here.
                        CheckOyatelConnectionStatus()
                    Catch ex As Exception
                        Torritix.Logging.Error.WriteToErrorLog(User.UserId, User.UserName, "Background Worker Oyatel Exception " + ex.Message, ex.StackTrace)
                    End Try


                    Dim resultAlert As LabAlertInfo
                    'Check for Lab Results
                    Try
                        ' At most one lab result alert is reported per run.
                        resultAlert = MainHandler.LookForLabResults()
                        If Not resultAlert Is Nothing Then
                            worker.ReportProgress(100, resultAlert)
                        End If
                    Catch ex As Exception
                        Torritix.Logging.Error.WriteToErrorLog(User.UserId, User.UserName, "Background Worker Lablink Results Exception " + ex.Message, ex.StackTrace)
                    End Try

                    'Check for Image Diagnostics Results
                    Try
                        MainHandler.LookForImageDiagnosticsResults()
                    Catch ex As Exception
                        Torritix.Logging.Error.WriteToErrorLog(User.UserId, User.UserName, "Background Worker Image Diagnostics Exception " + ex.Message, ex.StackTrace)
                    End Try

                    'Check for Licensing Requests
                    Try
                        MainHandler.LookForLicensingRequests()
                    Catch ex As Exception
                        Torritix.Logging.Error.WriteToErrorLog(User.UserId, User.UserName, "Background Worker New Licensing Exception " + ex.Message, ex.StackTrace)
                    End Try

                    'Check for Statistics and Analysis
                    Try
                        MainHandler.LookForStatisticsAndAnalysis()
                    Catch ex As Exception
                        Torritix.Logging.Error.WriteToErrorLog(User.UserId, User.UserName, "Background Worker Statistics And Analysis Exception: " + ex.Message, ex.StackTrace)
                    End Try

                    Try
                        ' Each gateway answer is reported on its own and shown as a separate
                        ' alert.
                        Dim gatewayResultAlert As List(Of GatewayAlertInfo) = MainHandler.LookForGatewayWebserviceAnswers()
                        For Each gatewayAlertInfo As GatewayAlertInfo In gatewayResultAlert
                            worker.ReportProgress(100, gatewayAlertInfo)
                        Next
                    Catch ex As Exception
                        Torritix.Logging.Error.WriteToErrorLog(User.UserId, User.UserName, "Background Worker Gateway Webservice Exception " + ex.Message, ex.StackTrace)
                    End Try

                    'Check the Zisson connection status on every call
                    Try
                        CheckZissonConnectionStatus()
                    Catch ex As Exception
                        Torritix.Logging.Error.WriteToErrorLog(User.UserId, User.UserName, "Background Worker Zisson Exception " + ex.Message, ex.StackTrace)
                    End Try


                    'Check for Payment Service lookups
                    Try
                        Dim importPaymentAlertInfo As ImportPaymentAlertInfo = MainHandler.LookForPaymentServicePayments()
                        ' A payment alert is reported only when it carries an import batch ID,
                        ' which ProgressChanged passes on to ShowAlert.
                        If Not importPaymentAlertInfo Is Nothing AndAlso Not importPaymentAlertInfo.ImportBatchID Is Nothing Then
                            worker.ReportProgress(100, importPaymentAlertInfo)
                        End If
                    Catch ex As Exception
                        Torritix.Logging.Error.WriteToErrorLog(User.UserId, User.UserName, "Background Worker Payment service Exception " + ex.Message, ex.StackTrace)
                    End Try


                    'Hvis alles in orde is, zetten finale processing op 100
                    worker.ReportProgress(100)
                End If
            End If
        Catch exobj As ObjectDisposedException

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread and sends each reported object to ShowAlert by its type. Insurance
    ''' alerts point to the billing form type. Lab and gateway alerts have no target form. Payment
    ''' alerts carry their ImportBatchID. Reports with no state or of any other type show nothing.
    ''' </summary>
    Private Sub BackgroundWorkerMain_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)
        Try
            If Not e.UserState Is Nothing AndAlso TypeOf e.UserState Is InsuranceAlertInfo Then
                Dim e002AlertInfo As InsuranceAlertInfo = CType(e.UserState, InsuranceAlertInfo)
                ShowAlert(e002AlertInfo.Message, AlertTypeEnums.AgriaAction, GetType(PointOfSale.UI.BillingForm), 0, "")

            ElseIf Not e.UserState Is Nothing AndAlso TypeOf e.UserState Is LabAlertInfo Then
                Dim webAlertInfo As LabAlertInfo = CType(e.UserState, LabAlertInfo)
                ShowAlert(webAlertInfo.Message, AlertTypeEnums.ExternalLabMessage, Nothing, 0, "")
            ElseIf Not e.UserState Is Nothing AndAlso TypeOf e.UserState Is GatewayAlertInfo Then
                Dim gatewayAlertInfo As GatewayAlertInfo = CType(e.UserState, GatewayAlertInfo)
                ShowAlert(gatewayAlertInfo.Message, AlertTypeEnums.GatewayWebserviceResponseAlert, Nothing, 0, "")
            ElseIf Not e.UserState Is Nothing AndAlso TypeOf e.UserState Is ImportPaymentAlertInfo Then
                Dim paymentAlertInfo As ImportPaymentAlertInfo = CType(e.UserState, ImportPaymentAlertInfo)
                ShowAlert(paymentAlertInfo.Message, AlertTypeEnums.OnlinePayments, Nothing, 0, paymentAlertInfo.ImportBatchID)
            End If
        Catch ex As Exception
            'Do not need this exception
        End Try
    End Sub

    Private Sub BackgroundWorkerMain_Completed(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ' Only a run that ends without error or cancellation starts pending reindexing; any other
        ' run just clears the activity item. DoWork sets no Result, so pResult arrives as Nothing.
        If (e.Error Is Nothing) AndAlso (Not e.Cancelled) Then
            ' Invoke runs UpdateWebServiceStatus on the form's thread and waits for it to return.
            Invoke(New UpdateWebServiceStatusCallback(AddressOf UpdateWebServiceStatus), e.Result)
        Else
            ' Error or cancellation, including the no-clinic case, ends here without reindexing.
            m_MainHandler_HideWebServiceActivity()
        End If
    End Sub

    Private Delegate Sub UpdateWebServiceStatusCallback(ByVal pResult As Object)
    ''' <summary>
    ''' Hides the activity item, which clears the busy flag for the next tick, and repaints the
    ''' status bar at once. Unlike HideWebServiceActivity it leaves the caption as it is. Reindexing
    ''' starts only after the item is hidden.
    ''' </summary>
    Private Sub UpdateWebServiceStatus(ByVal pResult As Object)
        Me.BarStaticItemWebServiceActivity.BeginUpdate()
        Me.BarStaticItemWebServiceActivity.Visibility = BarItemVisibility.Never
        Me.RibbonStatusBar.Refresh()
        Me.BarStaticItemWebServiceActivity.EndUpdate()
        If m_StartReindexing Then
            CallBackgroundReindex()
        End If
    End Sub

    Public Sub IndicateWebServiceCheckRunning(Optional ByVal Completed As Boolean = False) Implements Common.Bll.iMDIParent.IndicateWebServiceCheckRunning

    End Sub
#End Region

    Private Sub BarMdiChildrenListItem1_ListItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ListItemClickEventArgs) Handles BarMdiChildrenList.ListItemClick

    End Sub

    Private Sub Main_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter

    End Sub

    Private Sub Main_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseHover

    End Sub

    Private Sub Main_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp

    End Sub

    ''' <summary>
    ''' Finds the MdiClient among the form's controls and hooks its MouseMove. Removing before
    ''' adding keeps exactly one subscription even if Load is raised more than once, since removing
    ''' a handler that is not attached does nothing.
    ''' </summary>
    Private Sub DockManager1_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles DockManager1.Load
        For Each c As Control In Me.Controls
            If c.GetType.Equals(GetType(MdiClient)) Then
                RemoveHandler c.MouseMove, AddressOf MDI_MouseMove
                AddHandler c.MouseMove, AddressOf MDI_MouseMove
            End If
        Next
    End Sub

    ''' <summary>
    ''' Moving the mouse over the empty MDI area collapses any auto-hide panel that is currently
    ''' slid out.
    ''' </summary>
    Private Sub MDI_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        HideAllAutoHideDockPanels()
    End Sub

    ''' <summary>
    ''' Activating a child also collapses slid-out panels and resets a cursor a previous action may
    ''' have left changed.
    ''' </summary>
    Private Sub MdiChild_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MdiChildActivate
        HideAllAutoHideDockPanels()
        Me.Cursor = Cursors.Default
    End Sub


    Private Sub HideAllAutoHideDockPanels()
        ' BeginInvoke posts DockPanelHider to the message queue, so it runs after the current
        ' mouse or activation event has finished rather than inside it.
        BeginInvoke(New System.Windows.Forms.MethodInvoker(AddressOf DockPanelHider))

    End Sub

    ''' <summary>
    ''' Handles four known panels, matched by Name. A panel is hidden only when its expansion flag
    ''' is set and it is in AutoHide state, so panels docked in place stay open. Clearing the flag
    ''' makes later mouse moves do nothing for that panel until DockManager1_Expanded sets it again.
    ''' </summary>
    Private Sub DockPanelHider()
        Try
            For Each p As DockPanel In DockManager1.Panels
                Select Case p.Name
                    Case DockPanelPatientRecords.Name
                        If m_PatientRecordListExpanded Then
                            If p.Visibility = DockVisibility.AutoHide Then
                                m_PatientRecordListExpanded = False
                                p.HideImmediately()
                            End If
                        End If
                    Case DockPanelTasks.Name
                        If m_TaskListExpanded Then
                            If p.Visibility = DockVisibility.AutoHide Then
                                m_TaskListExpanded = False
                                p.HideImmediately()
                            End If
                        End If
                    Case DockPanelBills.Name
                        If m_BillListExpanded Then
                            If p.Visibility = DockVisibility.AutoHide Then
                                m_BillListExpanded = False
                                p.HideImmediately()
                            End If
                        End If
                    Case DockPanelCustomerSearch.Name
                        If m_CustomerSearchExpanded Then
                            If p.Visibility = DockVisibility.AutoHide Then
                                m_CustomerSearchExpanded = False
                                p.HideImmediately()
                            End If
                        End If
                End Select
            Next

        Catch ex As Exception

        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Records which of the four tracked panels slid out, so DockPanelHider knows which to
    ''' collapse; expansion of any other panel is not tracked.
    ''' </summary>
    Private Sub DockManager1_Expanded(ByVal sender As Object, ByVal e As DockPanelEventArgs) Handles DockManager1.Expanded
        Select Case e.Panel.Name
            Case DockPanelPatientRecords.Name
                m_PatientRecordListExpanded = True
            Case DockPanelTasks.Name
                m_TaskListExpanded = True
            Case DockPanelBills.Name
                m_BillListExpanded = True
            Case DockPanelCustomerSearch.Name
                m_CustomerSearchExpanded = True
        End Select
    End Sub
End Class
