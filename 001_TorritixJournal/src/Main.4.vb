' Runs the main window's startup sequence and a background accounting export. When the window is
' shown, it checks the installation and may open the login. RunSplashOperations drives the startup
' steps in a fixed order, keeping the splash screen's task title current throughout: database
' upgrades with a restore-and-reconnect recovery path, update settings, rules and skin, the
' license check, assembly preloading, Chromium setup, version display, the country code and the
' stored version number. The export runs as a BackgroundWorker: its DoWork runs each active
' automated definition whose time window is open and that has not run today, and
' RunWorkerCompleted hides the notice that DoWork showed.
Imports Torritix.Common.Bll
Imports Torritix.Common.DevTypes
Imports Torritix.Common.BE
Imports Torritix.Data
Imports Torritix.PointOfSale
Imports Torritix.Data.TorriTixDataContext
Imports Torritix.Data.DataCache
Imports Torritix.Common.Resources
Imports Torritix.AuditLogging
Imports System.Threading.Tasks
Imports System.Windows.Forms.Form
Imports System.Reflection
Imports System.Threading
Imports Torritix.Sql
Imports Torritix.DBUpgradeSMO
Imports Torritix.PointOfSale.Export
Imports Torritix.AppConfig
Imports CommonBll
Imports Torritix.Security.UI
Imports Lanbetix.Exporter
Imports Lanbetix.Macro
Imports Microsoft.Win32
Imports Torritix.Binaries
Imports Torritix.AutoUpdater.AutoUpdater
Imports Torritix.Common.Bll.AppResources
Imports Torritix.Utility
Imports Torritix.ProductSegmentation
Imports DevExpress.XtraBars
Imports CefSharp
Imports CefSharp.WinForms
Imports Torritix.Sql.Upgrade
Imports Torritix.SupportClient
Imports System.Linq.Expressions

Partial Public Class Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements iMDIParent, iMenuProvider, IMessageFilter


#Region "Worker pattern"

    ''' <summary>
    ''' Registry subkey under HKEY_CURRENT_USER that holds the InstallationIsStarted flag read by
    ''' the database upgrade recovery path in DoDatabaseUpgrades.
    ''' </summary>
    Private Const cRegistryKeyPath As String = "Software\TorriTix\Clinic"

#End Region

#Region "Public Methods Specifically called from other Assemblies"

    ''' <summary>
    ''' Runs on the worker thread. For each automated "AccountExport" definition, it decides whether
    ''' the definition is due and then validates and exports the range from the last day of the
    ''' previous month up to today. After a successful export it stamps ExportDateRun with the
    ''' current time and saves the settings, which limits each definition to one run per calendar
    ''' day.
    ''' </summary>
    Private Sub BackgroundWorkerExport_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Dim exporter = Factory.Instance.GetExporter
        Dim DefinitionService = Factory.Instance.GetExportDefinitionService
        ' The lock date is read once and passed to every definition's row selection, validation
        ' and export below.
        Dim accountLockDate = DefinitionService.GetAccountingLockDate()
        Dim ListOfDefinitions = DefinitionService.GetAutomatedExportDefinitions("AccountExport")
        If ListOfDefinitions IsNot Nothing AndAlso ListOfDefinitions.Count > 0 Then
            For Each Item In ListOfDefinitions
                If Item IsNot Nothing Then
                    ' The exporter instance is shared across definitions, so its ExportDefinition
                    ' must be set before the settings for that definition are read from it.
                    exporter.ExportDefinition = Item
                    Dim settings = DefinitionService.GetAccountSetting(Security.User.AccountClientId, exporter.ExportDefinition)
                    Dim automated = DefinitionService.GetAutomatedExportSettings(Security.User.AccountClientId, exporter.ExportDefinition)
                    Dim min As DateTime
                    If automated.ExportActive = ExportActive.Inaktiv Then
                        Continue For
                    End If
                    ' A definition whose last run was stamped today is skipped. This relies on
                    ' ExportDateRun being a string that CDate can parse back, as written further
                    ' down.
                    If CDate(automated.ExportDateRun).Date = Date.Now.Date Then
                        Continue For
                    End If
                    Dim exporttimes = automated.ExportTimes
                    Dim running As Boolean = False
                    ' With no configured time windows, the definition is due at any time of day.
                    If exporttimes.Count = 0 Then
                        running = True
                    Else
                        ' The definition is due if the current time lies strictly inside any
                        ' window. For example, with a window from 08:00 to 17:00, a check at 12:30
                        ' sets running, while a check at exactly 08:00 does not. An entry that
                        ' cannot be converted to a date also marks the definition as due.
                        For i = 0 To exporttimes.Count - 1
                            Try
                                Dim min1 = CType(exporttimes(i).Item1, Date).TimeOfDay
                                Dim max1 = CType(exporttimes(i).Item2, Date).TimeOfDay
                                If min1 < Date.Now.TimeOfDay AndAlso max1 > Date.Now.TimeOfDay Then
                                    running = True
                                End If
                            Catch ex As Exception
                                running = True
                            End Try
                        Next
                    End If
                    If running Then
                        ' Builds the start of the range: the first day of the current month at
                        ' midnight, minus one day. A run on the 15th therefore uses the last day
                        ' of the previous month as min and today at midnight as max.
                        min = Date.Now
                        min = New Date(min.Year, min.Month, 1)
                        min = min.AddDays(-1)
                        Dim max As Date = Date.Now.Date
                        If max > min Then
                            ' The ribbon notice belongs to the UI thread, so it is marshalled
                            ' through Invoke from this worker thread.
                            Me.Invoke(New MethodInvoker(Sub() Me.BarStaticItemExportingNotice.Visibility = BarItemVisibility.Always))
                            ' The call order matters: the automated rows are set first, then the
                            ' validation query runs, and only then is the export produced. All
                            ' three calls use the same lock date and range.
                            exporter.SetAutomatedRows(automated, accountLockDate, min, max)
                            exporter.ExecuteValidationQueryAutomated(accountLockDate, min, max)
                            Dim data = exporter.AutomatedExport(automated, settings, accountLockDate, min, max, exporter.ExportDefinition.col_ID)
                            ' The run stamp is only written after AutomatedExport returns. An
                            ' exception before this point leaves the definition due again on the
                            ' next run.
                            automated.ExportDateRun = Date.Now.ToString()
                            DefinitionService.UpdateAutomatedSettings(automated, Security.User.AccountClientId, exporter.ExportDefinition.col_ID)
                        End If
                    End If
                End If
            Next
        End If


    End Sub

    ''' <summary>
    ''' Raised after DoWork finishes, even when it fails, so the exporting notice is hidden
    ''' whichever way the export ended.
    ''' </summary>
    Private Sub BackgroundWorkerExport_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Me.BarStaticItemExportingNotice.Visibility = BarItemVisibility.Never
    End Sub

#End Region

#Region "Main_Shown"

    ''' <summary>
    ''' Runs when the main window is first displayed. It verifies the installation, clears the
    ''' revision-installed flag and checks for a failed patch before any login happens. Exceptions
    ''' from these steps are caught here, so the window stays open.
    ''' </summary>
    Private Sub Main_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            Me.Activate()

            CheckIsApplicationSuccessfullyInstalledBeforeLogin()
            SetIsRevisionInstalled(False)
            CheckForPosiblePatchFailure()

            ' The login button is clicked unless Windows authentication is in use and IsLdapUse is
            ' nonzero. Only that combination skips the explicit login.
            If Security.Authentication.Login.IsUsingWindowsAuthentication(Nothing) = False OrElse Security.User.IsLdapUse = 0 Then
                Me.BarButtonItemLoginLogOut.PerformClick()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The order is significant. The updater is bound to this form before the database upgrades,
    ''' because the recovery path in DoDatabaseUpgrades uses it. The enterprise settings are
    ''' deserialized before the updater properties are copied from them, and the license mode is set
    ''' before preloading. AllowShowDisplay is only set once every earlier step has returned.
    ''' </summary>
    Private Sub RunSplashOperations()

        Me.AutoUpdaterComponent.Control = Me
        Dim appName As String = My.Application.Info.ProductName
        Me.AutoUpdaterComponent.ApplicationName = appName

        DoDatabaseUpgrades()

        ' The deserialize flag prevents the enterprise settings from being parsed again when they
        ' are already loaded.
        If appConfig.Settings.EnterpriseDataDeserialized = False Then
            appConfig.Settings.Enterprise.DeserializeSettings(True)
        End If

        Me.AutoUpdaterComponent.LicenseKey = appConfig.Settings.Enterprise.LicenseKey
        Me.AutoUpdaterComponent.LatestProgramVersion = appConfig.Settings.Enterprise.LatestProgramVersion
        Me.AutoUpdaterComponent.UpdatesInterval_Hours = appConfig.Settings.Enterprise.UpdatesInterval_Hours
        Me.AutoUpdaterComponent.UpdateIntervalForInstalledVersionInMinutes = appConfig.Settings.Enterprise.UpdatesIntervalNewVersionInDB_Minute
        Me.AutoUpdaterComponent.DesignatedUpdateCoordinators = appConfig.Settings.Enterprise.DesignatedUpdateCoordinators

        FormExtensions.FlickerFreeIsActivated = appConfig.Settings.Clinic.FlickerStopActivated

        Startup()

        DevExpress.XtraSplashScreen.SplashScreenManager.Default.SendCommand(SplashScreen1.SplashScreenCommand.UpdateTaskTitle, My.Resources.SplashMsgCheckLicense & "...")
        LicenseCheckAndProgramModus(False)

        Preload()

        DisplayVersionData()

        AllowShowDisplay = True

        SetCountryCode()

        SetVersionNumberIfGreater()

    End Sub

    ''' <summary>
    ''' Overwrites the stored latest program version with the running assembly's version when the
    ''' comparison returns True. A result of False or Nothing leaves the stored value unchanged.
    ''' </summary>
    Private Sub SetVersionNumberIfGreater()

        Dim LessEquals = appConfig.Settings.CompareSystemVersionToAppVersion(appConfig.Settings.Enterprise.LatestProgramVersion)

        If LessEquals.HasValue Then
            If LessEquals = True Then
                appConfig.Settings.Enterprise.LatestProgramVersion = My.Application.Info.Version.ToString()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts from the current thread culture's two-letter language name. It then overrides that
    ''' with the CountryCode element of the settings XML in the newest tbl_ApplicationSettings row,
    ''' which is the highest col_ID. The result is persisted to the user settings.
    ''' </summary>
    Private Sub SetCountryCode()
        Dim countryCode = Thread.CurrentThread.CurrentCulture.TwoLetterISOLanguageName
        Dim connectionString = CType(My.Settings("TorriTix_ClinicConnectionString"), String)
        Using conn = New SqlClient.SqlConnection(connectionString)
        ' The XML value is read as NVARCHAR(2), so at most two characters come back. A missing
        ' element yields NULL, which keeps the culture default.
        Dim sql = "SELECT TOP (1) col_SettingsDefinition.value('(/Properties/CountryCode)[1]', 'NVARCHAR(2)') FROM dbo.tbl_ApplicationSettings ORDER BY col_ID DESC"
        Using cmd = New SqlClient.SqlCommand
        cmd.CommandType = CommandType.Text
        cmd.Connection = conn
        cmd.CommandText = sql
        conn.Open()
        Dim var = cmd.ExecuteScalar()
        If var IsNot Nothing AndAlso Not IsDBNull(var) Then
            countryCode = CType(var, String)
        End If
        conn.Close()
        End Using
        End Using

        My.Settings.Country = countryCode
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Runs the schema upgrade when the upgrader reports it is needed, sending progress to the
    ''' splash screen and reporting the result through the handlers below. A failure to start is
    ''' shown in a message box. The 2-second pause at the end always blocks the calling thread,
    ''' whether or not an upgrade ran.
    ''' </summary>
    Private Sub CheckForUpdates()

        DevExpress.XtraSplashScreen.SplashScreenManager.Default.SendCommand(SplashScreen1.SplashScreenCommand.UpdateTaskTitle, "Checking for updates...")

        Dim upgrade As New DBUpgradeSMO.DBUpgrade(AppConfig.Database.ExistingConnectionString)

        If upgrade.isUpgradeNeeded Then

            ' The handlers are attached before StartUpgradeProcess, so progress and completion
            ' events raised during the call are not missed.
            AddHandler upgrade.UpgradePercentChange, AddressOf DBUpgradeProgressChanges


            AddHandler upgrade.UpgradeCompleted, AddressOf DBUpgradeComplete

            Try
                upgrade.StartUpgradeProcess()
            Catch ex As Exception

                DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If

        System.Threading.Thread.Sleep(2000)

    End Sub


    Private Sub DBUpgradeProgressChanges(ByVal sender As Object, ByVal e As UpgradePercentEventArgs)
        DevExpress.XtraSplashScreen.SplashScreenManager.Default.SendCommand(SplashScreen1.SplashScreenCommand.UpdateTaskTitle, "Upgrade process: " & e.UpgradeStep)
    End Sub

    ''' <summary>
    ''' Only a failed upgrade produces a message, which shows the failed step followed by the inner
    ''' exception.
    ''' </summary>
    Private Sub DBUpgradeComplete(ByVal sender As Object, ByVal e As UpgradeCompletedEventArgs)
        If Not e.Successfull Then
            System.Windows.Forms.MessageBox.Show(e.FailedUpgradeStep & vbNewLine & e.InnerException, "Error upgrading")
        End If
    End Sub

#End Region

#Region "Preload"

    ''' <summary>
    ''' The TestMode setting chooses which connection set is configured. Both branches then validate
    ''' the connections and may fall into the manual connection prompt.
    ''' </summary>
    Private Sub SetConnection()

        If AppConfig.Settings.TestMode Then
            SetTestConnection()
        Else
            SetFullConnection()
        End If
    End Sub

    Private Sub SetTestConnection()

        ConfigureConnections.SetTestConnection()
        TestConnections()

        If DevExpress.XtraSplashScreen.SplashScreenManager.Default IsNot Nothing Then
            DevExpress.XtraSplashScreen.SplashScreenManager.Default.SendCommand(SplashScreen1.SplashScreenCommand.UpdateTaskTitle, My.Resources.SplashMsgTestConnectionValid)
        End If

    End Sub

    Private Sub SetFullConnection()

        ConfigureConnections.SetFullConnection()
        TestConnections()

        If DevExpress.XtraSplashScreen.SplashScreenManager.Default IsNot Nothing Then
            DevExpress.XtraSplashScreen.SplashScreenManager.Default.SendCommand(SplashScreen1.SplashScreenCommand.UpdateTaskTitle, My.Resources.SplashMsgFullConnectionValid)
        End If

    End Sub

    ''' <summary>
    ''' A connection check that returns False and one that throws both go to the same recovery. Only
    ''' the exception case passes a message to show the user.
    ''' </summary>
    Private Sub TestConnections()
        Try
            If Not ConfigureConnections.CheckCurrentConnections() Then
                HandleFailedConnection()
            End If
        Catch ex As Exception
            HandleFailedConnection(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Tells the user about the failure on the splash screen with two 3-second pauses, then closes
    ''' the splash so the connection dialog can be used. A successful prompt reopens the splash for
    ''' the remaining startup steps. A failed prompt shows a shutdown message and closes the main
    ''' form.
    ''' </summary>
    Private Sub HandleFailedConnection(Optional ByVal pGiveErrorMessage As String = Nothing)
        My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Exclamation)

        If DevExpress.XtraSplashScreen.SplashScreenManager.Default IsNot Nothing Then
            DevExpress.XtraSplashScreen.SplashScreenManager.Default.SendCommand(SplashScreen1.SplashScreenCommand.UpdateTaskTitle, My.Resources.SplashMsgConnectionFailed)
            Thread.Sleep(3000)
            DevExpress.XtraSplashScreen.SplashScreenManager.Default.SendCommand(SplashScreen1.SplashScreenCommand.UpdateTaskTitle, My.Resources.SplashMsgStartingManualConnectionConfiguration & "...")
            Thread.Sleep(3000)
            DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm(False)
        End If

        If pGiveErrorMessage IsNot Nothing Then
            DevExpress.XtraEditors.XtraMessageBox.Show(pGiveErrorMessage, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ' Success reopens the splash screen because it was closed above whenever one existed, and
        ' the later startup steps send commands to SplashScreenManager.Default.
        If ConfigureConnections.PromptForConnectionSucceeded() Then
            DevExpress.XtraSplashScreen.SplashScreenManager.ShowForm(GetType(SplashScreen1), False, False)
        Else
            DevExpress.XtraEditors.XtraMessageBox.Show(My.Resources.DatabaseConnectionFailedAndShutdown)
            Me.Close()
        End If
    End Sub

#Region "DB Upgrade"

    ''' <summary>
    ''' Upgrades the databases with tasks created on the current synchronization context. The splash
    ''' screen follows each task's description, and the splash is closed on each task's custom
    ''' event. On failure the user is told, the application may be restored from backup, and the
    ''' user is asked for a connection again.
    ''' </summary>
    Private Sub DoDatabaseUpgrades()
        If DevExpress.XtraSplashScreen.SplashScreenManager.Default IsNot Nothing Then
            DevExpress.XtraSplashScreen.SplashScreenManager.Default.SendCommand(SplashScreen1.SplashScreenCommand.UpdateTaskTitle, My.Resources.SplashMsgApplyingDatabaseUpdates & "...")
        End If
        Try
            ' The three databases are upgraded in sequence: CommonJournal, then VetTypes, then
            ' TorriTixTypes. An exception in one skips the remaining upgrades and goes to the
            ' recovery path.
            Dim CommonDataBaseUpgradeTask = New UpgradeCommonJournalDatabaseTask(SynchronizationContext.Current, Torritix.Common.DevTypes.Database.CommonJournal, ApplicationType.Clinic)
            AddHandler CommonDataBaseUpgradeTask.TaskDescriptionChanged, AddressOf UpdateSplashScreen
            AddHandler CommonDataBaseUpgradeTask.CustomTaskEvent, AddressOf CustomTask
            CommonDataBaseUpgradeTask.Start()

            Dim VetTypesUpgradeTask = New UpgradeCommonJournalDatabaseTask(SynchronizationContext.Current, Torritix.Common.DevTypes.Database.VetTypes, ApplicationType.Clinic)
            AddHandler VetTypesUpgradeTask.TaskDescriptionChanged, AddressOf UpdateSplashScreen
            AddHandler VetTypesUpgradeTask.CustomTaskEvent, AddressOf CustomTask
            VetTypesUpgradeTask.Start()


            Dim DataBaseUpgradeTask = New UpgradeCommonJournalDatabaseTask(SynchronizationContext.Current, Torritix.Common.DevTypes.Database.TorriTixTypes, ApplicationType.Clinic)
            AddHandler DataBaseUpgradeTask.TaskDescriptionChanged, AddressOf UpdateSplashScreen
            AddHandler DataBaseUpgradeTask.CustomTaskEvent, AddressOf CustomTask
            DataBaseUpgradeTask.Start()

        Catch ex As Exception

            My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Exclamation)

            Try
                DevExpress.XtraSplashScreen.SplashScreenManager.Default.SendCommand(SplashScreen1.SplashScreenCommand.UpdateTaskTitle,
                        My.Resources.SplashMsgUpgradeFailed)
            Catch exc As Exception
            End Try

            Thread.Sleep(3000)
            Dim regEntry As RegistryKey
            ' The key is opened writable because the flag is reset below. If the key does not
            ' exist, OpenSubKey returns Nothing, and both the restore and the Using disposal are
            ' skipped.
            regEntry = My.Computer.Registry.CurrentUser.OpenSubKey(cRegistryKeyPath, True)
            Using regEntry
            If Not regEntry Is Nothing Then
                If regEntry.GetValue("InstallationIsStarted") IsNot Nothing Then
                    ' The restore only happens when an installation was marked as started. The
                    ' flag is reset to "False" before the restore, so a later start with the same
                    ' failure does not find it set.
                    If regEntry.GetValue("InstallationIsStarted").ToString = "True" Then
                        regEntry.SetValue("InstallationIsStarted", "False")
                        DevExpress.XtraEditors.XtraMessageBox.Show("An error occurred while upgrading the database! Application will be restored. Please do not interrupt restoring process!", My.Resources.SplashMsgErrorUpgradingDatabase, MessageBoxButtons.OK, MessageBoxIcon.Error)

                        Dim binariesContext As New TorriTixBinaryClassesDataContext

                        ' These are the same updater settings that RunSplashOperations assigns
                        ' after the upgrades; they are repeated here because that assignment has
                        ' not yet happened when the upgrade fails. The binaries connection must be
                        ' set before the failure is reported and the backup is restored.
                        Me.AutoUpdaterComponent.LicenseKey = appConfig.Settings.Enterprise.LicenseKey
                        Me.AutoUpdaterComponent.LatestProgramVersion = appConfig.Settings.Enterprise.LatestProgramVersion
                        Me.AutoUpdaterComponent.UpdatesInterval_Hours = appConfig.Settings.Enterprise.UpdatesInterval_Hours
                        Me.AutoUpdaterComponent.UpdateIntervalForInstalledVersionInMinutes = appConfig.Settings.Enterprise.UpdatesIntervalNewVersionInDB_Minute
                        Me.AutoUpdaterComponent.DesignatedUpdateCoordinators = appConfig.Settings.Enterprise.DesignatedUpdateCoordinators
                        Me.AutoUpdaterComponent.SetBinariesConnection(binariesContext.Connection.ConnectionString)
                        ' The failure report is only sent when a license key is configured. An
                        ' empty key skips reporting but still restores the backup.
                        If Not appConfig.Settings.Enterprise.LicenseKey = "" Then
                            Me.AutoUpdaterComponent.ReportInstallationFailure("Database Upgrade Failed", ex.ToString())
                        End If

                        Me.AutoUpdaterComponent.RestoreApplicationBackup()
                    End If

                End If
            End If
            End Using

            If DevExpress.XtraSplashScreen.SplashScreenManager.Default IsNot Nothing Then
                DevExpress.XtraSplashScreen.SplashScreenManager.Default.SendCommand(SplashScreen1.SplashScreenCommand.UpdateTaskTitle, My.Resources.SplashMsgStartingManualConnectionConfiguration & "...")
            End If
            Thread.Sleep(3000)

            DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm(False)
            ' Inner exception text is broken onto separate lines after each ". " and ", " so long
            ' messages fit the dialog. For example, an inner message "Login failed. Server x, db
            ' y" is shown as three lines, after a colon and a blank line.
            Dim innerExceptionMessage As String = String.Empty
            If ex.InnerException IsNot Nothing Then
                innerExceptionMessage = ":" & vbCrLf & vbCrLf & ex.InnerException.Message.Replace(". ", ". " & vbCrLf).Replace(", ", ", " & vbCrLf)
            End If

            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message & innerExceptionMessage, My.Resources.SplashMsgErrorUpgradingDatabase, MessageBoxButtons.OK, MessageBoxIcon.Error)

            ' The prompt's result is ignored here, so startup continues in RunSplashOperations
            ' whether or not a new connection was chosen.
            Call ConfigureConnections.PromptForConnectionSucceeded()

        End Try

    End Sub


    ''' <summary>
    ''' Reopens the splash screen if it was closed, for example by CustomTask, before showing the
    ''' new task description, so SendCommand always has a Default instance to target.
    ''' </summary>
    Private Sub UpdateSplashScreen(sender As Object, e As TaskDescriptionChangedEventArgs)
        If DevExpress.XtraSplashScreen.SplashScreenManager.Default Is Nothing Then
            DevExpress.XtraSplashScreen.SplashScreenManager.ShowForm(GetType(SplashScreen1), False, False)
        End If
        DevExpress.XtraSplashScreen.SplashScreenManager.Default.SendCommand(SplashScreen1.SplashScreenCommand.UpdateTaskTitle, e.TaskDescription)
    End Sub

    ''' <summary>
    ''' Closes the splash screen whenever a task raises its custom event. The next description
    ''' change reopens it through UpdateSplashScreen.
    ''' </summary>
    Private Sub CustomTask(sender As Object, e As CustomTaskEventEventArgs)
        DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm(False)
    End Sub

#End Region

    Private Sub ForceLoadAll(pAssembly As Assembly)
        ForceLoadAll(pAssembly, New HashSet(Of Assembly))
    End Sub

    ''' <summary>
    ''' Walks the reference graph depth first and loads each assembly. The shared HashSet records
    ''' visited assemblies: Add returns False for a repeat, which ends that branch, so cycles and
    ''' shared references are loaded only once.
    ''' </summary>
    Private Sub ForceLoadAll(pAssembly As Assembly, pLoadedAssemblies As HashSet(Of Assembly))
        Dim placedBefore = Not pLoadedAssemblies.Add(pAssembly)
        If placedBefore Then
            Return
        End If

        Dim namesOfReferencedAssemblies = pAssembly.GetReferencedAssemblies()
        For Each name As AssemblyName In namesOfReferencedAssemblies
            Dim referencedAssembly As Assembly = Nothing
            referencedAssembly = Assembly.Load(name)

            ' Assemblies from the Global Assembly Cache are loaded, but their own references are
            ' not followed.
            If referencedAssembly.GlobalAssemblyCache Then
            Else
                ForceLoadAll(referencedAssembly, pLoadedAssemblies)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Preloading of the assemblies and their references runs on a thread-pool task that is not
    ''' awaited, so startup continues while it works. The first open HelpForm child, if any, is
    ''' bound to the product, version, UI language and form name. Chromium is configured only if it
    ''' has not been initialized in this process.
    ''' </summary>
    Private Sub Preload()
        DevExpress.XtraSplashScreen.SplashScreenManager.Default.SendCommand(SplashScreen1.SplashScreenCommand.UpdateTaskTitle, My.Resources.SplashMsgPreloading & "...")
        Tasks.Task.Factory.StartNew(
            Sub()
                'Preload various DevExpress assemblies
                'Load: DevExpress.Images.v17.1, DevExpress.Pdf.v17.1.Core, DevExpress.RichEdit.v17.1.Core, DevExpress.Spreadsheet.v17.1.Core, DevExpress.XtraCharts.v17.1.Wizard, DevExpress.XtraSpreadsheet.v17.1
                ForceLoadAll(Assembly.Load("DevExpress.Images.v17.1"))
                ForceLoadAll(Assembly.Load("DevExpress.Pdf.v17.1.Core"))
                ForceLoadAll(Assembly.Load("DevExpress.RichEdit.v17.1.Core"))
                ForceLoadAll(Assembly.Load("DevExpress.Spreadsheet.v17.1.Core"))
                ForceLoadAll(Assembly.Load("DevExpress.XtraCharts.v17.1.Wizard"))
                ForceLoadAll(Assembly.Load("DevExpress.XtraSpreadsheet.v17.1"))
                'Load: Reports
                ForceLoadAll(Assembly.Load("Reports"))
            End Sub)

        Dim childForm As Form
        For Each childForm In Me.MdiChildren
            If TypeOf childForm Is HelpForm Then
                'Bind help tree view
                CType(childForm, HelpForm).BindTreeview(Me.ProductName, My.Application.Info.Version.ToString(), My.Application.UICulture.TwoLetterISOLanguageName, Me.Name)
                Exit For
            End If
        Next

        'Initialize chromium engine
        If (Not Cef.IsInitialized) Then
            Dim settings = New CefSettings()

            ' Turns off media streams and GPU use for the embedded browser.
            settings.CefCommandLineArgs.Add("enable-media-stream", "0")
            settings.CefCommandLineArgs.Add("disable-gpu", "1")
            settings.CefCommandLineArgs.Add("disable-gpu-vsync", "1")

            ' Maps the enterprise language code to the browser's Accept-Language list. Norwegian,
            ' Swedish and Danish get their region and language tags, and any other code falls back
            ' to US English.
            If appConfig.Settings.Enterprise.LanguageCode = "no" Then
                settings.AcceptLanguageList = "nb-NO,no"
            ElseIf appConfig.Settings.Enterprise.LanguageCode = "sv" Then
                settings.AcceptLanguageList = "sv-SE,sv"
            ElseIf appConfig.Settings.Enterprise.LanguageCode = "da" Then
                settings.AcceptLanguageList = "da-DK,da"
            Else
                settings.AcceptLanguageList = "en-US,en"
            End If

            Cef.Initialize(settings, True, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Only compiled when the TEST constant is False. It clears all caches and then reloads the
    ''' macro cache on a background task that is not awaited.
    ''' </summary>
    Private Sub CacheData()

#If TEST = False Then
        Tasks.Task.Factory.StartNew(
            Sub()
                ResetAllCaches()
                MacroService.GetMacrosCache()
            End Sub)
#End If
    End Sub

    ''' <summary>
    ''' Asks the license repository for the program mode. An Invalid result is retried once with a
    ''' forced check, and a second Invalid closes the splash, reports the failure and ends the
    ''' process with exit code 0.
    ''' </summary>
    Public Sub LicenseCheckAndProgramModus(Optional ByVal pCheckNow As Boolean = False) Implements IMainForm.LicenseCheckAndProgramModus
        Dim modus As ProgramModus = LicenseRepository.CheckLicenseValidityLoadRestrictionsUpdatesAndGetModus(pCheckNow)
        If modus = ProgramModus.Invalid Then
            modus = LicenseRepository.CheckLicenseValidityLoadRestrictionsUpdatesAndGetModus(True)
            If modus = ProgramModus.Invalid Then
                DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm(False)
                DevExpress.XtraEditors.XtraMessageBox.Show(ErrorsRes.LicenseVerificationFailure, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Environment.Exit(0)
            End If
        End If

        ' An alliance administrator in test mode always gets Unrestricted, and unlicensed features
        ' are not hidden for them. Every other user gets the checked mode and has the unlicensed
        ' items hidden before the caption is set.
        If Security.User.IsAllianceAdministrator AndAlso AppConfig.Settings.TestMode Then
            Me.BarStaticItemLicense.Caption = String.Empty
            Me.BarStaticItemLicense.Caption = GlossaryRes.License & ": " & AppConfig.Settings.Enterprise.LicensePackage
            AppConfig.Licensing.License.ProgramModus = ProgramModus.Unrestricted
        Else
            AppConfig.Licensing.License.ProgramModus = modus
            HideUnlicencedFeaturesAndMenuItems()
            Me.BarStaticItemLicense.Caption = String.Empty
            Me.BarStaticItemLicense.Caption = GlossaryRes.License & ": " & AppConfig.Settings.Enterprise.LicensePackage
        End If
    End Sub


    ''' <summary>
    ''' If no splash screen is active, it opens one, sets its title to the load message and then
    ''' preloads the MDI child. pKeepAlive is passed on to MainHandler unchanged.
    ''' </summary>
    Private Sub PreloadForm(ByVal pForm As Type, ByVal pLoadMessage As String, ByVal pKeepAlive As Boolean)
        If DevExpress.XtraSplashScreen.SplashScreenManager.Default Is Nothing Then
            DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm(False)
            DevExpress.XtraSplashScreen.SplashScreenManager.ShowForm(GetType(SplashScreen1), False, False)
        End If
        DevExpress.XtraSplashScreen.SplashScreenManager.Default.SendCommand(SplashScreen1.SplashScreenCommand.UpdateTaskTitle, pLoadMessage)
        MainHandler.PreloadMdiChildInMain(pForm, pKeepAlive)
    End Sub

    ''' <summary>
    ''' Wraps the rules, settings and skin menu setup in BeginUpdate and EndUpdate, so the ribbon
    ''' applies all changes in one refresh instead of one per item.
    ''' </summary>
    Private Sub Startup()
        If DevExpress.XtraSplashScreen.SplashScreenManager.Default Is Nothing Then
            DevExpress.XtraSplashScreen.SplashScreenManager.ShowForm(GetType(SplashScreen1), False, False)
        End If
        DevExpress.XtraSplashScreen.SplashScreenManager.Default.SendCommand(SplashScreen1.SplashScreenCommand.UpdateTaskTitle, My.Resources.SplashMsgApplyingRulesAndSettings & "...")
        RibbonControl.Manager.BeginUpdate()
        ImplementRulesAndSettings()
        InitiateSkinningMenu()
        RibbonControl.Manager.EndUpdate()

    End Sub

#End Region

    ''' <summary>
    ''' Matches the parent culture of the new input language against the installed UI cultures and
    ''' switches to the first one whose code matches. The user's stored language is only updated
    ''' when a user is logged in, meaning UserId is nonzero.
    ''' </summary>
    Private Sub Main_InputLanguageChanged(sender As Object, e As InputLanguageChangedEventArgs) Handles Me.InputLanguageChanged
        Dim language = e.InputLanguage.Culture.Parent.TwoLetterISOLanguageName

        For Each Item In AppConfig.Utility.InstalledUICultures
            If Item.LanguageCode = language Then
                If Security.User.UserId <> 0 Then
                    Security.User.UserLanguageCode = Item.LanguageCode
                End If
                ChangeLanguage(Item.LanguageCode)
                Me.BarLinkContainerItemLanguages.Caption = System.Globalization.CultureInfo.CurrentUICulture.Parent.NativeName
            ElseIf language = "nb" OrElse language = "nn" Then
                If Security.User.UserId <> 0 Then
                    Security.User.UserLanguageCode = "no"
                End If
                ChangeLanguage("no")
                Me.BarLinkContainerItemLanguages.Caption = System.Globalization.CultureInfo.CurrentUICulture.Parent.NativeName
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the language menu from the installed UI cultures. It clears the container's links,
    ''' then creates one button per culture, with the language as caption, "language, country" as
    ''' hint and the culture entry in Tag. Each button is registered with the ribbon manager, which
    ''' it needs in order to be linked, before it is added to the container.
    ''' </summary>
    Private Sub LoadInstalledLanguages()
        Dim item1 As DevExpress.XtraBars.BarButtonItem

        Me.BarLinkContainerItemLanguages.ClearLinks()

        For Each Item In AppConfig.Utility.InstalledUICultures
            item1 = New DevExpress.XtraBars.BarButtonItem
            With item1
                .Caption = Item.Language
                .Hint = Item.Language & ", " & Item.Country
                .Tag = Item
            End With
            AddHandler item1.ItemClick, AddressOf LanguageSelect_Click
            Me.RibbonControl.Manager.Items.AddRange(New DevExpress.XtraBars.BarItem() {item1})
            With Me.BarLinkContainerItemLanguages
                .AddItem(item1)
            End With

        Next
    End Sub


End Class
