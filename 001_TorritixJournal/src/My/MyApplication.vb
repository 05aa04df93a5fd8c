' Runs application startup and every unhandled-exception path of the desktop client. Startup first
' lets the auto-updater read its patch log, encrypts the per-user settings section, and registers
' services and exception handlers. It then either cancels when a patch installation is running or
' pending, or shows the splash screen and sets up skins and localizers. Window-thread and
' AppDomain exceptions go through small adapters into the single MyApplication_UnhandledException
' method, which sorts them into ignore, message-only, prompt-to-send and report cases. Reports
' combine a screenshot, system information and a formatted stack trace, built under the invariant
' culture and sent through the logging service. The fields m_SuppressExceptionDlg,
' m_SilentExceptionReport and m_UnhandledExceptionThrown carry state between these handlers while
' one exception is handled.
Imports System.Configuration
Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports DevExpress.LookAndFeel
Imports DevExpress.Skins
Imports DevExpress.UserSkins
Imports Torritix.Common
Imports DevExpress.XtraEditors
Imports Torritix.Common.DevTypes
Imports Torritix.Common.Bll
Imports DevExpress.XtraScheduler
Imports Torritix.Utility
Imports DevExpress.XtraGrid.Localization
Imports DevExpress.Utils.Localization
Imports Torritix.AutoUpdater
Imports Torritix.Security
Imports Torritix.AppConfig
Imports Torritix.AppConfig.Enums
Imports Torritix.Interop
Imports Torritix.Common.Resources
Imports Torritix.Medicine.Services
Imports Torritix.Inventory.ApplicationServices.Transaction
Imports System.ComponentModel
Imports System.Net.Sockets
Imports System.IO
Imports DevExpress.XtraSplashScreen

Imports System.Data.SqlClient
Imports System.Configuration.Install
Imports Telmezo.Business
Imports Torritix.Journal.ApplicationContext
Imports System.Drawing.Printing


Namespace My
    Partial Friend Class MyApplication
        ''' <summary>
        ''' Managed id of the thread that ran Startup, which IsMainThread compares against; it keeps
        ''' Integer.MinValue when startup is cancelled before the id is recorded.
        ''' </summary>
        Private m_MainThreadId As Integer = Integer.MinValue
        ''' <summary>
        ''' True only while MyThreadExceptionHandler is forwarding an exception, so CreateStackTrace
        ''' can label reports from that path as recoverable; the AppDomain adapter and VB's own
        ''' event leave it False.
        ''' </summary>
        Private m_UnhandledExceptionThrown As Boolean = False

        ''' <summary>
        ''' Starts True. The exception handler's Finally sets it False only when the user agreed to
        ''' send a report, which makes MyThreadExceptionHandler show the standard
        ''' ThreadExceptionDialog once and then set it back to True.
        ''' </summary>
        Private m_SuppressExceptionDlg As Boolean = True
        ''' <summary>
        ''' Set for transaction and POS failures so the report goes out without a dialog. It is
        ''' cleared as that silent submission starts.
        ''' </summary>
        Private m_SilentExceptionReport As Boolean = False

        ''' <summary>
        ''' Raised by the exception handler for a NullReferenceException from the docking layout's
        ''' resize code, so listeners can redraw instead of the application closing.
        ''' </summary>
        Public Event RefreshUI(ByVal sender As Object, ByVal e As EventArgs)
        ''' <summary>
        ''' Raised for InvalidOperationException and NullReferenceException stack traces containing
        ''' 'at #', after the dialog flag has been forced back to suppressed.
        ''' </summary>
        Public Event ReloadForm(ByVal sender As Object, ByVal e As EventArgs)

        Private Sub MyApplication_Shutdown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shutdown

        End Sub

        ''' <summary>
        ''' Removes the folder under LocalApplicationData named after the entry assembly's company
        ''' name with spaces replaced by underscores, e.g. 'My Company' becomes 'My_Company'. Any
        ''' exception is swallowed, so startup goes on even if the folder cannot be removed.
        ''' </summary>
        Private Sub DeleteUserConfigFile()

            Try

                Dim company = FileVersionInfo.GetVersionInfo(Assembly.GetEntryAssembly.Location).CompanyName
                Dim localAppFolder = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
                localAppFolder = Path.Combine(localAppFolder, company.Replace(" ", "_"))

                If (Directory.Exists(localAppFolder)) Then
                    ' The True argument deletes the folder together with all of its contents.
                    Directory.Delete(localAppFolder, True)
                End If

            Catch ex As Exception
                'dont catch
            End Try

        End Sub

        ''' <summary>
        ''' Called from Startup before the settings are used: it clears the local settings folder,
        ''' then opens the per-user configuration and encrypts the application's userSettings
        ''' section with the DPAPI-based DataProtectionConfigurationProvider.
        ''' </summary>
        Private Sub ProtectUserConfigFile()

            Try

                DeleteUserConfigFile()

                ' PerUserRoamingAndLocal opens the local user.config layered over the roaming and
                ' application files; the section path names this application's My.Settings class.
                Dim config As Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.PerUserRoamingAndLocal)
                Dim section = config.GetSection("userSettings/Torritix.Journal.My.MySettings")


                If Not section.SectionInformation.IsProtected Then
                    section.SectionInformation.ProtectSection("DataProtectionConfigurationProvider")
                End If
                ' ForceSave makes Save write the section even when nothing else changed, so the
                ' encrypted form reaches the disk. Only IOException is caught here and shown as a
                ' warning; any other exception propagates to Startup.
                section.SectionInformation.ForceSave = True
                config.Save(ConfigurationSaveMode.Modified)
            Catch ex As IOException
                XtraMessageBox.Show(ex.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try

        End Sub
        ''' <summary>
        ''' The patch log is read and the settings are protected before the thread and AppDomain
        ''' handlers are attached, and the update checks run after that, so the handlers are in
        ''' place in every branch that follows.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As ApplicationServices.StartupEventArgs) Handles Me.Startup

            'Before Startup, AutoUpdater should complete the patch installation from previous steps.
            'And, hopefully, without any error.
            'Stop Startup to avoid side effects if there was an Error in installation of previous patch(es).
            'Read last patch installation log.
            Call Torritix.AutoUpdater.AutoUpdater.ReadPatchInstallationLog()

            Call ProtectUserConfigFile()

            ' The application context and medicine service are placed on the shared Interfaces
            ' holder before any form is created.
            Interfaces.SetApplicationContext(Torritix.Journal.ApplicationContext.Instance)

            Interfaces.MedicineService = New TorriTix.Medicine.Services.MedicineServiceInterface()

            ' Both window-message exceptions and AppDomain-level exceptions end up in
            ' MyApplication_UnhandledException through the two adapters below.
            AddHandler System.Windows.Forms.Application.ThreadException, AddressOf Me.MyThreadExceptionHandler
            AddHandler System.AppDomain.CurrentDomain.UnhandledException, AddressOf Me.UnhandledExceptionEventRaised

            ' Setting e.Cancel stops the application before the main form is created. This happens
            ' when an installation is already running on this machine, or right after a pending
            ' patch installation has been started.
            If Torritix.AutoUpdater.AutoUpdater.CheckIsInstallationAlreadyStartedOnThisMachine() Then
                e.Cancel = True
            Else
                If (Torritix.AutoUpdater.AutoUpdater.CheckForPendingPatchInstallation()) Then
                    Torritix.AutoUpdater.AutoUpdater.StartPendingPatchInstallation()
                    'Exit due to successfull patch installation
                    e.Cancel = True
                Else
                    ' Only the normal start path reaches here. The AppContext switch keeps
                    ' CurrentCulture from flowing into async operations, the older .NET behaviour.
                    AppContext.SetSwitch("Switch.System.Globalization.NoAsyncCurrentCulture", True)
                    SplashScreenManager.ActivateParentOnSplashFormClosing = True
                    ' The splash screen is shown without fade-in or fade-out;
                    ' ActivateParentOnSplashFormClosing brings the parent window forward when the
                    ' splash closes.
                    SplashScreenManager.ShowForm(GetType(SplashScreen1), False, False)
                    Thread.CurrentThread.Name = "MainGUI"
                    ' Recorded on the thread that runs Startup, for IsMainThread.
                    m_MainThreadId = Thread.CurrentThread.ManagedThreadId
                    CommonSystem.SetApplication(ApplicationType.Journal)
                    AppConfig.Settings.SetApplication(ApplicationTypeEnum.Journal)

                    ' Skins and both DevExpress localizers are set before the first form exists,
                    ' so every form is created with them.
                    My.Application.EnableVisualStyles = True
                    BonusSkins.Register()
                    SkinManager.EnableFormSkins()
                    SkinManager.EnableMdiFormSkins()
                    SchedulerCompatibility.Base64XmlObjectSerialization = False
                    GridLocalizer.Active = New DevExpressGridLocalizer()
                    DevExpress.XtraEditors.Controls.Localizer.Active = New DevExpressLocalizer()
                End If

            End If

        End Sub

        ''' <summary>
        ''' Adapter for Application.ThreadException. It marks the exception as recoverable for the
        ''' report text and runs the common handler. Afterwards it shows the framework's
        ''' ThreadExceptionDialog only if the common handler left m_SuppressExceptionDlg False, that
        ''' is, when the user chose to send a report. The ExitApplication value set on the new args
        ''' object is never read here.
        ''' </summary>
        Private Sub MyThreadExceptionHandler(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)

            m_UnhandledExceptionThrown = True
            MyApplication_UnhandledException(sender, New Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs(False, e.Exception))
            m_UnhandledExceptionThrown = False

            If Not m_SuppressExceptionDlg Then

                Dim DialogResult As System.Windows.Forms.ThreadExceptionDialog = New ThreadExceptionDialog(e.Exception)
                DialogResult.ShowDialog()


                ' After that dialog, the open form named 'Main' is flagged as shutting down; the
                ' cast requires that form to implement iMDIParent.
                If My.Application.OpenForms("Main") IsNot Nothing Then
                    CType(My.Application.OpenForms("Main"), iMDIParent).IsShuttingDown = True
                End If
            End If

            ' now that it 'has been explicity handled let's re-enable gui for user from context thread
            m_SuppressExceptionDlg = True
        End Sub
        ''' <summary>
        ''' Adapter for AppDomain.UnhandledException, which also covers non-UI threads; DirectCast
        ''' requires ExceptionObject to be an Exception. Instead of reading ExitApplication, it
        ''' copies e.IsTerminating into the main form's shutting-down flag, so the form knows when
        ''' the runtime is ending the process.
        ''' </summary>
        Private Sub UnhandledExceptionEventRaised(ByVal sender As Object, ByVal e As System.UnhandledExceptionEventArgs)

            MyApplication_UnhandledException(sender, New Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs(False, DirectCast(e.ExceptionObject, Exception)))

            If My.Application.OpenForms("Main") IsNot Nothing Then
                CType(My.Application.OpenForms("Main"), iMDIParent).IsShuttingDown = e.IsTerminating
            End If


        End Sub

        ''' <summary>
        ''' Public entry for code that caught an exception but still wants it reported. It sends the
        ''' report with a screenshot, an empty user description and no dialog, and discards any
        ''' failure of capture or submission. Using accepts a Nothing screenshot and disposes the
        ''' bitmap after sending.
        ''' </summary>
        Public Sub LogException(ByVal pException As Exception)
            Try
                Using lImage = CaptureImage()
                    Dim ex As New Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs(False, pException)
                    SubmitDetailedErrorReport(ex, lImage, "", False)
                End Using
            Catch ex As Exception
                'ignore
            End Try
        End Sub

        ''' <summary>
        ''' Common handler for VB's own UnhandledException event and for both adapters. It first
        ''' classifies the exception. Each Exit Try leaves the outer Try at once, skipping event
        ''' logging and reporting, while the Finally still runs. Exceptions that pass the
        ''' classification, or for which the user answered Yes to a send prompt, are written to the
        ''' event log and reported. ExitApplication defaults to False and is set True only for
        ''' unmatched NullReferenceExceptions and after a revision installation.
        ''' </summary>
        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            Dim bUserElectedSubmission As Boolean = False

            e.ExitApplication = False

            Try
                ' ThreadAbortException is dropped without a message, log entry or report.
                If TypeOf (e.Exception) Is ThreadAbortException Then
                    e.ExitApplication = False
                    Exit Try
                End If

                ' Application and bill-conflict exceptions only show their message as a stop
                ' dialog; they are neither logged nor reported.
                If TypeOf (e.Exception) Is TorriTixException OrElse _
                    TypeOf (e.Exception) Is BillChangeConflictException Then 'These exceptions shall not crash the application.
                    XtraMessageBox.Show(ProcessExceptionMessage(e.Exception.Message), My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    e.ExitApplication = False
                    Exit Try
                End If

                ' Printer exceptions are handled the same way: a message only, no log entry and no
                ' report.
                If TypeOf (e.Exception) Is InvalidPrinterException Then 'These exceptions shouldn't crash the application, just show dialog.
                    XtraMessageBox.Show(ProcessExceptionMessage(e.Exception.Message), My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Stop)

                    e.ExitApplication = False
                    Exit Try
                End If

                ' Matched on control names in the message text or a CreateHandle target site. Other ObjectDisposedExceptions
                ' fall through to logging and the report dialog.
                If TypeOf (e.Exception) Is ObjectDisposedException Then
                    If e.Exception.Message.Contains("SimpleButton") OrElse e.Exception.Message.Contains("LookUpEdit") OrElse _
                    e.Exception.Message.Contains("RichTextBox") OrElse e.Exception.Message.Contains("TaskFormNew") OrElse e.Exception.Message.Contains("'BillingForm'") Then
                        e.ExitApplication = False
                        Exit Try
                    ElseIf e.Exception.Message.Contains("RibbonControl") Then
                        e.ExitApplication = False
                        Exit Try
                    ElseIf e.Exception.TargetSite IsNot Nothing AndAlso e.Exception.TargetSite.ToString.Contains("CreateHandle") Then
                        e.ExitApplication = False
                        Exit Try
                    End If
                ElseIf TypeOf (e.Exception) Is ArgumentOutOfRangeException Then
                    ' Only the rich-edit mouse-move trace is ignored; any other
                    ' ArgumentOutOfRangeException goes on to logging and the report dialog.
                    Dim ArgumentOutOfRangeException As ArgumentOutOfRangeException = CType(e.Exception, ArgumentOutOfRangeException)


                    If ArgumentOutOfRangeException.StackTrace.Contains("DevExpress.XtraRichEdit.RichEditControl.OnMouseMove") Then
                        e.ExitApplication = False
                        Exit Try
                    End If

                ElseIf TypeOf (e.Exception) Is InvalidOperationException Then
                    Dim mInvalidOperationException As InvalidOperationException = CType(e.Exception, InvalidOperationException)
                    ' InvalidOperationException traces from the rich-edit mouse move or from
                    ' System.Drawing.Graphics are ignored. Any other InvalidOperationException
                    ' goes on to logging and the report.
                    If mInvalidOperationException.StackTrace.Contains("DevExpress.XtraRichEdit.RichEditControl.OnMouseMove") Then
                        e.ExitApplication = False
                        Exit Try
                    ElseIf mInvalidOperationException.StackTrace.Contains("at System.Drawing.Graphics") Then
                        e.ExitApplication = False
                        Exit Try
                    ElseIf mInvalidOperationException.StackTrace.Contains("at #") Then
                        m_SuppressExceptionDlg = True
                        RaiseEvent ReloadForm(Me, Nothing)
                        e.ExitApplication = False
                        Exit Try
                    End If

                ElseIf TypeOf (e.Exception) Is SqlClient.SqlException Then
                    Dim SqlException As SqlClient.SqlException = CType(e.Exception, SqlClient.SqlException)

                    ' Every case asks the same Yes/No question with No as the default (Button2).
                    ' No ends the handling without logging; Yes sets bUserElectedSubmission, so
                    ' the flow goes on to logging and the report dialog, and the Finally then lets
                    ' MyThreadExceptionHandler show its dialog too. 15247 adds a permissions hint,
                    ' and Case Else uses the 'unknown' send text. For example, Number 26 answered
                    ' with No leaves no event-log entry.
                    Select Case SqlException.Number
                        Case -2, 0, 2, 26, 40, 64, 121, 10053, 11001
                            If DialogResult.Yes <> XtraMessageBox.Show(ProcessExceptionMessage(e.Exception.Message) + vbCrLf + vbCrLf + ErrorsRes.SendExceptionToTorriTix, My.Application.Info.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2) Then
                                e.ExitApplication = False
                                Exit Try
                            End If

                            bUserElectedSubmission = True
                        Case 11004
                            If DialogResult.Yes <> XtraMessageBox.Show(ProcessExceptionMessage(e.Exception.Message) + vbCrLf + vbCrLf + ErrorsRes.SendExceptionToTorriTix, My.Application.Info.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2) Then
                                e.ExitApplication = False
                                Exit Try
                            End If

                            bUserElectedSubmission = True
                        Case 17142
                            If DialogResult.Yes <> XtraMessageBox.Show(ProcessExceptionMessage(e.Exception.Message) + vbCrLf + vbCrLf + ErrorsRes.SendExceptionToTorriTix, My.Application.Info.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2) Then
                                e.ExitApplication = False
                                Exit Try
                            End If

                            bUserElectedSubmission = True
                        Case 15247
                            If DialogResult.Yes <> XtraMessageBox.Show(ProcessExceptionMessage(e.Exception.Message) + vbCrLf + vbCrLf + ErrorsRes.SqlLoginNameLacksPermissionsToUseThisFunction + vbCrLf + vbCrLf + ErrorsRes.SendExceptionToTorriTix, My.Application.Info.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2) Then
                                e.ExitApplication = False
                                Exit Try
                            End If

                            bUserElectedSubmission = True
                        Case Else
                            If DialogResult.Yes <> XtraMessageBox.Show(ProcessExceptionMessage(e.Exception.Message) + vbCrLf + vbCrLf + ErrorsRes.SendExceptionToTorriTixUnknown, My.Application.Info.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2) Then
                                e.ExitApplication = False
                                Exit Try
                            End If

                            bUserElectedSubmission = True
                    End Select
                ElseIf e.Exception.InnerException IsNot Nothing AndAlso TypeOf e.Exception.InnerException Is SqlClient.SqlException Then
                    'Handling a TargetInvocationException in a separate part
                    'Errors enter here due to AppDomain Evidence, probably due to invoked delegate call.
                    Dim SqlException As SqlClient.SqlException = CType(e.Exception.InnerException, SqlClient.SqlException)
                    ' Same prompt scheme for a SqlException wrapped one level deep, but the dialog
                    ' shows the outer exception's message. Case 15247 and Case Else pass no
                    ' default button, so Yes is preselected there.
                    Select Case SqlException.Number
                        Case 17142
                            If DialogResult.Yes <> XtraMessageBox.Show(ProcessExceptionMessage(e.Exception.Message) + vbCrLf + vbCrLf + ErrorsRes.SendExceptionToTorriTix, My.Application.Info.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2) Then
                                e.ExitApplication = False
                                Exit Try
                            End If

                            bUserElectedSubmission = True
                        Case 15247
                            If DialogResult.Yes <> XtraMessageBox.Show(ProcessExceptionMessage(e.Exception.Message) + vbCrLf + vbCrLf + ErrorsRes.SqlLoginNameLacksPermissionsToUseThisFunction + vbCrLf + vbCrLf + ErrorsRes.SendExceptionToTorriTix, My.Application.Info.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Error) Then
                                e.ExitApplication = False
                                Exit Try
                            End If

                            bUserElectedSubmission = True
                        Case -2, 0, 40
                            If DialogResult.Yes <> XtraMessageBox.Show(ProcessExceptionMessage(e.Exception.Message) + vbCrLf + vbCrLf + ErrorsRes.SendExceptionToTorriTix, My.Application.Info.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2) Then
                                e.ExitApplication = False
                                Exit Try
                            End If

                            bUserElectedSubmission = True
                        Case 2
                            If DialogResult.Yes <> XtraMessageBox.Show(ProcessExceptionMessage(e.Exception.Message) + vbCrLf + vbCrLf + ErrorsRes.SendExceptionToTorriTix, My.Application.Info.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2) Then
                                e.ExitApplication = False
                                Exit Try
                            End If

                            bUserElectedSubmission = True
                        Case 26
                            If DialogResult.Yes <> XtraMessageBox.Show(ProcessExceptionMessage(e.Exception.Message) + vbCrLf + vbCrLf + ErrorsRes.SendExceptionToTorriTix, My.Application.Info.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2) Then
                                e.ExitApplication = False
                                Exit Try
                            End If

                            bUserElectedSubmission = True
                        Case Else
                            If DialogResult.Yes <> XtraMessageBox.Show(ProcessExceptionMessage(e.Exception.Message) + vbCrLf + vbCrLf + ErrorsRes.SendExceptionToTorriTixUnknown, My.Application.Info.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Error) Then
                                e.ExitApplication = False
                                Exit Try
                            End If

                            bUserElectedSubmission = True
                    End Select
                ElseIf TypeOf (e.Exception) Is Reflection.TargetInvocationException Then
                    ' Only a wrapped OutOfMemoryException is handled here; any other
                    ' TargetInvocationException is logged and reported.
                    If e.Exception.InnerException IsNot Nothing Then
                        If TypeOf e.Exception.InnerException Is System.OutOfMemoryException Then
                            ' Requests large-object-heap compaction for the next full blocking
                            ' collection, forces that collection over all generations, waits for
                            ' finalizers, and keeps the application running without a report.
                            Runtime.GCSettings.LargeObjectHeapCompactionMode = Runtime.GCLargeObjectHeapCompactionMode.CompactOnce
                            GC.Collect(GC.MaxGeneration)
                            GC.WaitForPendingFinalizers()
                            e.ExitApplication = False
                            Exit Try
                        End If
                    End If
                Else
                    ' A direct OutOfMemoryException gets the same collection treatment and no
                    ' report.
                    If TypeOf (e.Exception) Is OutOfMemoryException Then
                        Runtime.GCSettings.LargeObjectHeapCompactionMode = Runtime.GCLargeObjectHeapCompactionMode.CompactOnce
                        GC.Collect(GC.MaxGeneration)
                        GC.WaitForPendingFinalizers()
                        e.ExitApplication = False
                        Exit Try
                    End If

                    ' Thrown by Invoke when the target thread no longer exists or has no message
                    ' loop; it is ignored.
                    If TypeOf e.Exception Is InvalidAsynchronousStateException Then
                        e.ExitApplication = False
                        Exit Try
                    End If

                    ' Each known stack-trace fragment ends the handling without logging. A trace
                    ' that matches none of the fragments in either part sets ExitApplication True,
                    ' so VB's own event closes the application after the report.
                    If TypeOf e.Exception Is NullReferenceException Then
                        Dim mNullReferenceException As NullReferenceException = CType(e.Exception, NullReferenceException)
                        If mNullReferenceException.StackTrace.Contains("DevExpress.XtraBars.Docking.Helpers.DockLayout.GetBoundingResizeRectangle") Then
                            e.ExitApplication = False
                            Exit Try
                        End If
                        If mNullReferenceException.StackTrace.Contains("DevExpress.XtraLayout.Helpers.FocusHelperBase.ProcessOnKeyDown") Then
                            e.ExitApplication = False
                            Exit Try
                        End If
                        If mNullReferenceException.StackTrace.Contains("DestroyAutoHideControl") Then
                            e.ExitApplication = False
                            Exit Try
                        End If
                        If mNullReferenceException.StackTrace.Contains("SetAutoHideControlBounds") Then
                            e.ExitApplication = False
                            Exit Try
                        End If

                        If mNullReferenceException.StackTrace.Contains("get_ColorPickEdit") Then
                            e.ExitApplication = False
                            Exit Try
                        End If
                        If mNullReferenceException.StackTrace.Contains("CreateControlBitmap") Then
                            e.ExitApplication = False
                            Exit Try
                        End If
                        If mNullReferenceException.StackTrace.Contains("DiagnosisCtrl.LoadDiagnosis") Then
                            e.ExitApplication = False
                            Exit Try
                        End If
                        If mNullReferenceException.StackTrace.Contains("IsExistSecondShortcut") Then
                            e.ExitApplication = False
                            Exit Try
                        End If
                        If mNullReferenceException.StackTrace.Contains("System.Windows.Forms.NativeWindow.WindowClass.Callback") Then
                            e.ExitApplication = False
                            Exit Try
                        End If
                        If mNullReferenceException.StackTrace.Contains("O2S.Components.PDFView4NET.PDFPageView") Then
                            e.ExitApplication = False
                            Exit Try
                        End If

                        ' The tab-accessibility trace shows a dedicated conflict message with the
                        ' same Yes/No send prompt. When the user sends, ExitApplication stays
                        ' False.
                        If mNullReferenceException.StackTrace.Contains("DevExpress.Accessibility.Tab.TabPageAccessible.GetOwnerControl") Then
                            If DialogResult.Yes <> XtraMessageBox.Show(ErrorsRes.HPSecurityConflict + vbCrLf + vbCrLf + ErrorsRes.SendExceptionToTorriTix, My.Application.Info.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2) Then
                                e.ExitApplication = False
                                Exit Try
                            End If

                            bUserElectedSubmission = True
                        Else
                            If mNullReferenceException.StackTrace.Contains("DevExpress.XtraBars.BarManager.ForceLinkCreate") Then
                                e.ExitApplication = False
                                Exit Try
                            End If
                            If mNullReferenceException.StackTrace.Contains("AutoHideContainer.get_IsHorizontal") Then
                                e.ExitApplication = False
                                Exit Try
                            End If
                            If mNullReferenceException.StackTrace.Contains("DevExpress.XtraBars.BarItemLink.get_Enabled") Then
                                e.ExitApplication = False
                                Exit Try
                            End If
                            If mNullReferenceException.StackTrace.Contains("DevExpress.XtraBars.BarItemLink.get_Enabled") Then
                                e.ExitApplication = False
                                Exit Try
                            End If

                            If mNullReferenceException.StackTrace.Contains("DevExpress.XtraBars.BarCustomContainerItemLink.set_SubControl") Then
                                e.ExitApplication = False
                                Exit Try
                            End If

                            If mNullReferenceException.StackTrace.Contains("DevExpress.XtraPrinting.Native.PageBuildEngine.ProcessPage") Then
                                e.ExitApplication = False
                                Exit Try
                            End If

                            ' Docking-layout resize failures keep the application alive and ask
                            ' listeners to refresh the UI.
                            If mNullReferenceException.StackTrace.Contains("DevExpress.XtraBars.Docking.Helpers.DockLayout.UpdateLayoutOnResize") Then
                                e.ExitApplication = False
                                RaiseEvent RefreshUI(Me, Nothing)
                                Exit Try
                            End If

                            If mNullReferenceException.StackTrace.Contains("at #") Then
                                e.ExitApplication = False
                                m_SuppressExceptionDlg = True
                                RaiseEvent ReloadForm(Me, Nothing)
                                Exit Try
                            End If

                            ' Reached only by a NullReferenceException that matched nothing above.
                            ' The report still goes out first, and the transaction and POS check
                            ' below can set ExitApplication back to False.
                            e.ExitApplication = True
                        End If

                    ElseIf TypeOf e.Exception Is ArgumentException Then
                        ' Control-bitmap failures, 'at #' traces and invalid-PDF input are
                        ' ignored; any other ArgumentException is logged and reported.
                        If e.Exception.StackTrace IsNot Nothing Then
                            If e.Exception.StackTrace.Contains("CreateControlBitmap") Then
                                e.ExitApplication = False
                                Exit Try
                            End If
                        End If

                        If e.Exception.StackTrace.Contains("at #") Then
                            e.ExitApplication = False
                            Exit Try
                        End If

                        If e.Exception.Message IsNot Nothing Then
                            If e.Exception.Message.Contains("Input data is not recognized as valid pdf.") Then
                                e.ExitApplication = False
                                Exit Try
                            End If
                        End If

                    ElseIf TypeOf e.Exception Is ObjectDisposedException Then
                        If e.Exception.TargetSite IsNot Nothing Then
                            If e.Exception.TargetSite.ToString.Contains("CreateHandle") Then
                                e.ExitApplication = False
                                Exit Try
                            End If
                        End If
                    ElseIf TypeOf e.Exception Is System.ComponentModel.Win32Exception Then
                        ' Builds the message from where the call failed: printing, starting an
                        ' external program, or anything else. In each case the category text is
                        ' upper-cased and followed by ': '. All three cases ask Yes/No with No as
                        ' the default, and only Yes goes on to reporting.
                        Dim mWin32Exception As System.ComponentModel.Win32Exception = CType(e.Exception, System.ComponentModel.Win32Exception)
                        Dim lErrorMessage As String = String.Empty
                        If mWin32Exception.StackTrace.Contains("StandardPrintController") Then

                            lErrorMessage = ErrorsRes.PrintingProblems.ToUpper + ": "
                            lErrorMessage += ProcessExceptionMessage(e.Exception.Message)
                            lErrorMessage += vbCrLf
                            lErrorMessage += ErrorsRes.ContactSysAdm

                        ElseIf mWin32Exception.StackTrace.Contains("StartWithShellExecuteEx") Then
                            lErrorMessage = ErrorsRes.CannotOpenTheExternalProgramInTime.ToUpper + ": "
                            lErrorMessage += ProcessExceptionMessage(e.Exception.Message)
                            lErrorMessage += vbCrLf
                            lErrorMessage += ErrorsRes.TryRestartingYourSystem
                            lErrorMessage += vbCrLf
                            lErrorMessage += ErrorsRes.ContactSysAdm
                        Else
                            lErrorMessage += ProcessExceptionMessage(e.Exception.Message)
                            lErrorMessage += vbCrLf
                            lErrorMessage += ErrorsRes.SendExceptionToTorriTix
                        End If

                        If DialogResult.Yes <> XtraMessageBox.Show(lErrorMessage, My.Application.Info.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2) Then
                            e.ExitApplication = False
                            Exit Try
                        Else
                            bUserElectedSubmission = True
                        End If
                    ElseIf TypeOf e.Exception Is ValidationException Then
                        ' Validation failures show a warning only, without a log entry or report.
                        XtraMessageBox.Show(ProcessExceptionMessage(e.Exception.Message), My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        e.ExitApplication = False
                        Exit Try
                    End If
                End If


                ' Transaction failures, and any exception whose trace passes through
                ' POSIntegrationManager, keep the application running and are reported without the
                ' ErrorReporting dialog. This check runs after classification, so it also
                ' overrides an ExitApplication of True from the NullReferenceException path.
                If TypeOf (e.Exception) Is TransactionException OrElse e.Exception.StackTrace.Contains("POSIntegrationManager") Then
                    e.ExitApplication = False
                    m_SilentExceptionReport = True
                End If

                ' Hides any wait form the main window is showing before the event log and dialogs
                ' below.
                Dim mMDIParent As iMDIParent = TryCast(My.Application.MainForm, iMDIParent)
                If mMDIParent IsNot Nothing Then
                    mMDIParent.HideWaitForm()
                End If

                ' The event source is the assembly name and is created, with a log of the same
                ' name, on first use. Creating a source normally needs administrative rights; any
                ' failure in this block is swallowed so reporting continues.
                Dim source As String = My.Application.Info.AssemblyName

                Try
                    If Not EventLog.SourceExists(source) Then
                        EventLog.CreateEventSource(source, source)
                    End If
                    'We write an error entry in the event log
                    Using eventLog1 As New EventLog()
                        eventLog1.Source = source
                        eventLog1.WriteEntry(CompileExceptionString(e.Exception), EventLogEntryType.Error)
                    End Using
                Catch
                End Try

                ' One screenshot is taken for whichever report branch runs and is disposed at the
                ' end of the Using; it may be Nothing.
                Using lImage = CaptureImage()

                ' After a revision installation, the report is sent automatically with a fixed
                ' description. The installed flag is then cleared, revisions are restored through
                ' the auto-updater, and the application is set to exit. This branch is checked
                ' before the silent-report flag, which stays set when this branch runs.
                If Torritix.AutoUpdater.AutoUpdater.CheckIsRevisionInstalled() Then
                    Try
                        SubmitDetailedErrorReport(e, lImage, "Exception after revision installation", False)
                    Catch
                    End Try

                    Torritix.AutoUpdater.AutoUpdater.SetIsRevisionInstalled(False)
                    Torritix.AutoUpdater.AutoUpdater.RestoreRevisions()

                    e.ExitApplication = True
                ElseIf m_SilentExceptionReport Then
                    m_SilentExceptionReport = False
                    SubmitDetailedErrorReport(e, lImage, "Silent Exception Report", False)
                Else
                    ' Otherwise the ErrorReporting dialog shows the compiled exception text. Only
                    ' OK sends, with the user's 'what just happened' text, and the result is shown
                    ' as an information message either way. bUserElectedSubmission only adds a
                    ' note inside the report.
                    Using lErrorReporting As New ErrorReporting()
                        lErrorReporting.ErrorDetails = CompileExceptionString(e.Exception)

                        If (lErrorReporting.ShowDialog() = DialogResult.OK) Then
                            Dim status = SubmitDetailedErrorReport(e, lImage, lErrorReporting.MemoEditWhatJustHappened.Text, bUserElectedSubmission)

                            If (status.SuccessfullySubmitted) Then
                                XtraMessageBox.Show(status.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Else
                                XtraMessageBox.Show(My.Resources.FailedSendingReportMsg, My.Resources.FailedSendingReportHeader, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End If


                    End Using
                End If
                End Using

            Catch

            Finally
                ' The empty Catch above swallows any exception raised inside this handler. The
                ' Finally runs on every path, Exit Try included, and enables the
                ' ThreadExceptionDialog only when the user chose to send.
                If bUserElectedSubmission Then
                    m_SuppressExceptionDlg = False
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Asks the user whether to reload open forms; on Yes it calls InvokeReload on each open
        ''' BaseForm, except those whose type name contains DevExpress, WaitForm or one of the
        ''' listed dialog names, unnamed forms and the Main form. Every failure is swallowed.
        ''' </summary>
        Private Sub ForceFormRefresh()
            Dim openforms As IEnumerable(Of Form)
            Dim openFormList As IList(Of Form)

            Try
                If My.Application.MainForm IsNot Nothing Then
                    If XtraMessageBox.Show(ErrorsRes.HandleUnhandledExceptionByReopeningForms, My.Application.Info.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.Yes Then

                        openforms = My.Application.OpenForms.OfType(Of Form)().Where(Function(f) Not f.[GetType]().FullName.Contains("DevExpress") AndAlso
                                                                      Not f.[GetType]().FullName.Contains("LogOutUserWarningForm") AndAlso
                                                                      Not f.[GetType]().FullName.Contains("MedicalRecordNewDialog") AndAlso
                                                                      Not f.[GetType]().FullName.Contains("PrintPreviewForm") AndAlso
                                                                      Not f.[GetType]().FullName.Contains("VarFormLoadDataWithAnamnesisDialog") AndAlso
                                                                      Not f.Name = String.Empty AndAlso
                                                                      Not f.[GetType]().FullName.Contains("WaitForm") AndAlso
                                                                      Not f.[GetType]().Equals(GetType(Main)))
                        ' The filtered forms are copied into a list first, because reloading can
                        ' open or close forms and change OpenForms while it is being iterated.
                        openFormList = openforms.ToList()

                        For Each openForm As Form In openFormList
                            If TypeOf openForm Is BaseForm Then
                                DirectCast(openForm, BaseForm).InvokeReload()
                            End If

                        Next
                    End If
                End If
            Catch

            End Try
        End Sub

        ''' <summary>
        ''' Puts each sentence on its own line by replacing '. ' with a period and CRLF, e.g. 'Login
        ''' failed. Check the server.' becomes two lines. A Nothing message makes Replace throw, and
        ''' the Catch then returns Nothing.
        ''' </summary>
        Private Function ProcessExceptionMessage(pExceptionMessage As String) As String

            Dim lReplacementString As String = pExceptionMessage

            Try
                lReplacementString = pExceptionMessage.Replace(". ", "." + vbCrLf)
                Return lReplacementString
            Catch
                Return lReplacementString
            End Try

        End Function

        ''' <summary>
        ''' Sends one report through the logging service and returns its status. The thread's
        ''' cultures are switched to invariant for the duration and restored in Finally, so the text
        ''' built here does not depend on the user's locale. The summary is the product name, the
        ''' description is the exception message, and the screenshot is sent as PNG bytes or
        ''' Nothing.
        ''' </summary>
        Private Function SubmitDetailedErrorReport(ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs, ByVal pScreenshot As Bitmap, pUserDescription As String, pUserElectedSubmission As Boolean) As Torritix.Logging.ExceptionStatus
            Dim currentCultureInfo As CultureInfo = System.Threading.Thread.CurrentThread.CurrentUICulture
            Dim MyCultureInfo As CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture

            Try
                System.Threading.Thread.CurrentThread.CurrentUICulture = CultureInfo.InvariantCulture
                System.Threading.Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture

                Dim lBuildNo = My.Application.Info.Version.Build.ToString
                Dim lVersion = My.Application.Info.Version.ToString
                Dim lSystemInfo As String = GetSystemInfo()

                Dim lUserNotes As String = "Not specified"
                ' Frames come from the exception with file information, starting at the throw
                ' site. The first frame with a source file name supplies the notes field as the
                ' bare file name, e.g. 'C:\src\Forms\BillingForm.vb' gives 'BillingForm.vb'. When
                ' no frame carries a file name, 'Not specified' is kept.
                Dim st As StackTrace = New StackTrace(e.Exception, True)

                Dim lSourceFile As String
                For i As Integer = 0 To st.FrameCount - 1
                    Dim sf As StackFrame = st.GetFrame(i)
                    lSourceFile = sf.GetFileName()
                    If Not lSourceFile Is Nothing AndAlso Not lSourceFile.Equals(String.Empty) Then
                        If lSourceFile.Contains("\") Then
                            lUserNotes = lSourceFile.Substring(lSourceFile.LastIndexOf("\") + 1)
                            Exit For
                        Else
                            lUserNotes = lSourceFile
                            Exit For
                        End If
                    End If
                Next

                Dim lSummary As String = My.Application.Info.ProductName

                Dim lDescription As String = String.Empty

                lDescription += e.Exception.Message

                ' The remaining arguments add the user and organization text, the enterprise
                ' license key and the last patch reported by the auto-updater.
                Return Torritix.Logging.Error.SendExceptionFeedback(lSummary, _
                                lVersion, _
                                lBuildNo, _
                                lUserNotes, _
                                lDescription, _
                                CreateStackTrace(e, pUserDescription, pUserElectedSubmission), _
                                ImageToByteArray(pScreenshot), _
                                lSystemInfo, _
                                GetCurrentUserFullNameAndOrganization(), _
                                AppConfig.Settings.Enterprise.LicenseKey, _
                                Torritix.AutoUpdater.AutoUpdater.GetLastPatch())
            Finally
                System.Threading.Thread.CurrentThread.CurrentUICulture = currentCultureInfo
                System.Threading.Thread.CurrentThread.CurrentCulture = MyCultureInfo
            End Try
        End Function

        ''' <summary>
        ''' Builds the long text field of a report under the invariant culture. It joins the
        ''' exception's type details, stack trace, inner exception and message with the user's
        ''' description, plus the SQL number for a direct SqlException, the recoverable flag, a note
        ''' when the user chose to send, open form names and patch information.
        ''' </summary>
        Private Function CreateStackTrace(ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs, pUserDescription As String, pUserElectedSubmission As Boolean) As String
            Dim currentCultureInfo As CultureInfo = System.Threading.Thread.CurrentThread.CurrentUICulture
            Dim MyCultureInfo As CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture

            Try
                System.Threading.Thread.CurrentThread.CurrentUICulture = CultureInfo.InvariantCulture
                System.Threading.Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture

                Dim sb As New System.Text.StringBuilder()
                With sb
                    .Append("Type: " & e.Exception.GetType().ToString())
                    .Append(vbCrLf)

                    ' GetBaseException returns the exception itself when there is no inner one, so
                    ' this line is written for every exception.
                    If e.Exception.GetBaseException IsNot Nothing Then
                        .Append("Base Exception Type: " + e.Exception.GetBaseException.GetType.ToString)
                        .Append(vbCrLf)
                    End If

                    If e.Exception.TargetSite IsNot Nothing Then
                        .Append("Target site: " + e.Exception.TargetSite.ToString())
                        .Append(vbCrLf)
                    End If

                    .Append(e.Exception.StackTrace)


                    If e.Exception.InnerException IsNot Nothing Then
                        .AppendLine()
                        .AppendLine("Inner Exception:")
                        .AppendLine()
                        .Append(e.Exception.InnerException.ToString)
                    Else
                        .AppendLine()
                        .AppendLine("(No inner exception)")
                    End If

                    .AppendLine()
                    .AppendLine("Exception Message:")
                    .Append(e.Exception.Message)
                    .AppendLine()

                    .AppendLine("User Description:")
                    .Append(pUserDescription)

                    If TypeOf (e.Exception) Is SqlClient.SqlException Then
                        Dim SqlException As SqlClient.SqlException = CType(e.Exception, SqlClient.SqlException)
                        .AppendLine()
                        .AppendLine("SQL Exception Number: " + SqlException.Number.ToString)
                    End If

                    .AppendLine()
                    ' True only for reports built while MyThreadExceptionHandler is running.
                    .AppendLine("Recoverable Exception: " & m_UnhandledExceptionThrown.ToString())

                    If pUserElectedSubmission Then
                        .AppendLine()
                        .AppendLine("NOTE: The user elected to submit this exception handled by the Application Events Handler.")
                    End If

                    ' Enumerating OpenForms can fail when forms open or close meanwhile. That
                    ' failure is swallowed, and the REVISIONS part is still written.
                    Try
                        .AppendLine()
                        .AppendLine("OPEN FORMS:")
                        For Each frm As Form In OpenForms
                            .AppendLine(frm.Name)
                        Next
                    Catch
                    End Try

                    .AppendLine("REVISIONS:")
                    .AppendLine(Torritix.AutoUpdater.AutoUpdater.GetPatchesInfo())
                End With
                Return sb.ToString()
            Finally
                System.Threading.Thread.CurrentThread.CurrentUICulture = currentCultureInfo
                System.Threading.Thread.CurrentThread.CurrentCulture = MyCultureInfo
            End Try
        End Function

        ''' <summary>
        ''' Returns '&lt;full name&gt; with &lt;department&gt; at &lt;company&gt;' for a logged-in
        ''' user. An empty UserFullName counts as not logged in and gives the Windows account name
        ''' followed by ' not yet logged in on ' and the product name. Any failure yields an empty
        ''' string.
        ''' </summary>
        Private Function GetCurrentUserFullNameAndOrganization() As String
            Dim output As String = String.Empty
            Try
                If Security.User.UserFullName <> String.Empty Then
                    output = Security.User.UserFullName + " with " + Security.User.DepartmentName + " at " + Security.User.CompanyName
                Else
                    Dim lWindowsIdentity = System.Security.Principal.WindowsIdentity.GetCurrent()
                    output = lWindowsIdentity.Name + " not yet logged in on " + My.Application.Info.ProductName
                End If
            Catch
            End Try

            Return output
        End Function

        ''' <summary>
        ''' Lists every process name, one per line, and appends the text ' (Not Responding)' for
        ''' each process whose Responding is False. Any exception, such as denied access to another
        ''' process, returns a fixed message instead.
        ''' </summary>
        Private Function GetRunningProcesses() As String
            Try
                Dim strProcessDetails As New System.Text.StringBuilder

                Dim procs() As System.Diagnostics.Process
                procs = System.Diagnostics.Process.GetProcesses()

                For Each p As Process In procs
                    strProcessDetails.AppendLine(p.ProcessName)
                    If p.Responding = False Then
                        strProcessDetails.Append(" (Not Responding)")
                    End If
                Next
                Return strProcessDetails.ToString()
            Catch ex As Exception
                Return "Failed to return processes from the system."
            End Try
        End Function

        ''' <summary>
        ''' Short form used for the event-log entry and the ErrorReporting dialog: type, message and
        ''' stack trace on separate lines, without the inner exception.
        ''' </summary>
        Private Function CompileExceptionString(e As Exception) As String
            Dim sb As New System.Text.StringBuilder()
            With sb
                .Append("Type: " & e.GetType().ToString())
                .Append(vbCrLf)
                .Append(e.Message)
                .Append(vbCrLf)
                .Append(e.StackTrace)
            End With

            Return sb.ToString()
        End Function

        ''' <summary>
        ''' Returns a screenshot that the caller must dispose, or Nothing on any failure. With a
        ''' form named 'Main' open, it captures only the part of that form lying on its screen;
        ''' otherwise it captures the whole primary screen.
        ''' </summary>
        Private Function CaptureImage() As Bitmap
            Try
                Dim tmpForm As Form = My.Application.OpenForms("Main")

                If tmpForm IsNot Nothing Then
                    ' Intersect crops whatever lies off that screen: a form at x=-100 with width
                    ' 800 on a screen starting at 0 gives a 700-pixel-wide image. A form lying
                    ' entirely off the screen gives an empty rectangle, the zero-sized Bitmap
                    ' throws, and Nothing is returned.
                    Dim lRect As Rectangle = Rectangle.Intersect(tmpForm.Bounds, Screen.FromControl(tmpForm).Bounds)
                    Dim lImage As New Bitmap(lRect.Width, lRect.Height)
                    Using lGraphics As Graphics = Graphics.FromImage(lImage)
                        lGraphics.CopyFromScreen(New Point(lRect.Left, lRect.Top), Point.Empty, lRect.Size)
                    End Using

                    Return lImage
                Else
                    ' Pumps pending window messages and waits 200 ms so windows can repaint before
                    ' the screen is copied.
                    System.Windows.Forms.Application.DoEvents()
                    Threading.Thread.Sleep(200)
                    Dim lImage As New Bitmap(Screen.PrimaryScreen.Bounds.Width, _
                                    Screen.PrimaryScreen.Bounds.Height)

                    Try
                        Using lGraphics As Graphics = Graphics.FromImage(lImage)
                            lGraphics.CopyFromScreen(0, 0, 0, 0, _
                                            lImage.Size)
                        End Using
                    Catch
                        ' The bitmap is disposed before the rethrow, so the outer Catch returns
                        ' Nothing without leaving it undisposed.
                        lImage.Dispose()
                        Throw
                    End Try

                    Return lImage
                End If

            Catch
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Plain-text block of machine facts for the report, grouped by blank lines. Memory values
        ''' come from the helpers below; the skin comes from the user's layouts and the country from
        ''' the enterprise settings.
        ''' </summary>
        Private Function GetSystemInfo() As String

            Dim lSystemInfo As New System.Text.StringBuilder()

            With lSystemInfo
                ' OS Info
                .AppendLine("OS: " + My.Computer.Info.OSFullName)
                .AppendLine("OS Version: " + My.Computer.Info.OSVersion)
                .AppendLine()
                ' System Memory
                .AppendLine("Available Physical Memory: " + GetAvailablePhysicalMemory)
                .AppendLine("Total Physical Memory: " + GetTotalPhysicalMemory)
                .AppendLine("Free Physical Memory: " + GetFreePhysicalMemory)

                .AppendLine()
                .AppendLine("Available Virtual Memory: " + GetAvailableVirtualMemory)
                .AppendLine("Total Virtual Memory: " + GetTotalVirtualMemory)
                .AppendLine("Free Virtual Memory: " + GetFreeVirtualMemory)

                .AppendLine()
                .AppendLine("Private Memory Size: " + GetPrivateMemorySize)

                .AppendLine()
                .AppendLine("Computer: " + My.Computer.Name)
                .AppendLine("Active skin: " + Security.User.Layouts.LoadPreferredSkin)
                .AppendLine("Process64x: " + Environment.Is64BitProcess.ToString)
                .AppendLine("Running for: " + GetApplicationRunningDuration())

                .AppendLine()
                .AppendLine("Country: " + AppConfig.Settings.Enterprise.CountryCode)

            End With

            Return lSystemInfo.ToString
        End Function

        ''' <summary>
        ''' Private bytes shown in kilobytes, e.g. 524,288,000 bytes gives '512000 kb'. A failure
        ''' returns the message instead of throwing.
        ''' </summary>
        Private Function GetPrivateMemorySize() As String
            Try
                Dim lProcess = Process.GetCurrentProcess
                Dim lOutput = CInt(lProcess.PrivateMemorySize64 / 1024).ToString + " kb"

                Return lOutput
            Catch ex As Exception
                Return "Cannot get private memory: " + ex.Message
            End Try
        End Function

        ''' <summary>
        ''' Bytes divided twice by 1024 give megabytes, and CInt rounds to a whole number, so
        ''' 8,589,934,592 bytes gives '8192 mb'. The other megabyte helpers use the same conversion.
        ''' </summary>
        Private Function GetAvailableVirtualMemory() As String
            Return CInt(My.Computer.Info.AvailableVirtualMemory / 1024 / 1024).ToString + " mb"
        End Function

        Private Function GetTotalPhysicalMemory() As String
            Return CInt(My.Computer.Info.TotalPhysicalMemory / 1024 / 1024).ToString + " mb"
        End Function

        Private Function GetTotalVirtualMemory() As String
            Return CInt(My.Computer.Info.TotalVirtualMemory / 1024 / 1024).ToString + " mb"
        End Function

        ''' <summary>
        ''' Share of physical memory still available, as a rounded percentage: 4 GB available of 16
        ''' GB gives '25%'.
        ''' </summary>
        Private Function GetFreePhysicalMemory() As String
            Return CInt((My.Computer.Info.AvailablePhysicalMemory / My.Computer.Info.TotalPhysicalMemory) * 100).ToString + "%"
        End Function

        ''' <summary>
        ''' Same rounded percentage for the virtual address space.
        ''' </summary>
        Private Function GetFreeVirtualMemory() As String
            Return CInt((My.Computer.Info.AvailableVirtualMemory / My.Computer.Info.TotalVirtualMemory) * 100).ToString + "%"
        End Function

        Private Function GetAvailablePhysicalMemory() As String
            Dim output As String
            output = CInt(My.Computer.Info.AvailablePhysicalMemory / 1024 / 1024).ToString + " mb"

            Return output
        End Function

        ''' <summary>
        ''' Minutes since the process started, taken from Process.StartTime and Now, both in local
        ''' time.
        ''' </summary>
        Private Function GetApplicationRunningDuration() As String
            Dim lProcess = Process.GetCurrentProcess
            Dim lStartTime As DateTime = lProcess.StartTime
            Return DateDiff(DateInterval.Minute, lStartTime, Now).ToString + " mins"
        End Function

        ''' <summary>
        ''' Encodes the screenshot as PNG bytes. A Nothing image from a failed capture comes back as
        ''' Nothing, so the report is sent without a picture.
        ''' </summary>
        Private Function ImageToByteArray(ByVal imageIn As Image) As Byte()
            If imageIn IsNot Nothing Then
                Using ms = New MemoryStream()
                    imageIn.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                    Return ms.ToArray()
                End Using
            Else
                Return Nothing
            End If

        End Function

        ''' <summary>
        ''' True when called on the thread that ran Startup. Until Startup records that id, the
        ''' field holds Integer.MinValue and no thread matches.
        ''' </summary>
        Public ReadOnly Property IsMainThread() As Boolean
            Get
                Return (Thread.CurrentThread.ManagedThreadId = m_MainThreadId)
            End Get
        End Property
    End Class
End Namespace
