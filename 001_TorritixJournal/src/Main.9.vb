' Keeps the main window's four auto-hide dock panels so that at most one is tracked as expanded,
' reacts to patient record selection and a few ribbon buttons, and connects the form to an
' auto-update component through its events. The update path starts with a one-shot timer that
' calls SetupAutoUpdateComponent. That method reads registry flags left by an earlier installation
' run, runs a first update check and then starts periodic checking. The component's events come
' back into the handlers here, and most of them re-enter themselves on the UI thread through
' Invoke before they touch controls or show messages. The shutdown and restart paths share the
' IsShuttingDown flag and Settings.ApplicationIsRestarting. When the enterprise setting enables
' it, F12 runs a quick log-out and log-in cycle.
Imports Torritix.Common.Resources
Imports AlertTypeEnums = Torritix.Common.Bll.iMDIParent.AlertTypeEnums
Imports Torritix.Common.Bll.ControlExt
Imports System.Reflection
Imports Microsoft.Win32
Imports System.IO
Imports System.Drawing.Printing
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.DXErrorProvider
Imports System.Text.RegularExpressions
Imports DevExpress.Utils.Menu
Imports Torritix.Logging
Imports Torritix.Security.Authentication.Login
Imports Torritix.Binaries
Imports Torritix.AppConfig

Partial Public Class Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements Torritix.Common.Bll.iMDIParent, Torritix.Utility.iMenuProvider, System.Windows.Forms.IMessageFilter


    ''' <summary>
    ''' Keeps the four expanded flags mutually exclusive. When a panel expands, every other panel
    ''' whose flag is set is forced back to AutoHide and its flag is cleared, then the expanding
    ''' panel's flag is set. Example: the bills panel is expanded and the tasks panel starts
    ''' expanding; DockPanelBills becomes AutoHide, m_BillListExpanded becomes False and
    ''' m_TaskListExpanded becomes True.
    ''' </summary>
    Private Sub DockManager1_Expanding(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking.DockPanelCancelEventArgs) Handles DockManager1.Expanding

        ' Batches the visibility changes below into one layout update; the matching EndUpdate sits
        ' in Finally so that it also runs after an exception.
        Me.DockManager1.BeginUpdate()

        Try

            ' The cancel args are cast to the base event args to reach Panel. Panels are matched
            ' by Name, so a panel with any other name changes no flag but still reaches
            ' CatchClickedDockPanel.
            Select Case CType(e, DevExpress.XtraBars.Docking.DockPanelEventArgs).Panel.Name
                Case Me.DockPanelPatientRecords.Name
                    If m_BillListExpanded Then
                        Me.DockPanelBills.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                        m_BillListExpanded = False
                    End If
                    If m_CustomerSearchExpanded Then
                        Me.DockPanelCustomerSearch.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                        m_CustomerSearchExpanded = False
                    End If
                    If m_TaskListExpanded Then
                        Me.DockPanelTasks.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                        m_TaskListExpanded = False
                    End If

                    m_PatientRecordListExpanded = True

                Case Me.DockPanelTasks.Name
                    If m_BillListExpanded Then
                        Me.DockPanelBills.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                        m_BillListExpanded = False
                    End If
                    If m_CustomerSearchExpanded Then
                        Me.DockPanelCustomerSearch.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                        m_CustomerSearchExpanded = False
                    End If
                    If m_PatientRecordListExpanded Then
                        Me.DockPanelPatientRecords.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                        m_PatientRecordListExpanded = False
                    End If

                    m_TaskListExpanded = True

                Case Me.DockPanelBills.Name
                    If m_TaskListExpanded Then
                        Me.DockPanelTasks.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                        m_TaskListExpanded = False
                    End If
                    If m_CustomerSearchExpanded Then
                        Me.DockPanelCustomerSearch.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                        m_CustomerSearchExpanded = False
                    End If
                    If m_PatientRecordListExpanded Then
                        Me.DockPanelPatientRecords.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                        m_PatientRecordListExpanded = False
                    End If
                    m_BillListExpanded = True
                Case Me.DockPanelCustomerSearch.Name
                    If m_BillListExpanded Then
                        Me.DockPanelBills.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                        m_BillListExpanded = False
                    End If
                    If m_TaskListExpanded Then
                        Me.DockPanelTasks.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                        m_TaskListExpanded = False
                    End If
                    If m_PatientRecordListExpanded Then
                        Me.DockPanelPatientRecords.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                        m_PatientRecordListExpanded = False
                    End If

                    m_CustomerSearchExpanded = True

            End Select
        Catch ex As Exception

        Finally
            ' Runs for every expanding panel, including unmatched names and the exception path,
            ' and before EndUpdate releases the batched layout.
            CatchClickedDockPanel(CType(e, DevExpress.XtraBars.Docking.DockPanelEventArgs).Panel)
            Me.DockManager1.EndUpdate()
        End Try


    End Sub

    ''' <summary>
    ''' Clears the flag of the named panel as soon as collapsing begins. Collapsed below clears the
    ''' same flag again, which leaves the value unchanged, so the flags stay false whichever of the
    ''' two events is raised.
    ''' </summary>
    Private Sub DockManager1_Collapsing(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking.DockPanelEventArgs) Handles DockManager1.Collapsing
        Try
            Select Case e.Panel.Name
                Case Me.DockPanelPatientRecords.Name
                    m_PatientRecordListExpanded = False
                Case Me.DockPanelTasks.Name
                    m_TaskListExpanded = False
                Case Me.DockPanelBills.Name
                    m_BillListExpanded = False
                Case Me.DockPanelCustomerSearch.Name
                    m_CustomerSearchExpanded = False
            End Select
        Catch ex As Exception

        End Try


    End Sub

    Private Sub DockManager1_Collapsed(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking.DockPanelEventArgs) Handles DockManager1.Collapsed
        Try
            Select Case e.Panel.Name
                Case Me.DockPanelPatientRecords.Name
                    m_PatientRecordListExpanded = False
                Case Me.DockPanelTasks.Name
                    m_TaskListExpanded = False
                Case Me.DockPanelBills.Name
                    m_BillListExpanded = False
                Case Me.DockPanelCustomerSearch.Name
                    m_CustomerSearchExpanded = False
            End Select
        Catch ex As Exception
        Finally
        End Try
    End Sub


    ''' <summary>
    ''' Closes any auto-hide panel that slid out over the form, then moves the ribbon to the medical
    ''' page so its commands are available for the chosen record.
    ''' </summary>
    Private Sub PatientsRecordsList1_PatientRecordSelected() Handles PatientsRecordsList1.PatientRecordSelected
        Me.HideAllAutoHideDockPanels()

        Me.Ribbon.SelectedPage = RibbonPageMedical
    End Sub

    ''' <summary>
    ''' Each of these three buttons hands a fixed web address to Process.Start through a
    ''' ProcessStartInfo.
    ''' </summary>
    Private Sub BarButtonItemTorriTix_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemTorriTix.ItemClick

        Dim psi As ProcessStartInfo = New ProcessStartInfo("https://www.vendor.example/")
        System.Diagnostics.Process.Start(psi)

    End Sub

    Private Sub BarButtonItemTrofast_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemTrofast.ItemClick

        Dim psi As ProcessStartInfo = New ProcessStartInfo("http://www.partner.example/")
        System.Diagnostics.Process.Start(psi)

    End Sub

    Private Sub BarButtonItemTalroZo_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemTalroZo.ItemClick

        Dim psi As ProcessStartInfo = New ProcessStartInfo("http://www.vendor.example/dk/support")
        System.Diagnostics.Process.Start(psi)

    End Sub

    ''' <summary>
    ''' Walks every group of every visible ribbon page and selects the page that owns a group with
    ''' the given name. If several groups match, the last one visited decides the page; with no
    ''' match the selected page stays unchanged.
    ''' </summary>
    Public Sub FlashRibbonGroup(ByVal pGroupName As String) Implements IMainForm.FlashRibbonGroup
        'NOTE use this sub to flash a specific group
        Dim pages As ArrayList = Me.Ribbon.TotalPageCategory.GetVisiblePages()
        For Each page As DevExpress.XtraBars.Ribbon.RibbonPage In pages
            For Each Group As DevExpress.XtraBars.Ribbon.RibbonPageGroup In page.Groups
                If Group.Name = pGroupName Then
                    Me.Ribbon.SelectedPage = Group.Page
                End If
            Next
        Next
    End Sub


    ''' <summary>
    ''' The timer is created per call and not kept in a field; SetupTimerTick disables it on its
    ''' first tick, so SetupAutoUpdateComponent runs once per timer. Interval is in milliseconds.
    ''' </summary>
    Private Sub InitilizeAutoUpdateComponent()
        Dim timer As New Windows.Forms.Timer
        'This is a hack. Wait 15 seconds before updating to let Lanbetix open.
        timer.Interval = 15000
        AddHandler timer.Tick, AddressOf SetupTimerTick
        timer.Enabled = True
    End Sub

    ''' <summary>
    ''' The timer is disabled before setup starts. Setup can show a modal dialog whose message loop
    ''' keeps processing timer ticks, so leaving it enabled would start setup again.
    ''' </summary>
    Private Sub SetupTimerTick(ByVal sender As Object, ByVal e As EventArgs)
        Dim timer As Windows.Forms.Timer = CType(sender, Windows.Forms.Timer)
        timer.Enabled = False
        SetupAutoUpdateComponent()
    End Sub

    ''' <summary>
    ''' Runs on the UI thread and does nothing when no license key is set. Otherwise it seeds an
    ''' empty LatestProgramVersion with the running version, registers this machine's seat unless in
    ''' test mode, and gives the update component the seat list, the binaries connection string and
    ''' the download timeout. If the registry says an installation was started and the recorded
    ''' version differs from the running one, it reports a successful installation. It does not
    ''' clear the flag, and SetupAutoUpdateComponent resets it to "False", so this method has to run
    ''' before that setup to see it.
    ''' </summary>
    Private Sub CheckIsApplicationSuccessfullyInstalledBeforeLogin()
        If Me.InvokeRequired Then
            Me.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf Me.CheckIsApplicationSuccessfullyInstalledBeforeLogin))
        Else
            If Settings.Enterprise.LicenseKey.Trim = "" Then
                Exit Sub
            End If

            Dim LatestProgramVersionInDataBase As String = Settings.Enterprise.LatestProgramVersion
            If LatestProgramVersionInDataBase.Trim = "" Then
                Settings.Enterprise.LatestProgramVersion = My.Application.Info.Version.ToString
            End If
            If Not Settings.TestMode Then
                Settings.Enterprise.RegisterCustomerSeat(System.Environment.MachineName, Torritix.AppConfig.Utility.GetMacAddress.ToString)
            End If
            Dim seats As String = Settings.Enterprise.CurrentCustomerSeats
            Me.AutoUpdaterComponent.CustomerSeatsList = seats

            Dim dc As New Data.TorriTixBinaryClassesDataContext
            Me.AutoUpdaterComponent.SetBinariesConnection(dc.Connection.ConnectionString)
            Me.AutoUpdaterComponent.ApplicationDownloadTimeOutInMinutes = Settings.Enterprise.ApplicationDownloadTimeOutInMinutes

            ' Opened writable; OpenSubKey returns Nothing when the key does not exist, in which
            ' case the installation checks are skipped.
            Using key As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey(cRegistryKeyPath, True)
            If key IsNot Nothing Then
                If key.GetValue("InstallationIsStarted") IsNot Nothing Then
                    If key.GetValue("InstallationIsStarted").ToString = "True" Then
                        Dim versionWhichLauncehdInstallationInRegistry As String = key.GetValue("VersionWhichWasLauncheInstallation").ToString
                        Dim currentVersionInRUnningFileSystem As String = My.Application.Info.Version.ToString
                        If versionWhichLauncehdInstallationInRegistry = currentVersionInRUnningFileSystem Then
                            Exit Sub
                        Else
                            ' The component is marked successfully installed and the enterprise
                            ' setting is updated to the running version before the success report
                            ' is sent.
                            Me.AutoUpdaterComponent.SetSuccessfullyInstalled()
                            Dim latestProgramVersion As String = Settings.Enterprise.LatestProgramVersion
                            Settings.Enterprise.LatestProgramVersion = My.Application.Info.Version.ToString
                            Me.AutoUpdaterComponent.ReportSuccessfulInstallation()
                        End If
                    End If
                End If
            End If
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Runs on the UI thread. When the registry shows a started installation, the flag is first
    ''' reset to "False". If the recorded version still equals the running version, the user is
    ''' shown the failure dialog. When that dialog reports an error, the installer log is attached
    ''' to the failure report. It then runs one update check and starts periodic checking.
    ''' </summary>
    Private Sub SetupAutoUpdateComponent()
        If Me.InvokeRequired Then
            Me.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf Me.SetupAutoUpdateComponent))
        Else
            Using key As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey(cRegistryKeyPath, True)
            If key IsNot Nothing Then
                If key.GetValue("InstallationIsStarted") IsNot Nothing Then
                    If key.GetValue("InstallationIsStarted").ToString = "True" Then
                        ' Resetting the flag before the dialog appears means the failure dialog is
                        ' shown once per installation attempt, not on every later start.
                        key.SetValue("InstallationIsStarted", "False")
                        Dim versionWhichLauncehdInstallationInRegistry As String = key.GetValue("VersionWhichWasLauncheInstallation").ToString
                        Dim currentVersionInRUnningFileSystem As String = My.Application.Info.Version.ToString
                        If versionWhichLauncehdInstallationInRegistry = currentVersionInRUnningFileSystem Then
                            Dim frm As New InstallationFailure
                            frm.ShowDialog()
                            If frm.InstallationError = True Then
                                ' The log is read from the user's temp folder and deleted
                                ' afterwards, so a later failure report does not resend it; a
                                ' missing file gives an empty string.
                                Dim tmpFile As String = System.IO.Path.Combine(IO.Path.GetTempPath, "TorriTixInstall.log")
                                Dim curMsg As String = ""
                                If (IO.File.Exists(tmpFile)) Then
                                    curMsg = IO.File.ReadAllText(tmpFile)
                                    IO.File.Delete(tmpFile)
                                End If
                                Me.AutoUpdaterComponent.ReportInstallationFailure(frm.ErrorDescription, curMsg)
                            End If
                        End If
                    End If
                End If
            End If
            End Using

            ' An exception from the first check is only logged, so TestMode is still set and
            ' periodic checking still starts.
            Try
                Me.AutoUpdaterComponent.CheckForUpdate()
            Catch ex As Exception
                Me.AutoUpdaterException(ex)
            End Try

            ' TestMode is assigned after the first CheckForUpdate, so that first check runs with
            ' whatever TestMode the component held before.
            Me.AutoUpdaterComponent.TestMode = Settings.TestMode
            Me.AutoUpdaterComponent.StartUpdateChecking()
        End If
    End Sub

    ''' <summary>
    ''' The setting is a comma-separated machine list. Spaces are removed and everything is
    ''' upper-cased before an exact match against the machine name. Example: "pc1, Pc2" becomes PC1
    ''' and PC2, and machine "pc2" matches. A blank setting gives False.
    ''' </summary>
    Private Function IsDesignatedUpdateCoordinatorMachine() As Boolean
        If Settings.Enterprise.DesignatedUpdateCoordinators.Trim <> "" Then
            Dim updateCoordinators As List(Of String) = Settings.Enterprise.DesignatedUpdateCoordinators.Replace(" ", "").ToUpper.Split(",").ToList
            If updateCoordinators.Contains(System.Environment.MachineName.ToUpper) Then
                Return True
            End If
        Else
            Return False
        End If
        Return False
    End Function

    Private Sub NewVersionAvailable() Handles AutoUpdaterComponent.NewVersionAvailable
        If Me.InvokeRequired Then
            Me.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf Me.NewVersionAvailable))
        Else
            Try
                ' Only machines named in the coordinator list get the alert. Entries are
                ' lower-cased and split on commas without trimming, so an entry is matched only as
                ' written, spaces included. Any exception is discarded and no alert is shown.
                If (Settings.Enterprise.DesignatedUpdateCoordinators.ToLower.Split(",").Contains(My.Computer.Name.ToLower)) Then

                    ShowAlert(Me.AutoUpdaterComponent.VersionInfo, AlertTypeEnums.Informational, Me.AutoUpdaterComponent.InstallationOptionsDialog.GetType, 0, "")
                End If
            Catch e As Exception

            End Try
        End If
    End Sub


    ''' <summary>
    ''' Ignored entirely in test mode. Otherwise the modal message is shown first, and
    ''' InstallNewVersion is called only after the user closes it.
    ''' </summary>
    Private Sub NewVersionInstalled() Handles AutoUpdaterComponent.NewVersionInstalled
        If Not Settings.TestMode Then
            If Me.InvokeRequired Then
                Me.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf Me.NewVersionInstalled))
            Else
                XtraMessageBox.Show(StringsRes.ApplicationAndDatabaseIncompatible, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.AutoUpdaterComponent.InstallNewVersion()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only sets the wait cursor on the UI thread.
    ''' </summary>
    Private Sub StartInstallation() Handles AutoUpdaterComponent.InstallationStarted
        If Me.InvokeRequired Then
            Me.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf Me.StartInstallation))
        Else
            Me.Cursor = Cursors.WaitCursor
        End If
    End Sub
    ''' <summary>
    ''' Shows the upgrade-failed error, then runs the same close sequence as the component's
    ''' CloseApplication event.
    ''' </summary>
    Private Sub ReportInstallationFailureStopped() Handles AutoUpdaterComponent.ReportInstallationFailureStoped
        If Me.InvokeRequired Then
            Me.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf Me.ReportInstallationFailureStopped))
        Else
            XtraMessageBox.Show(StringsRes.DatabaseUpgradeFailed, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.CloseApplication()
        End If
    End Sub

    ''' <summary>
    ''' Creates a one-second timer that is not kept in a field and lowers Countdown on each tick.
    ''' </summary>
    Private Sub InitilizeShutdownTimer()
        Dim timer As New Windows.Forms.Timer
        timer.Interval = 1000
        AddHandler timer.Tick, AddressOf ShutdownTimerTick
        timer.Enabled = True
    End Sub
    Private Sub ShutdownTimerTick(ByVal sender As Object, ByVal e As EventArgs)
        ' Only the tick that brings Countdown to exactly zero can exit. Environment.Exit ends the
        ' process with code 1 when the form is still visible at that moment.
        Countdown -= 1
        If Countdown = 0 Then
            If Me.Visible Then
                Environment.Exit(1)
            End If
        End If

    End Sub

    ''' <summary>
    ''' The restarting and shutting-down flags are set, and the countdown timer is started, before
    ''' Close. If the form is still visible when the countdown reaches zero, the process is ended.
    ''' IsShuttingDown is True only while Close runs.
    ''' </summary>
    Private Sub CloseApplication() Handles AutoUpdaterComponent.CloseApplication
        Settings.ApplicationIsRestarting = True
        IsShuttingDown = True
        InitilizeShutdownTimer()
        Me.Close()
        IsShuttingDown = False
    End Sub


    ''' <summary>
    ''' Copies the component's last-check value into the enterprise settings;
    ''' ReloadLastUpdateChanged copies it the other way.
    ''' </summary>
    Private Sub LastUpdateChanged() Handles AutoUpdaterComponent.LastUpdateChanged
        If Me.InvokeRequired Then
            Me.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf Me.LastUpdateChanged))
        Else
            Dim equals As Boolean = Settings.Enterprise.LastUpdateCheck = Me.AutoUpdaterComponent.LastUpdateCheck
            Settings.Enterprise.LastUpdateCheck = Me.AutoUpdaterComponent.LastUpdateCheck
        End If
    End Sub
    Private Sub CheckIsNewVersionAvailable()
        If Not String.IsNullOrEmpty(Settings.Enterprise.LatestProgramVersion) Then
            Dim databaseVersion As System.Version = Nothing
            Dim latestProgramVersionString As String = Settings.Enterprise.LatestProgramVersion
            Dim currentVersion As System.Version = My.Application.Info.Version
            System.Version.TryParse(latestProgramVersionString, databaseVersion)

            If databaseVersion IsNot Nothing Then
                If databaseVersion > currentVersion Then
                    Try
                        ' The stored version string is passed to the component before the check,
                        ' and check failures are only logged.
                        Me.AutoUpdaterComponent.LatestProgramVersion = latestProgramVersionString
                        Me.AutoUpdaterComponent.CheckForUpdate()
                    Catch ex As Exception
                        Me.AutoUpdaterException(ex)
                    End Try
                End If
            End If
        End If
    End Sub

    Private Sub CheckForNewVersionHandler() Handles AutoUpdaterComponent.CheckForNewVersion
        Me.CheckIsNewVersionAvailable()
    End Sub

    ''' <summary>
    ''' Refreshes the component's last-check value from the enterprise settings, without switching
    ''' threads.
    ''' </summary>
    Private Sub ReloadLastUpdateChanged() Handles AutoUpdaterComponent.ReloadLastUpdateChanged
        Me.AutoUpdaterComponent.LastUpdateCheck = Settings.Enterprise.LastUpdateCheck
    End Sub

    ''' <summary>
    ''' Shows the download status items and resets the progress bar to 0 with an empty caption, so
    ''' values from an earlier download are cleared.
    ''' </summary>
    Public Sub DownloadingInProgress() Handles AutoUpdaterComponent.DownloadStarted
        If Me.InvokeRequired Then
            Me.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf Me.DownloadingInProgress))
        Else
            Me.BarStaticItemDownloadInProgress.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            BarEditItemDownloadProgress.EditValue = 0
            BarEditItemDownloadProgress.Caption = ""
            BarEditItemDownloadProgress.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        End If
    End Sub

    ''' <summary>
    ''' Updates the progress controls directly without Invoke, so it expects the event on the UI
    ''' thread. The error text fills the caption format and becomes the hint on both items.
    ''' </summary>
    Public Sub DownloadFailed(ByVal pError As String) Handles AutoUpdaterComponent.DownloadFailed

        BarEditItemDownloadProgress.Caption = String.Format(StringsRes.DownloadFailed, pError)
        BarEditItemDownloadProgress.Hint = pError
        BarStaticItemDownloadInProgress.Hint = pError
        BarEditItemDownloadProgress.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
    End Sub

    ''' <summary>
    ''' Writes the percent straight into the progress editor; like DownloadFailed it does not switch
    ''' threads.
    ''' </summary>
    Private Sub DownloadProgressChanged(ByVal vPercent As Integer) Handles AutoUpdaterComponent.DownloadProgressChanged

        BarEditItemDownloadProgress.EditValue = vPercent

    End Sub

    ''' <summary>
    ''' Hides both download items on the UI thread; the caption and hints from a failure are left as
    ''' they were.
    ''' </summary>
    Public Sub DownloadingFinished() Handles AutoUpdaterComponent.DownloadFinished
        If Me.InvokeRequired Then
            Me.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf Me.DownloadingFinished))
        Else
            Me.BarStaticItemDownloadInProgress.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            BarEditItemDownloadProgress.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End If
    End Sub

    ''' <summary>
    ''' Writes the exception to the error log with the current user's id and name.
    ''' SetupAutoUpdateComponent and CheckIsNewVersionAvailable also call it directly for failures
    ''' they catch.
    ''' </summary>
    Private Sub AutoUpdaterException(ByVal exc As System.Exception) Handles AutoUpdaterComponent.UpdateException
        Torritix.Logging.Error.WriteToErrorLog(Torritix.Security.User.UserId, Torritix.Security.User.UserName, exc.StackTrace, "AutoUpdater Exception: " & exc.Message)
    End Sub

    ''' <summary>
    ''' This handler and the similar ones below each show one modal information message from
    ''' StringsRes and do not switch threads.
    ''' </summary>
    Private Sub AutoUpdaterNoNewVersionAvailable() Handles AutoUpdaterComponent.NoNewVersionAvailable
        XtraMessageBox.Show(StringsRes.NoDatabaseUpgradeAvailable, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub AutoUpdaterApplicationRevisionIsAvailableForDownload() Handles AutoUpdaterComponent.ApplicationRevisionIsAvailableForDownload
        XtraMessageBox.Show(StringsRes.RevisionAvailable, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub AutoUpdaterApplicationRevisionIsReadyForInstallation() Handles AutoUpdaterComponent.ApplicationRevisionIsReadyForInstallation
        XtraMessageBox.Show(StringsRes.RevisionIsReady, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub


    Private Sub AutoUpdaterApplicationRevisionRestartIsReacquiredToIncorporatePatch() Handles AutoUpdaterComponent.ApplicationRevisionRestartIsReacquiredToIncorporatePatch
        XtraMessageBox.Show(StringsRes.RevisionInstallationOptionsRestartToIncorporate, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub


    Private Sub AutoUpdaterApplicationRevisionRestartIsReacquiredToInstallPatch() Handles AutoUpdaterComponent.ApplicationRevisionRestartIsReacquiredToInstallPatch
        XtraMessageBox.Show(StringsRes.RevisionRestart, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub AutoUpdaterApplicationRevisionMachineRestartIsReacquiredToInstallPatch() Handles AutoUpdaterComponent.ApplicationRevisionMachineRestartIsReacquiredToInstallPatch
        XtraMessageBox.Show(StringsRes.RevisionMachineRestart, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Forwards to ShowRevisionInstallationOptionsDialog, which handles the thread switch itself.
    ''' </summary>
    Private Sub AutoUpdaterApplicationRevisionShowInstallationOptionDialog(ByVal pType As Torritix.AutoUpdater.RevisionInstallationOptions.InstallationOptionType, ByVal pStartRestartTimer As Boolean) Handles AutoUpdaterComponent.ApplicationRevisionShowInstallationOptionDialog
        Me.ShowRevisionInstallationOptionsDialog(pType, pStartRestartTimer)

    End Sub

    Private Sub AutoUpdaterApplicationRevisionRestartLanbetix() Handles AutoUpdaterComponent.ApplicationRevisionRestartLanbetix
        Me.RestartApplication()
    End Sub


    Private Sub AutoUpdaterApplicationRevisionShowInstallationMessageWarning() Handles AutoUpdaterComponent.ApplicationRevisionShowInstallationMessageWarning
        XtraMessageBox.Show(StringsRes.RevisionInstallationDialogMessage, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Steps run in order: restarting flag, smart card detach, shutdown flag, log-out, restart. An
    ''' exception at any step skips the rest and is discarded.
    ''' </summary>
    Private Sub RestartApplication()
        Try
            Settings.ApplicationIsRestarting = True
            Torritix.Security.UI.SmartCardAccess.DetachSmartCard()
            IsShuttingDown = True
            MainHandler.LogOut(False)
            RestartLanbetix()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A delegate with the two parameters is needed because MethodInvoker takes no arguments.
    ''' </summary>
    Private Delegate Sub ShowRevisionInstallationOptionsDialogDelegate(ByVal pType As Torritix.AutoUpdater.RevisionInstallationOptions.InstallationOptionType, ByVal pStartRestartTimer As Boolean)
    ''' <summary>
    ''' Uses BeginInvoke, so a caller on a background thread does not wait for the modal dialog.
    ''' Once the dialog closes, the form with the user's choice goes back to the component.
    ''' </summary>
    Public Sub ShowRevisionInstallationOptionsDialog(ByVal pType As Torritix.AutoUpdater.RevisionInstallationOptions.InstallationOptionType, ByVal pStartRestartTimer As Boolean)
        If Me.InvokeRequired Then
            BeginInvoke(New ShowRevisionInstallationOptionsDialogDelegate(AddressOf ShowRevisionInstallationOptionsDialog), New Object() {pType, pStartRestartTimer})
        Else


            Dim frm As New Torritix.AutoUpdater.RevisionInstallationOptions
            frm.InstallationType = pType
            frm.StartRestartTimer = pStartRestartTimer
            frm.ShowDialog()
            Me.AutoUpdaterComponent.HandleRevisionInstallationOptions(frm)

        End If
    End Sub

    ''' <summary>
    ''' Copies the current license key into the component before every manual check, so a changed
    ''' key is used.
    ''' </summary>
    Public Sub CheckForUpdateManually()
        Me.AutoUpdaterComponent.LicenseKey = Settings.Enterprise.LicenseKey
        Me.AutoUpdaterComponent.CheckForUpdateManually()
    End Sub

    ''' <summary>
    ''' The version is put into the message text; any exception from showing it is discarded.
    ''' </summary>
    Private Sub NewUpdateMessage(ByVal Version As String) Handles AutoUpdaterComponent.UpdateAvailableMessage
        Try
            XtraMessageBox.Show(String.Format(StringsRes.DatabaseUpdateUnderWay, Version), My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows the auto-closing notice, then runs the same close sequence as CloseApplication but
    ''' without starting the shutdown countdown.
    ''' </summary>
    Private Sub UpgradeStartedMessage() Handles AutoUpdaterComponent.InstallationAlreadyStarted
        AutoClosingMessageBox.Show(StringsRes.ApplicationUpdateAvailable, "Application Update", 15000)
        Settings.ApplicationIsRestarting = True
        IsShuttingDown = True
        Me.Close()
        IsShuttingDown = False
    End Sub

    ''' <summary>
    ''' Set on the first F12 press and cleared on the second.
    ''' </summary>
    Public Property SpeedLoginActivated As Boolean Implements IMainForm.SpeedLoginActivated

    ''' <summary>
    ''' Works only when speed login is enabled and only for F12. The first press marks speed login
    ''' as active. If a user is logged in, the user is logged out and then either the application
    ''' restarts, when the clinic setting asks for it, or the login runs again. Without a logged-in
    ''' user it only shows the login. A second press shows the login and clears the mark.
    ''' </summary>
    Private Sub Main_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If Settings.Enterprise.IsUsingSpeedLogin Then
            If e.KeyCode = Keys.F12 Then
                If Not Me.SpeedLoginActivated Then

                    Me.SpeedLoginActivated = True
                    If Torritix.Security.User.UserId <> 0 Then
                        IsShuttingDown = True
                        Dim smartcardLogin As Boolean = Torritix.Security.User.UserLoggedInBySmartCard
                        Dim shouldLockWorkstation As Boolean = False

                        ' The lock question is asked only with Windows authentication, an LDAP
                        ' user and a login not made by smart card; answering Yes locks the
                        ' workstation after the new login call.
                        If IsUsingWindowsAuthentication(Nothing) AndAlso Torritix.Security.User.IsLdapUse <> 0 Then
                            If Not smartcardLogin Then
                                If XtraMessageBox.Show(StringsRes.LockWorkstationConfirm, StringsRes.Logout, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                                    shouldLockWorkstation = True
                                End If
                            End If
                        End If

                        MainHandler.LogOut(True)


                        ' The restart branch keeps IsShuttingDown set. The other branch clears it
                        ' before logging in again, because the form stays open.
                        If Settings.Clinic.RestartApplicationOnLogout Then
                            Settings.ApplicationIsRestarting = True
                            Torritix.Security.UI.SmartCardAccess.DetachSmartCard()
                            IsShuttingDown = True
                            RestartLanbetix()
                        Else
                            IsShuttingDown = False
                            MainHandler.Login(False)
                            If shouldLockWorkstation Then
                                LockWorkStation()
                            End If
                        End If
                    Else
                        MainHandler.Login(False)
                    End If

                Else
                    MainHandler.Login(False)
                    Me.SpeedLoginActivated = False
                End If


            End If
        End If
    End Sub


    Private Sub Main_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged

    End Sub
End Class
