Imports System.ComponentModel
Imports System.IO

Namespace Global.Torritix.AutoUpdater

    ''' <summary>
    ''' The program's update component: holds the update settings the main window gives it,
    ''' keeps the patch installation log and the revision flag, and raises the update events.
    ''' No update server is configured, so a check finds no new version.
    ''' </summary>
    Public Class AutoUpdater
        Inherits Component

        ''' <summary>
        ''' The only value, 0, is also the default, so RevisionCheckingStatus starts as
        ''' WaitingForResponse and nothing in this class changes it.
        ''' </summary>
        Public Enum RevisionCheckingStatusType
            WaitingForResponse = 0
        End Enum

        Public Event NewVersionAvailable()
        Public Event NewVersionInstalled()
        Public Event InstallationStarted()
        Public Event ReportInstallationFailureStoped()
        Public Event CloseApplication()
        Public Event LastUpdateChanged()
        Public Event CheckForNewVersion()
        Public Event ReloadLastUpdateChanged()
        Public Event DownloadStarted()
        Public Event DownloadFailed(ByVal pError As String)
        Public Event DownloadProgressChanged(ByVal pPercent As Integer)
        Public Event DownloadFinished()
        Public Event UpdateException(ByVal pException As Exception)
        Public Event NoNewVersionAvailable()
        Public Event ApplicationRevisionIsAvailableForDownload()
        Public Event ApplicationRevisionIsReadyForInstallation()
        Public Event ApplicationRevisionRestartIsReacquiredToIncorporatePatch()
        Public Event ApplicationRevisionRestartIsReacquiredToInstallPatch()
        Public Event ApplicationRevisionMachineRestartIsReacquiredToInstallPatch()
        Public Event ApplicationRevisionShowInstallationOptionDialog(ByVal pType As RevisionInstallationOptions.InstallationOptionType, ByVal pStartRestartTimer As Boolean)
        Public Event ApplicationRevisionRestartLanbetix()
        Public Event ApplicationRevisionShowInstallationMessageWarning()
        Public Event UpdateAvailableMessage(ByVal pVersion As String)
        Public Event InstallationAlreadyStarted()

        Private Const cRegistryKeyPath As String = "Software\TorriTix\Clinic"
        ''' <summary>
        ''' Declared WithEvents so m_Timer_Tick is wired to whichever Timer is assigned here; it
        ''' stays Nothing until StartUpdateChecking first runs.
        ''' </summary>
        Private WithEvents m_Timer As Timer

        Public Property ApplicationDownloadTimeOutInMinutes As Integer
        Public Property ApplicationName As String
        Public Property Control As Control
        Public Property CurrentUser As String
        Public Property CustomerSeatsList As String
        Public Property DesignatedUpdateCoordinators As String
        Public Property IsApplicationShuttingDown As Boolean
        Public Property LastUpdateCheck As Date
        Public Property LatestProgramVersion As String
        Public Property LicenseKey As String
        Public Property MaintenanceMachine As String
        Public Property RevisionCheckingStatus As RevisionCheckingStatusType
        Public Property TestMode As Boolean
        Public Property UpdateIntervalForInstalledVersionInMinutes As Integer
        Public Property UpdatesInterval_Hours As Integer
        Public Property VersionInfo As String
        ''' <summary>
        ''' Each component gets its own dialog instance at construction, before the main window sets
        ''' any other property.
        ''' </summary>
        Public Property InstallationOptionsDialog As Form = New RevisionInstallationOptions

        Private Shared ReadOnly Property PatchFolder As String
            Get
                ' A per-user folder under roaming application data holds the log, the revision
                ' flag and the .patch and .failed files, so all of them belong to the Windows user
                ' rather than the machine.
                Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "TorriTix", "Patches")
            End Get
        End Property

        Private Shared ReadOnly Property PatchLogFile As String
            Get
                Return Path.Combine(PatchFolder, "PatchInstallation.log")
            End Get
        End Property

        Private Shared ReadOnly Property RevisionFlagFile As String
            Get
                Return Path.Combine(PatchFolder, "RevisionInstalled.flag")
            End Get
        End Property

        ''' <summary>No update server is configured, so the binaries database is not read.</summary>
        Public Sub SetBinariesConnection(ByVal pConnectionString As String)
        End Sub

        ''' <summary>Without a licence key there is nothing to check against.</summary>
        Public Sub CheckForUpdate()
            ' A null or empty key returns before LastUpdateCheck is touched and without raising
            ' LastUpdateChanged, so listeners only hear of checks that ran.
            If String.IsNullOrEmpty(LicenseKey) Then Return
            LastUpdateCheck = Date.Now
            RaiseEvent LastUpdateChanged()
        End Sub

        ''' <summary>Only a check the user asked for says that there is nothing new.</summary>
        Public Sub CheckForUpdateManually()
            CheckForUpdate()
            ' Raised even when CheckForUpdate returned early for want of a licence key.
            RaiseEvent NoNewVersionAvailable()
        End Sub

        Public Sub StartUpdateChecking()
            ' The existing timer is reused, so calling this again only resets the interval and
            ' restarts it, and no second Tick handler is attached.
            If m_Timer Is Nothing Then m_Timer = New Timer
            ' Minutes become milliseconds, with values below 1 raised to 1: 0 or -5 give 60000 ms,
            ' and 30 gives 1800000 ms. The product must fit in an Integer, so 35791 minutes is the
            ' largest value that does.
            m_Timer.Interval = Math.Max(1, UpdateIntervalForInstalledVersionInMinutes) * 60000
            m_Timer.Start()
        End Sub

        Private Sub m_Timer_Tick(sender As Object, e As EventArgs) Handles m_Timer.Tick
            ' Once shutting down, the timer stops itself and raises nothing more; a later
            ' StartUpdateChecking would start it again.
            If IsApplicationShuttingDown Then
                m_Timer.Stop()
                Return
            End If
            ' Listeners get ReloadLastUpdateChanged before CheckForNewVersion, so they can refresh
            ' the last-check data before checking.
            RaiseEvent ReloadLastUpdateChanged()
            RaiseEvent CheckForNewVersion()
        End Sub

        Public Sub InstallNewVersion()
            RaiseEvent InstallationStarted()
        End Sub

        Public Sub HandleRevisionInstallationOptions(ByVal pForm As RevisionInstallationOptions)
            ' Only OK sets the revision flag; Cancel or closing the dialog leaves the flag as it
            ' was rather than clearing it.
            If pForm.DialogResult = DialogResult.OK Then SetIsRevisionInstalled(True)
        End Sub

        Public Sub SetSuccessfullyInstalled()
            ' CreateSubKey opens the key under the current user's hive when it exists and creates
            ' it otherwise; the value is written as the string "False", not as a number or
            ' boolean.
            Using key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(cRegistryKeyPath)
                key.SetValue("InstallationIsStarted", "False")
            End Using
        End Sub

        Public Sub ReportSuccessfulInstallation()
            WritePatchLog("Installation of " & LatestProgramVersion & " succeeded")
        End Sub

        Public Sub ReportInstallationFailure(ByVal pDescription As String, ByVal pDetails As String)
            WritePatchLog("Installation failed: " & pDescription & Environment.NewLine & pDetails)
        End Sub

        Public Sub RestoreApplicationBackup()
            WritePatchLog("Application backup restore requested")
        End Sub

        Private Shared Sub WritePatchLog(ByVal pText As String)
            ' CreateDirectory does nothing when the folder exists, so the first entry creates it
            ' and later ones only append.
            Directory.CreateDirectory(PatchFolder)
            ' Each entry starts with a round-trip ("o") timestamp; text with line breaks, such as
            ' a failure's details, spans several lines of the file.
            File.AppendAllText(PatchLogFile, Date.Now.ToString("o") & " " & pText & Environment.NewLine)
        End Sub

        Public Shared Sub ReadPatchInstallationLog()
            If File.Exists(PatchLogFile) Then
                Trace.WriteLine(File.ReadAllText(PatchLogFile))
            End If
        End Sub

        Public Shared Function GetLastPatch() As String
            If Not File.Exists(PatchLogFile) Then Return String.Empty
            Dim lines = File.ReadAllLines(PatchLogFile)
            ' This is the last physical line: after a failure report with details it is the last
            ' line of the details, not the timestamped entry. An empty file gives an empty string.
            Return If(lines.Length = 0, String.Empty, lines(lines.Length - 1))
        End Function

        Public Shared Function GetPatchesInfo() As String
            If Not File.Exists(PatchLogFile) Then Return String.Empty
            Return File.ReadAllText(PatchLogFile)
        End Function

        ''' <summary>An installer of this machine writes its process id into the lock file while it runs.</summary>
        Public Shared Function CheckIsInstallationAlreadyStartedOnThisMachine() As Boolean
            Dim lockFile = Path.Combine(Path.GetTempPath(), "TorriTixInstall.lock")
            ' A missing lock file, or content that is not a whole number, counts as no
            ' installation running.
            If Not File.Exists(lockFile) Then Return False
            Dim id As Integer
            If Not Integer.TryParse(File.ReadAllText(lockFile).Trim(), id) Then Return False
            Try
                ' GetProcessById throws ArgumentException when no process has that id, and that is
                ' read as no installer; any live process with that id counts as a running
                ' installer.
                Return Not Process.GetProcessById(id).HasExited
            Catch ex As ArgumentException
                Return False
            End Try
        End Function

        Public Shared Function CheckForPendingPatchInstallation() As Boolean
            ' The folder check comes first because GetFiles throws on a missing folder.
            Return Directory.Exists(PatchFolder) AndAlso Directory.GetFiles(PatchFolder, "*.patch").Length > 0
        End Function

        Public Shared Sub StartPendingPatchInstallation()
            ' This expects the patch folder to exist, as it does after
            ' CheckForPendingPatchInstallation returned True; otherwise GetFiles throws.
            For Each patch In Directory.GetFiles(PatchFolder, "*.patch")
                WritePatchLog("Pending patch " & Path.GetFileName(patch) & " cannot be installed on this machine")
                ' Renaming "x.patch" to "x.patch.failed" stops the patch from being found as
                ' pending again and leaves it for CheckForPosiblePatchFailure, which reports it
                ' and then deletes it.
                File.Move(patch, patch & ".failed")
            Next
        End Sub

        Public Shared Function CheckIsRevisionInstalled() As Boolean
            ' The flag is the file's existence alone; its timestamp content is never read.
            Return File.Exists(RevisionFlagFile)
        End Function

        Public Shared Sub SetIsRevisionInstalled(ByVal pValue As Boolean)
            If pValue Then
                Directory.CreateDirectory(PatchFolder)
                ' True again overwrites the timestamp. False deletes the file, and does nothing
                ' when there is no file.
                File.WriteAllText(RevisionFlagFile, Date.Now.ToString("o"))
            ElseIf File.Exists(RevisionFlagFile) Then
                File.Delete(RevisionFlagFile)
            End If
        End Sub

        Public Shared Sub RestoreRevisions()
            WritePatchLog("Revisions restored")
        End Sub

        ''' <summary>A patch marked failed in the log is reported once and the mark cleared.</summary>
        Public Shared Sub CheckForPosiblePatchFailure()
            ' A missing folder gives an empty array, so the loop has nothing to do instead of
            ' throwing.
            For Each failed In If(Directory.Exists(PatchFolder), Directory.GetFiles(PatchFolder, "*.failed"), New String() {})
                Torritix.Logging.Error.WriteToErrorLog(0, "", failed, "Patch installation failed")
                ' Deleting after logging keeps each failure from being reported again on the next
                ' call.
                File.Delete(failed)
            Next
        End Sub

    End Class

    Public Class RevisionInstallationOptions
        Inherits Form

        Public Enum InstallationOptionType
            InstallNow = 0
        End Enum

        Public Property InstallationType As InstallationOptionType
        Public Property StartRestartTimer As Boolean

        Public Sub New()
            Text = "Revision installation"
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
            Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Bottom}
            ' Both buttons dock at the bottom; the later-added Cancel docks first and so sits at
            ' the very edge, with OK above it.
            Controls.Add(ok)
            Controls.Add(cancel)
            ' Enter and Esc reach the two buttons through AcceptButton and CancelButton, and each
            ' button's DialogResult closes a modal ShowDialog with that result, which
            ' HandleRevisionInstallationOptions then reads.
            AcceptButton = ok
            CancelButton = cancel
        End Sub
    End Class

End Namespace
