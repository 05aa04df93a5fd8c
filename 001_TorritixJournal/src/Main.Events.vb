Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking
Imports Torritix.AppConfig
Imports Torritix.Security

Partial Public Class Main

#Region "Load and closing"

    Private WithEvents PatientsRecordsList1 As PatientsRecordsList

    ''' <summary>
    ''' The side panels get their lists, the ribbon its size handler and the language menu its
    ''' languages; caches fill in the background and the update component starts 15 seconds later.
    ''' </summary>
    Private Sub Main_Load(sender As Object, e As EventArgs) Handles Me.Load
        m_StatusMessages = New Dictionary(Of Form, BarStaticItem)
        CustomerSidePanelUC1 = New Torritix.Customers.CustomerSidePanelUC With {.Dock = DockStyle.Fill}
        DockPanelCustomerSearch.ControlContainer.Controls.Add(CustomerSidePanelUC1)
        DockPanelBills.ControlContainer.Controls.Add(New BillList With {.Dock = DockStyle.Fill})
        PatientsRecordsList1 = New PatientsRecordsList With {.Dock = DockStyle.Fill}
        DockPanelPatientRecords.ControlContainer.Controls.Add(PatientsRecordsList1)
        DockPanelTasks.ControlContainer.Controls.Add(New TorriTixTaskUC With {.Dock = DockStyle.Fill})
        AddHandler RibbonControl.SizeChanged, AddressOf DirectCast(MainHandler, MainHandler).MainSizeChanged
        LoadInstalledLanguages()
        CacheData()
        InitilizeAutoUpdateComponent()
    End Sub

    ''' <summary>
    ''' Signing out records the open forms and saves the user's layouts; a form that refuses to
    ''' close keeps the user signed in and so the program open. Then the background work stops.
    ''' The sign-in state alone decides: the Cancel a screen's own closing passed on (Mono validates
    ''' every editor of each open screen first) is replaced, as the sign-out has asked each screen.
    ''' </summary>
    Private Sub Main_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        MainHandler.ShutdownApplication()
        e.Cancel = User.UserId <> 0 AndAlso Not Settings.ApplicationIsRestarting
        If e.Cancel Then Return
        TimerAutoLogout.Stop()
        StopServiceMonitor()
        AutoUpdaterComponent.IsApplicationShuttingDown = True
        Application.RemoveMessageFilter(Me)
        My.Settings.Save()
    End Sub

#End Region

#Region "Automatic sign-out"

    ''' <summary>Minutes without input after which the signed-in user is warned and signed out (tbl_User.col_LogoutInactiveTime; none = never).</summary>
    Private m_LogoutInactiveTime As Integer?

    ''' <summary>
    ''' After the user's idle time the 30-second warning shows; its OK (countdown ended or Log
    ''' Out Now) signs out, Cancel keeps the session and starts the idle time anew.
    ''' </summary>
    Private Sub TimerAutoLogout_Tick(sender As Object, e As EventArgs) Handles TimerAutoLogout.Tick
        Dim handler = DirectCast(MainHandler, MainHandler)
        If User.UserId = 0 OrElse handler.SuspendAutoLogout OrElse m_LogoutInactiveTime.GetValueOrDefault() <= 0 Then Return
        If Date.Now - m_LastUserActivity < TimeSpan.FromMinutes(m_LogoutInactiveTime.Value) Then Return
        TimerAutoLogout.Stop()
        Dim answer As DialogResult
        Using warning As New Torritix.Security.UI.LogOutUserWarningForm
            answer = warning.ShowDialog(Me)
        End Using
        m_LastUserActivity = Date.Now
        If answer = DialogResult.OK Then handler.ExecuteAutoLogout()
        If User.UserId <> 0 Then TimerAutoLogout.Start()
    End Sub

    Private Sub ReadLogoutInactiveTime()
        Using dc As New Torritix.Data.TorriTixDataContext
            m_LogoutInactiveTime = dc.tbl_Users.Where(Function(u) u.col_ID = User.UserId).Select(Function(u) u.col_LogoutInactiveTime).FirstOrDefault()
        End Using
        m_LastUserActivity = Date.Now
    End Sub

#End Region

#Region "Side panels"

    ''' <summary>The bills, patient records and tasks panels fill their list as they slide out.</summary>
    Private Sub DockPanelList_Expanding(sender As Object, e As DockPanelCancelEventArgs) Handles DockPanelBills.Expanding, DockPanelPatientRecords.Expanding, DockPanelTasks.Expanding
        e.Cancel = User.UserId = 0
        If Not e.Cancel Then CType(CType(sender, DockPanel).ControlContainer.Controls(0), SidePanelList).PopulateList()
    End Sub

    Private Sub DockPanelCustomerSearch_Expanding(sender As Object, e As DockPanelCancelEventArgs) Handles DockPanelCustomerSearch.Expanding
        e.Cancel = User.UserId = 0
        If Not e.Cancel AndAlso CustomerSidePanelUC1.IsHandleCreated Then CustomerSidePanelUC1.Reload(False)
    End Sub

#End Region

#Region "Alerts and status bar"

    ''' <summary>The next alert opens where the last one was when it closed.</summary>
    Private Sub AlertControl1_FormClosing(sender As Object, e As DevExpress.XtraBars.Alerter.AlertFormClosingEventArgs) Handles AlertControl1.FormClosing
        RememberedAlertPosition = e.AlertForm.Location
        m_AlertCounts -= 1
        If mAlertForm Is e.AlertForm Then mAlertForm = Nothing
    End Sub

    ''' <summary>A click on an alert opens the form it names, at its record when it has one.</summary>
    Private Sub AlertControl1_AlertClick(sender As Object, e As DevExpress.XtraBars.Alerter.AlertClickEventArgs) Handles AlertControl1.AlertClick
        Dim target = TryCast(e.Info.Tag, Tuple(Of Type, Integer, Object))
        If target Is Nothing OrElse target.Item1 Is Nothing Then Return
        If target.Item2 <> 0 Then MainHandler.GotoRec(target.Item1, target.Item2) Else MainHandler.OpenSingleInstance(target.Item1)
    End Sub

    ''' <summary>The profiler's measurements (performance log) open in the text viewer.</summary>
    Private Sub BarStaticItemProfiler_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarStaticItemProfiler.ItemClick
        If IO.File.Exists(Torritix.Utility.Logger.PerformanceLogPath) Then Process.Start(New ProcessStartInfo(Torritix.Utility.Logger.PerformanceLogPath))
    End Sub

    Private Sub BarButtonItemNovaSoft_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemNovaSoft.ItemClick
        Process.Start(New ProcessStartInfo("http://www.partner.example/"))
    End Sub

#End Region

End Class
