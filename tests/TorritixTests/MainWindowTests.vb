Imports System.Reflection
Imports System.Windows.Forms
Imports Torritix.Data
Imports Torritix.Journal
Imports Torritix.Security
Imports Torritix.Security.Authentication
Imports Xunit

''' <summary>
''' The main window's session and surroundings (001 Main, MainHandler, My.MyApplication): sign-in and
''' sign-out, automatic sign-out, side panels, alerts, status messages, error reports and closing, on a
''' main window shown without its splash steps and without Main_Shown (as RibbonTests show it).
''' Dialogs the code opens modally are answered by a WinForms timer.
''' </summary>
Public Class MainWindowTests

    ''' <summary>
    ''' These flags reach private, public, instance and static members alike. The tests need them to
    ''' read the window's designer fields and call its private handlers.
    ''' </summary>
    Private Shared ReadOnly All As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static
    ''' <summary>
    ''' This assembly is where the My.MyProject and My.MySettings types are looked up by name
    ''' through reflection.
    ''' </summary>
    Private Shared ReadOnly Program As Assembly = GetType(ConfigureConnections).Assembly

    Public Sub New()
        JournalTests.UseStandIn()
        JournalTests.DetachMainHandlerFromLogin()
        ' Clears the shared static session an earlier test may have left signed in.
        User.SignOut()
    End Sub

    ''' <summary>
    ''' Tries a property of that name first and falls back to a field. If neither exists, GetField
    ''' returns Nothing and the call throws NullReferenceException.
    ''' </summary>
    Private Shared Function Member(pObject As Object, pName As String) As Object
        Dim p = pObject.GetType().GetProperty(pName, All)
        If p IsNot Nothing Then Return p.GetValue(pObject)
        Return pObject.GetType().GetField(pName, All).GetValue(pObject)
    End Function

    Private Shared Function Dock(pMain As Main, pName As String) As DevExpress.XtraBars.Docking.DockPanel
        Return CType(Member(pMain, pName), DevExpress.XtraBars.Docking.DockPanel)
    End Function

    ''' <summary>
    ''' Picks the first method whose name and parameter count match, ignoring parameter types.
    ''' Private event handlers such as TimerAutoLogout_Tick are called directly this way, with
    ''' sender and args supplied by the test.
    ''' </summary>
    Private Shared Function Run(pObject As Object, pName As String, ParamArray pArgs As Object()) As Object
        Return pObject.GetType().GetMethods(All).First(Function(m) m.Name = pName AndAlso m.GetParameters().Length = pArgs.Length).Invoke(pObject, pArgs)
    End Function

    Private Shared Sub WithMain(pAction As Action(Of Main))
        ' The window comes from My.Forms.Main, the default instance, so program code that refers
        ' to the default Main form reaches this same window.
        Dim forms = Program.GetType("Torritix.Journal.My.MyProject").GetProperty("Forms", All).GetValue(Nothing)
        Dim main = CType(forms.GetType().GetProperty("Main", All).GetValue(forms), Main)
        Try
            JournalTests.ShowWithoutItsStart(main)
            pAction(main)
        Finally
            ' Teardown order matters. Sign-out runs first, while the window is alive, so its
            ' sign-out handlers act on live controls. Child screens are disposed before the window
            ' itself.
            If User.UserId <> 0 Then Login.LogOutUser()
            For Each child In main.MdiChildren
                child.Dispose()
            Next
            main.Dispose()
            JournalTests.DetachMainHandlerFromLogin()
            ' In VB an event's backing delegate field is named after the event plus "Event".
            ' Handlers that the disposed window's customer side panels left on Login's static
            ' events are removed, so they never fire on disposed controls in a later test.
            For Each name In {"UserSuccessfullyAuthenticatedEvent", "UserLoggedOutEvent"}
                Dim field = GetType(Login).GetField(name, All)
                Dim handlers = CType(field.GetValue(Nothing), [Delegate])
                ' With no handler attached, the backing field is Nothing and there is nothing to
                ' filter.
                If handlers Is Nothing Then Continue For
                For Each h In handlers.GetInvocationList()
                    ' Delegate.Remove returns a new delegate, and the loop walks the invocation
                    ' list taken before any removal. Removing every handler yields Nothing, which
                    ' SetValue then stores.
                    If TypeOf h.Target Is Torritix.Customers.CustomerSidePanelUC Then handlers = [Delegate].Remove(handlers, h)
                Next
                field.SetValue(Nothing, handlers)
            Next
            ' Rights cached for this test's user are dropped, so the next test computes its own.
            Authorization.FormAccessRights.Reset()
            User.SignOut()
        End Try
    End Sub

    ''' <summary>Every 100 ms: signs in as admin in the login dialog (or cancels it, pSignIn False), answers the sign-out warning with pWarningButton, sends error reports, confirms message boxes; keeps what it saw.</summary>
    Private Shared Function AnswerDialogs(pWarningButton As String, pSeen As List(Of String), Optional pSignIn As Boolean = True) As Timer
        ' A WinForms timer ticks on the UI thread, even inside the message loop of a modal
        ' ShowDialog. That is how dialogs opened synchronously by the code under test get
        ' answered.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' A snapshot is taken because clicking a button can close forms and
                               ' change OpenForms during the loop.
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   ' Forms that are hidden but not yet closed stay in OpenForms
                                   ' and are passed over.
                                   If Not f.Visible Then Continue For
                                   Select Case f.GetType().Name
                                       Case "LoginUserForm"
                                           pSeen.Add(f.GetType().Name)
                                           If Not pSignIn Then
                                               ' After cancelling, Continue For skips the
                                               ' credential filling below.
                                               Member(f, "SimpleButtonCancel").PerformClick()
                                               Continue For
                                           End If
                                           Member(f, "TextEditUserName").EditValue = "admin"
                                           Member(f, "TextEditPassword").EditValue = "admin"
                                           Member(f, "SimpleButtonOk").PerformClick()
                                       Case "LogOutUserWarningForm"
                                           pSeen.Add(f.GetType().Name)
                                           ' pWarningButton is the field name of the warning's
                                           ' button to press, for example SimpleButtonLogOutNow or
                                           ' SimpleButtonCancel.
                                           Member(f, pWarningButton).PerformClick()
                                       Case "ErrorReporting"
                                           pSeen.Add(f.GetType().Name)
                                           Member(f, "MemoEditWhatJustHappened").Text = "I pressed save"
                                           Member(f, "CheckEditSendReport").Checked = True
                                           Member(f, "SimpleButtonOk").PerformClick()
                                       Case "XtraMessageBoxForm"
                                           ' For a message box, the texts of all its descendant
                                           ' controls are joined with spaces, so a test can search
                                           ' the message for a word such as "received".
                                           pSeen.Add(String.Join(" ", JournalTests.Descendants(f).Select(Function(c) c.Text)))
                                           ' Presses the first OK or No button, so a yes/no
                                           ' question is answered No and a notice is confirmed.
                                           ' First throws if the box has neither button.
                                           JournalTests.Descendants(f).OfType(Of Button).First(Function(b) b.DialogResult = DialogResult.OK OrElse b.DialogResult = DialogResult.No).PerformClick()
                                   End Select
                               Next
                           End Sub
        t.Start()
        ' The caller owns the timer and disposes it, which stops it. Every caller does so in a
        ' Finally, so the timer cannot answer a dialog of a later test.
        Return t
    End Function

    ''' <summary>
    ''' pMinutes Nothing stores NULL in the idle limit column.
    ''' </summary>
    Private Shared Sub SetLogoutInactiveTime(pUserId As Integer, pMinutes As Integer?)
        Using db As New TorriTixDataContext
            db.tbl_Users.Single(Function(u) u.col_ID = pUserId).col_LogoutInactiveTime = pMinutes
            db.SubmitChanges()
        End Using
    End Sub

    ''' <summary>
    ''' A user of the test's own, like admin (role, clinic, password): test runs side by side share the database,
    ''' so the rows a session reads and writes (idle time, saved screens) must not be admin's.
    ''' </summary>
    Private Shared Function NewUser() As Integer
        ' Sixteen hex digits of a new GUID after the prefix keep the name unique between
        ' side-by-side runs.
        Dim name = "mw" & Guid.NewGuid().ToString("N").Substring(0, 16)
        Using db As New TorriTixDataContext
            ' INSERT … SELECT copies user 1's role, title, type, language, start date and password
            ' hash into a row under the new name.
            db.ExecuteCommand("INSERT INTO tbl_User (col_UserName, col_Name, col_LanguageCode, col_UserRoleNameID, col_UserTitleID, col_UserTypeID, col_StartDate, col_PasswordHash, col_IsLdapUser, col_IsEconomicResponsible, col_IsResponsiblePersonal, col_RDate, col_Mobiltype) " &
                              "SELECT {0}, col_Name, col_LanguageCode, col_UserRoleNameID, col_UserTitleID, col_UserTypeID, col_StartDate, col_PasswordHash, col_IsLdapUser, col_IsEconomicResponsible, col_IsResponsiblePersonal, col_RDate, col_Mobiltype FROM tbl_User WHERE col_ID = 1", name)
            ' The new ID is read back by the unique name, since ExecuteCommand returns only a row
            ' count.
            Dim id = db.tbl_Users.Single(Function(u) u.col_UserName = name).col_ID
            ' Links the new user to account client 1, department 1, the same department the
            ' sign-ins below use.
            db.ExecuteCommand("INSERT INTO tbl_UserAccountClient (col_RefUserID, col_AccountClientID, col_DepartmentID, col_UserID) VALUES ({0}, 1, 1, 1)", id)
            Return id
        End Using
    End Function

    Private Shared Sub DeleteUser(pUserId As Integer)
        Using db As New TorriTixDataContext
            ' Dependent rows go first, settings and department links before the user row. The
            ' settings rows include the screens and docking layout a session saves on close.
            db.ExecuteCommand("DELETE FROM tbl_UserSetting WHERE col_UserID = {0}", pUserId)
            db.ExecuteCommand("DELETE FROM tbl_UserAccountClient WHERE col_RefUserID = {0}", pUserId)
            db.ExecuteCommand("DELETE FROM tbl_User WHERE col_ID = {0}", pUserId)
        End Using
    End Sub

    <Fact>
    Public Sub LoadGivesThePanelsTheirListsAndStatusMessagesShow()
        WithMain(Sub(main)
                     ' Loading the window puts each side panel's list control in as the first
                     ' child of its container.
                     Assert.IsType(Of BillList)(Dock(main, "DockPanelBills").ControlContainer.Controls(0))
                     Assert.IsType(Of PatientsRecordsList)(Dock(main, "DockPanelPatientRecords").ControlContainer.Controls(0))
                     Assert.IsType(Of TorriTixTaskUC)(Dock(main, "DockPanelTasks").ControlContainer.Controls(0))
                     Assert.IsType(Of Torritix.Customers.CustomerSidePanelUC)(Dock(main, "DockPanelCustomerSearch").ControlContainer.Controls(0))
                     Dim languages = CType(Member(main, "BarLinkContainerItemLanguages"), DevExpress.XtraBars.BarLinkContainerItem)
                     Assert.NotEmpty(CType(Member(languages, "ItemLinks"), IEnumerable).Cast(Of Object)())
                     Dim group = CType(Member(main, "ApplicationStatusBarButtonGroup"), DevExpress.XtraBars.BarItem)
                     Using owner As New Form
                         ' Status messages are keyed by owner form. The group shows while a
                         ' message is set, and removing this only message hides it again.
                         main.SetStatusMessage(owner, "Saving the bill")
                         Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Always, group.Visibility)
                         main.RemoveStatusMessage(owner)
                         Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Never, group.Visibility)
                     End Using
                 End Sub)
    End Sub

    <Fact>
    Public Sub PickedLanguageBecomesTheUsersLanguage()
        ' Clicking a language changes the thread's UI culture, which later tests on this thread
        ' would inherit, so it is put back in the Finally.
        Dim culture = Threading.Thread.CurrentThread.CurrentUICulture
        Try
            WithMain(Sub(main)
                         ' Signs in as user 1 so the picked language can be stored as that user's
                         ' language.
                         Login.CompleteFormAuthenticationAndSetDepartment(Nothing, 1, Nothing)
                         Dim languages = CType(Member(main, "BarLinkContainerItemLanguages"), DevExpress.XtraBars.BarLinkContainerItem)
                         ' Each language item carries a UICulture in its Tag. Single fails if no
                         ' item, or more than one, has the code "da".
                         Dim danish = CType(Member(languages, "ItemLinks"), IEnumerable).Cast(Of DevExpress.XtraBars.BarItemLink)().
                             Select(Function(l) l.Item).Single(Function(i) CType(i.Tag, Torritix.AppConfig.UICulture).LanguageCode = "da")
                         danish.PerformClick()
                         Assert.Equal("da-DK", Threading.Thread.CurrentThread.CurrentUICulture.Name)
                         Assert.Equal("da", User.UserLanguageCode)
                         ' The menu caption becomes the native name of the parent culture of the
                         ' new UI culture.
                         Assert.Equal(Threading.Thread.CurrentThread.CurrentUICulture.Parent.NativeName, languages.Caption)
                         ' The sign-in/sign-out button's caption is re-read from the resources in
                         ' the new language and shows the Logout string.
                         Assert.Equal(Torritix.Common.Resources.StringsRes.Logout, CType(Member(main, "BarButtonItemLoginLogOut"), DevExpress.XtraBars.BarItem).Caption)
                     End Sub)
        Finally
            Threading.Thread.CurrentThread.CurrentUICulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub OpeningAScreenSignsInFirstAndSigningOutClearsTheSession()
        WithMain(Sub(main)
                     Dim seen As New List(Of String)
                     ' Opening a screen with nobody signed in shows the login dialog inside
                     ' OpenSingleInstance. The timer fills it in as admin.
                     Dim answering = AnswerDialogs("SimpleButtonCancel", seen)
                     Try
                         main.MainHandler.OpenSingleInstance(GetType(Torritix.PatientRecord.LabOverviewForm))
                     Finally
                         answering.Dispose()
                     End Try
                     Assert.Contains("LoginUserForm", seen)
                     ' After the timer's sign-in the session is user 1, the screen is open, the
                     ' title carries the user name, and the bills panel and idle timer are
                     ' switched on.
                     Assert.Equal(1, User.UserId)
                     Assert.Single(main.MdiChildren.OfType(Of Torritix.PatientRecord.LabOverviewForm))
                     Assert.Contains("admin", main.Text)
                     Assert.True(Dock(main, "DockPanelBills").Enabled)
                     Assert.True(CType(Member(main, "TimerAutoLogout"), Timer).Enabled)

                     ' LogOut(True) must clear the session, close the child screens, disable the
                     ' panels and stop the idle timer.
                     main.MainHandler.LogOut(True)
                     Assert.Equal(0, User.UserId)
                     ' Any children still listed must all be disposed.
                     Assert.Empty(main.MdiChildren.Where(Function(f) Not f.IsDisposed))
                     Assert.False(Dock(main, "DockPanelBills").Enabled)
                     Assert.False(CType(Member(main, "TimerAutoLogout"), Timer).Enabled)
                 End Sub)
    End Sub

    <Fact>
    Public Sub IdleTimeShowsTheWarningAndItsLogOutSignsOut()
        ' A user of the test's own with an idle limit of 1 minute.
        Dim userId = NewUser()
        SetLogoutInactiveTime(userId, 1)
        Try
            WithMain(Sub(main)
                         Login.CompleteFormAuthenticationAndSetDepartment(Nothing, userId, Nothing)
                         Dim seen As New List(Of String)
                         ' Active within the minute: nothing happens.
                         Run(main, "TimerAutoLogout_Tick", main, EventArgs.Empty)
                         Assert.Empty(seen)
                         ' The private last-activity field is moved two minutes back. Two minutes
                         ' exceed the 1-minute limit, so the next tick counts the session as idle
                         ' and shows the warning.
                         main.GetType().GetField("m_LastUserActivity", All).SetValue(main, Date.Now.AddMinutes(-2))
                         ' pSignIn False makes the timer cancel a login dialog that follows "log
                         ' out now", so the session stays empty for the assertions.
                         Dim answering = AnswerDialogs("SimpleButtonLogOutNow", seen, False)
                         Try
                             Run(main, "TimerAutoLogout_Tick", main, EventArgs.Empty)
                         Finally
                             answering.Dispose()
                         End Try
                         ' The warning must be the first dialog seen, before any login dialog.
                         Assert.Equal("LogOutUserWarningForm", seen.First())
                         ' Signed out (a login dialog that follows in an active window was cancelled).
                         Assert.Equal(0, User.UserId)
                         Assert.False(CType(Member(main, "TimerAutoLogout"), Timer).Enabled)
                     End Sub)
        Finally
            DeleteUser(userId)
        End Try
    End Sub

    <Fact>
    Public Sub CancelledWarningKeepsTheSession()
        Dim userId = NewUser()
        SetLogoutInactiveTime(userId, 1)
        Try
            WithMain(Sub(main)
                         Login.CompleteFormAuthenticationAndSetDepartment(Nothing, userId, Nothing)
                         ' Idle again for two minutes, but this time the warning is answered with
                         ' Cancel.
                         main.GetType().GetField("m_LastUserActivity", All).SetValue(main, Date.Now.AddMinutes(-2))
                         Dim seen As New List(Of String)
                         Dim answering = AnswerDialogs("SimpleButtonCancel", seen)
                         Try
                             Run(main, "TimerAutoLogout_Tick", main, EventArgs.Empty)
                         Finally
                             answering.Dispose()
                         End Try
                         ' Exactly one dialog was seen: the warning, and no login dialog
                         ' afterwards. The user stays signed in and the idle timer keeps running.
                         Assert.Equal({"LogOutUserWarningForm"}, seen)
                         Assert.Equal(userId, User.UserId)
                         Assert.True(CType(Member(main, "TimerAutoLogout"), Timer).Enabled)
                     End Sub)
        Finally
            DeleteUser(userId)
        End Try
    End Sub

    <Fact>
    Public Sub F12SignsOutAndOffersTheLoginAgain()
        ' The speed-login setting is process-wide static state. It is saved here, switched on for
        ' this test and restored in the Finally.
        Dim speedLogin = Torritix.AppConfig.Settings.Enterprise.IsUsingSpeedLogin
        Try
            Torritix.AppConfig.Settings.Enterprise.IsUsingSpeedLogin = True
            WithMain(Sub(main)
                         Login.CompleteFormAuthenticationAndSetDepartment(Nothing, 2, Nothing)
                         Dim seen As New List(Of String)
                         Dim answering = AnswerDialogs("SimpleButtonCancel", seen)
                         Try
                             ' With speed login on, F12 through Main_KeyDown signs user 2 out and
                             ' shows the login dialog. The timer signs in there as admin, so the
                             ' user becomes 1.
                             Run(main, "Main_KeyDown", main, New KeyEventArgs(Keys.F12))
                         Finally
                             answering.Dispose()
                         End Try
                         ' Distinct is used because the same dialog can be recorded on several
                         ' ticks before it closes.
                         Assert.Equal({"LoginUserForm"}, seen.Distinct())
                         Assert.Equal(1, User.UserId)
                         Assert.Contains("admin", main.Text)
                     End Sub)
        Finally
            Torritix.AppConfig.Settings.Enterprise.IsUsingSpeedLogin = speedLogin
        End Try
    End Sub

    <Fact>
    Public Sub SidePanelsOpenOnlySignedInAndFillFromTheDatabase()
        Dim userId = NewUser()
        Try
            WithMain(Sub(main)
                         ' The pointer off the screens' area: a move over it hides the panels (MDI_MouseMove).
                         Cursor.Position = main.PointToScreen(Drawing.Point.Empty)
                         ' Expand is found with the All flags and invoked on each panel.
                         Dim expand = GetType(DevExpress.XtraBars.Docking.DockPanel).GetMethod("Expand", All)
                         expand.Invoke(Dock(main, "DockPanelPatientRecords"), Nothing)
                         ' Before sign-in the expanded panel must stay hidden, because panels open
                         ' only for a signed-in user.
                         Assert.False(Dock(main, "DockPanelPatientRecords").Visible)
                         Login.CompleteFormAuthenticationAndSetDepartment(Nothing, userId, Nothing)
                         expand.Invoke(Dock(main, "DockPanelPatientRecords"), Nothing)
                         ' DoEvents lets the expand and the list's loading finish before
                         ' visibility and rows are checked.
                         Application.DoEvents()
                         Assert.True(Dock(main, "DockPanelPatientRecords").Visible)
                         Dim grid = Dock(main, "DockPanelPatientRecords").ControlContainer.Controls(0).Controls.OfType(Of DataGridView).Single()
                         Using db As New TorriTixDataContext
                             ' The list is capped at 100 rows. With 250 journals it shows 100;
                             ' with 40 it shows 40.
                             Assert.Equal(Math.Min(100, db.tbl_Journals.Count()), grid.Rows.Count)
                         End Using
                         ' Expanding the customer search panel must hide the patient records
                         ' panel, so only one side panel is open at a time.
                         expand.Invoke(Dock(main, "DockPanelCustomerSearch"), Nothing)
                         Application.DoEvents()
                         Assert.True(Dock(main, "DockPanelCustomerSearch").Visible)
                         Assert.False(Dock(main, "DockPanelPatientRecords").Visible)
                     End Sub)
        Finally
            DeleteUser(userId)
        End Try
    End Sub

    <Fact>
    Public Sub AlertShowsAndItsPositionIsRemembered()
        WithMain(Sub(main)
                     ' Run selects ShowAlert by its five arguments: text, alert type, Nothing, 0
                     ' and an empty string.
                     Run(main, "ShowAlert", "Lab results for Fido", Torritix.Common.Bll.iMDIParent.AlertTypeEnums.ExternalLabMessage, Nothing, 0, "")
                     Dim alerts = CType(Member(main, "AlertControl1"), DevExpress.XtraBars.Alerter.AlertControl)
                     Dim alert = alerts.AlertFormList.Single()
                     Assert.True(alert.Visible)
                     Assert.Contains("Lab results for Fido", alert.Controls.Cast(Of Control).Select(Function(c) c.Text))
                     ' The alert is moved before closing. On close the window must store that
                     ' location in RememberedAlertPosition and set its alert count back to 0.
                     alert.Location = New Drawing.Point(100, 120)
                     alert.Close()
                     Assert.Empty(alerts.AlertFormList)
                     Assert.Equal(New Drawing.Point(100, 120), CType(Member(main, "RememberedAlertPosition"), Drawing.Point))
                     Assert.Equal(0, CInt(Member(main, "m_AlertCounts")))
                 End Sub)
    End Sub

    <Fact>
    Public Sub ReceiptGetsTheLetterHeadAndFooter()
        WithMain(Sub(main)
                     Login.CompleteFormAuthenticationAndSetDepartment(Nothing, 1, Nothing)
                     ' A receipt for bill 1 whose letter head and footer come from department 1's
                     ' layout.
                     Dim receipt As New Torritix.Journal.Bll.ReceiptReportParameter With {.ReportTitle = "Receipt", .DepartmentIdForHeaderFooterLayout = 1}
                     receipt.BillIds.Add(1)
                     Dim layoutId = 0
                     ' With a receipt as the parameter, VarReminder must produce the rich-text
                     ' header report and VarReminderFooter the rich-text footer report.
                     Assert.IsType(Of Torritix.Reporter.VarReportRichTextHeader)(main.MainHandler.GetReport(New Torritix.Common.Bll.PrintReportParameter With {.Report = Torritix.Common.Bll.TorriTixReport.VarReminder, .ReportParameter = receipt}, False, False, layoutId))
                     Assert.IsType(Of Torritix.Reporter.VarReportRichTextFooter)(main.MainHandler.GetReport(New Torritix.Common.Bll.PrintReportParameter With {.Report = Torritix.Common.Bll.TorriTixReport.VarReminderFooter, .ReportParameter = receipt}, False, False, layoutId))
                 End Sub)
    End Sub

    ''' <summary>Gives account export definition 1 active automated settings with these export times (Nothing: keeps its settings), and clicks Reports → Receipt Export.</summary>
    Private Shared Sub ReceiptExport(pMain As Main, pExportTimes As String)
        ' Nothing skips the update and keeps the current settings. An empty string gives active
        ' settings with no ExportTime element.
        If pExportTimes IsNot Nothing Then
            Using db As New TorriTixDataContext
                ' ExecuteCommand turns the {0} and {1} placeholders into SQL parameters.
                ' User.AccountClientId is read here, so a user must be signed in first, as
                ' WithReceiptExports does.
                db.ExecuteCommand("UPDATE tbl_AccountClientAutomatedExportSettings SET col_Settings = {0} WHERE col_AccountClientID = {1} AND col_ExportDefinitionID = 1", "<Settings><ExportActive>Aktiv</ExportActive>" & pExportTimes & "</Settings>", User.AccountClientId)
            End Using
        End If
        Dim ribbon = CType(Member(pMain, "RibbonControl"), DevExpress.XtraBars.Ribbon.RibbonControl)
        ' Finds the ribbon item by its Tag. The shared Equals copes with items whose Tag is
        ' Nothing.
        ribbon.Items.Cast(Of DevExpress.XtraBars.BarItem).First(Function(i) Equals(i.Tag, "ReceiptExportForm")).PerformClick()
        ' The export runs on a BackgroundWorker, so the wait lets the database rows exist before
        ' the test reads them.
        WaitWhileBusy(CType(Member(pMain, "m_ExportWorker"), System.ComponentModel.BackgroundWorker))
    End Sub

    ''' <summary>Pumps messages until the worker has finished, for at most 20 seconds.</summary>
    Private Shared Sub WaitWhileBusy(pWorker As System.ComponentModel.BackgroundWorker)
        ' The 20-second cap keeps a hung worker from blocking the run. When it expires the method
        ' simply returns and the assertions decide.
        Dim until = Date.Now.AddSeconds(20)
        While pWorker.IsBusy AndAlso Date.Now < until
            ' A WinForms BackgroundWorker posts its completion to this thread, and IsBusy clears
            ' only when that post runs. Without pumping, the loop would always run to the cap.
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
    End Sub

    ''' <summary>Runs pAction on a main window signed in to department 1, then removes the receipt exports it made and turns the automated export off again.</summary>
    Private Shared Sub WithReceiptExports(pAction As Action(Of Main))
        WithMain(Sub(main)
                     Login.CompleteFormAuthenticationAndSetDepartment(Nothing, 1, Nothing)
                     Try
                         pAction(main)
                     Finally
                         Using db As New TorriTixDataContext
                             ' Cleanup is broad: it removes every export of definition 1 and every
                             ' accounts export row, and sets every account client's definition 1
                             ' settings to inactive.
                             db.ExecuteCommand("DELETE FROM tbl_Export WHERE col_ExportDefinitionID = 1")
                             db.ExecuteCommand("DELETE FROM tbl_AccountsExport")
                             db.ExecuteCommand("UPDATE tbl_AccountClientAutomatedExportSettings SET col_Settings = '<Settings><ExportActive>Inaktiv</ExportActive></Settings>' WHERE col_ExportDefinitionID = 1")
                         End Using
                     End Try
                 End Sub)
    End Sub

    <Fact>
    Public Sub ReceiptExportKeepsTheBillsAndTheLockDateOncePerDay()
        WithReceiptExports(Sub(main)
                               ' The first call activates export with no time windows and runs it.
                               ' The second keeps those settings and runs again the same day.
                               ' Single below expects one kept export for this client and user, so
                               ' the second run on the same day must not add a row.
                               ReceiptExport(main, "")
                               ReceiptExport(main, Nothing)
                               Using db As New TorriTixDataContext
                                   Dim kept = db.ExecuteQuery(Of String)("SELECT col_ExportedData FROM tbl_Export WHERE col_ExportDefinitionID = 1 AND col_AccountClientID = {0} AND col_UserID = {1}", User.AccountClientId, User.UserId).Single()
                                   Assert.Contains(1, XElement.Parse(kept).Elements().Select(Function(r) CInt(r.Element("col_ID"))))
                               End Using
                               ' The export must also move the accounting lock date to today.
                               Assert.Equal(Date.Today, Lanbetix.Exporter.Factory.Instance.GetExportDefinitionService.GetAccountingLockDate())
                           End Sub)
    End Sub

    <Fact>
    Public Sub ReceiptExportRunsInsideItsExportTimesAndTakesATimeThatDoesNotConvertAsOpen()
        WithReceiptExports(Sub(main)
                               Dim exports = Function()
                                                 Using db As New TorriTixDataContext
                                                     Return db.ExecuteQuery(Of Integer)("SELECT COUNT(*) FROM tbl_Export WHERE col_ExportDefinitionID = 1").Single()
                                                 End Using
                                             End Function
                               ' A window from one to two hours ahead does not contain the current
                               ' time, so no export may be written and the count stays 0.
                               ReceiptExport(main, String.Format("<ExportTime From=""{0:HH:mm}"" To=""{1:HH:mm}""/>", Date.Now.AddHours(1), Date.Now.AddHours(2)))
                               Assert.Equal(0, exports())
                               ' "25:99" is not a valid time of day. Such a window is taken as
                               ' open, so the export runs and the count becomes 1.
                               ReceiptExport(main, "<ExportTime From=""25:99"" To=""02:00""/>")
                               Assert.Equal(1, exports())
                               Assert.Equal(Date.Today, Lanbetix.Exporter.Factory.Instance.GetExportDefinitionService.GetAccountingLockDate())
                           End Sub)
    End Sub

    <Fact>
    Public Sub UnhandledExceptionIsReportedToTheErrorReportService()
        ' Error reports are expected as .txt files in this folder. The count taken first lets the
        ' test see that the send added one.
        Dim folder = "/tmp/torritix-errorreports"
        Dim before = If(IO.Directory.Exists(folder), IO.Directory.GetFiles(folder, "*.txt").Length, 0)
        Dim marker = "Test crash " & Guid.NewGuid().ToString("N")
        WithMain(Sub(main)
                     ' The My.Application object is read through MyProject's Application property
                     ' so its private handler can be called.
                     Dim app = Program.GetType("Torritix.Journal.My.MyProject").GetProperty("Application", All).GetValue(Nothing)
                     Dim crash As Exception
                     ' Throwing and catching gives the exception a stack trace, as a real crash
                     ' would have.
                     Try
                         Throw New ApplicationException(marker)
                     Catch ex As ApplicationException
                         crash = ex
                     End Try
                     Dim seen As New List(Of String)
                     Dim answering = AnswerDialogs("SimpleButtonCancel", seen)
                     Try
                         ' The handler is called directly with ExitApplication False. The timer
                         ' fills in the error report dialog and confirms the message box that
                         ' follows.
                         Run(app, "MyApplication_UnhandledException", app, New Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs(False, crash))
                     Finally
                         answering.Dispose()
                     End Try
                     ' The error report dialog comes first. A later message box must contain
                     ' "received", the acknowledgement of the sent report.
                     Assert.Equal("ErrorReporting", seen.First())
                     Assert.Contains(seen, Function(s) s.Contains("received"))
                 End Sub)
        ' The GUID marker makes the report unique. Single fails if no report file holds it, or
        ' more than one does.
        Dim report = IO.Directory.GetFiles(folder, "*.txt").Select(Function(f) IO.File.ReadAllText(f)).Single(Function(t) t.Contains(marker))
        Assert.Contains("I pressed save", report)
        Assert.True(IO.Directory.GetFiles(folder, "*.txt").Length > before)
    End Sub

    <Fact>
    Public Sub UnfinishedInstallationIsAskedAboutAndReported()
        Dim log = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "TorriTix", "Patches", "PatchInstallation.log")
        Dim marker = "Setup stopped at 40% " & Guid.NewGuid().ToString("N")
        Using key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\TorriTix\Clinic")
            ' These values mark an installation as started from a version equal to the entry
            ' assembly's, the state SetupAutoUpdateComponent asks about.
            key.SetValue("InstallationIsStarted", "True")
            key.SetValue("VersionWhichWasLauncheInstallation", Assembly.GetEntryAssembly().GetName().Version.ToString())
        End Using
        ' Answering from before the window shows: a window left by an earlier test may ask first.
        Dim seen As New List(Of String)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' This timer answers only the installation failure dialog and does
                               ' nothing until one is visible.
                               Dim f = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) TypeOf x Is InstallationFailure AndAlso x.Visible)
                               If f Is Nothing Then Return
                               seen.Add(f.GetType().Name)
                               ' Chooses installation error and types the marker. On close, the
                               ' log must get "Installation failed: " followed by the marker, and
                               ' the registry flag must go back to "False".
                               CType(Member(f, "installationErrorRadioButton"), RadioButton).Checked = True
                               CType(Member(f, "ErrorDescriptionTextBox"), TextBox).Text = marker
                               CType(Member(f, "ButtonClose"), Button).PerformClick()
                           End Sub
        t.Start()
        Try
            WithMain(Sub(main) Run(main, "SetupAutoUpdateComponent"))
        Finally
            t.Dispose()
        End Try
        Assert.Equal({"InstallationFailure"}, seen)
        Assert.Contains("Installation failed: " & marker, IO.File.ReadAllText(log))
        Using key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TorriTix\Clinic")
            Assert.Equal("False", key.GetValue("InstallationIsStarted"))
        End Using
    End Sub

    <Fact>
    Public Sub ClosingSavesTheOpenScreensForTheNextSignInAndStopsTheServices()
        ' The restore-forms setting is process-wide, so it is saved here and put back in the
        ' Finally.
        Dim restore = Torritix.AppConfig.Settings.Clinic.RestoreFormsOnStart
        Dim userId = NewUser()
        Try
            WithMain(Sub(main)
                         Login.CompleteFormAuthenticationAndSetDepartment(Nothing, userId, Nothing)
                         ' Set after sign-in and before closing, so the close saves the open
                         ' screens for the next sign-in.
                         Torritix.AppConfig.Settings.Clinic.RestoreFormsOnStart = True
                         main.MainHandler.OpenSingleInstance(GetType(Torritix.PatientRecord.LabOverviewForm))
                         Assert.NotNull(Member(main, "WebServiceTimer"))
                         ' Closing must sign out, flag the auto updater as shutting down, stop the
                         ' web service timer, and save the open screens by type name plus the
                         ' docking layout as user settings.
                         main.Close()
                         Assert.Equal(0, User.UserId)
                         Assert.True(CType(Member(main, "AutoUpdaterComponent"), Torritix.AutoUpdater.AutoUpdater).IsApplicationShuttingDown)
                         Assert.False(CType(Member(main, "WebServiceTimer"), Timer).Enabled)
                         Using db As New TorriTixDataContext
                             Dim state = db.GetTable(Of tbl_UserSetting)().Single(Function(s) s.col_UserID = userId AndAlso s.col_Key = "ApplicationState").col_Value
                             Assert.Contains("Torritix.PatientRecord.LabOverviewForm", state.ToString())
                             Assert.True(db.GetTable(Of tbl_UserSetting)().Any(Function(s) s.col_UserID = userId AndAlso s.col_Key = "Docking:Torritix.Journal.Main"))
                         End Using
                     End Sub)
            ' The next sign-in opens the saved screen again.
            WithMain(Sub(main)
                         ' A new window signed in as the same user, with restore still on, must
                         ' reopen the saved screen exactly once.
                         Login.CompleteFormAuthenticationAndSetDepartment(Nothing, userId, Nothing)
                         Assert.Single(main.MdiChildren.OfType(Of Torritix.PatientRecord.LabOverviewForm))
                     End Sub)
        Finally
            Torritix.AppConfig.Settings.Clinic.RestoreFormsOnStart = restore
            DeleteUser(userId)
        End Try
    End Sub

    <Fact>
    Public Sub FileCloseWithScreensOpenEndsTheMainWindowAndItsMessageLoop()
        Dim userId = NewUser()
        ' My.Forms is captured here so the default Main that the program recreates can be cleared
        ' inside the test.
        Dim forms = Program.GetType("Torritix.Journal.My.MyProject").GetProperty("Forms", All).GetValue(Nothing)
        Try
            WithMain(Sub(main)
                         Login.CompleteFormAuthenticationAndSetDepartment(Nothing, userId, Nothing)
                         main.MainHandler.OpenSingleInstance(GetType(Torritix.Customers.CustomerForm))
                         ' Clicked from the window's message loop, as the program runs it (Application.Run); the loop must end
                         ' with the window (after 10 s the test ends it itself).
                         Dim context As New ApplicationContext(main)
                         Dim ticks = 0
                         Dim t As New Timer With {.Interval = 100}
                         AddHandler t.Tick, Sub()
                                                ticks += 1
                                                ' The first tick clicks Close. At tick 100, about 10
                                                ' seconds at 100 ms, the test detaches the form and
                                                ' ends the loop itself. InRange 1 to 99 then fails,
                                                ' so only an end caused by the window counts.
                                                If ticks = 1 Then CType(Member(main, "BarButtonItemClose"), DevExpress.XtraBars.BarItem).PerformClick()
                                                If ticks = 100 Then context.MainForm = Nothing : context.ExitThread()
                                            End Sub
                         t.Start()
                         Application.Run(context)
                         t.Dispose()
                         Assert.InRange(ticks, 1, 99)
                         Assert.Equal(0, User.UserId)
                         Assert.True(main.IsDisposed)
                         ' A requery the click's message pump ran after the close made the default window anew: drop it.
                         forms.GetType().GetProperty("Main", All).SetValue(forms, Nothing)
                     End Sub)
        Finally
            DeleteUser(userId)
        End Try
    End Sub

    <Fact>
    Public Sub ViewOnlyScreenWritesNothingUntilItsRightIsFull()
        ' The number of role names, counted before and after to show that nothing was written.
        Dim roles = Function()
                        Using db As New TorriTixDataContext
                            Return db.tbl_UserRoleNames.Count()
                        End Using
                    End Function
        Dim before = roles()
        Dim seen As New List(Of String)
        Dim answering = AnswerDialogs("SimpleButtonCancel", seen)
        Try
            WithMain(Sub(main)
                         ' Reception (user) only reads the users' group, which holds Roles And Access.
                         Login.CompleteFormAuthenticationAndSetDepartment(Nothing, 2, Nothing)
                         Dim form = main.MainHandler.OpenSingleInstance(GetType(Torritix.Security.UI.UserRoleAccessControlForm))
                         Dim command = Function(pName As String) CType(Member(form, pName), DevExpress.XtraBars.BarItem)
                         ' New and then Save with view-only rights must leave the role count
                         ' unchanged.
                         command("BarButtonItemNew").PerformClick()
                         command("BarButtonItemSave").PerformClick()
                         Assert.Equal(before, roles())
                         Assert.False(CType(Member(form, "LookUpEditUserRoleName"), DevExpress.XtraEditors.BaseEdit).Properties.ReadOnly)
                         ' Switching the session to user 1 while the screen is open must give it
                         ' full access and enable New without reopening it.
                         Login.CompleteFormAuthenticationAndSetDepartment(Nothing, 1, Nothing)
                         Assert.Equal(Authorization.FormAccessEnum.FullAccess, main.MainHandler.GetFormAccessRights(form, ""))
                         Assert.True(command("BarButtonItemNew").Enabled)
                     End Sub)
        Finally
            answering.Dispose()
            Using db As New TorriTixDataContext
                ' The name a new role has until one is typed.
                db.ExecuteCommand("DELETE FROM tbl_UserRoleName WHERE col_UserRoleName = {0}", "[" & Torritix.Common.Resources.StringsRes.Role & "]")
            End Using
        End Try
    End Sub

    <Fact>
    Public Sub TestModeSettingTakesTheTestConnectionsAtStart()
        ' The current connection strings, each extended with an application name, so the
        ' assertions can tell the test-mode strings apart.
        Dim clinic = Torritix.AppConfig.Database.GetClinicConnectionString()
        Dim binaries = Torritix.AppConfig.Database.LoadBinariesConnectionString()
        Using key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\TorriTix\Clinic")
            key.SetValue("TestModeLanbetixClinic ConnectionString", clinic & ";Application Name=TestMode20")
            key.SetValue("TestModeLanbetixBinaries ConnectionString", binaries & ";Application Name=TestMode20")
        End Using
        WithMain(Sub(main)
                     Try
                         Torritix.AppConfig.Settings.Application.TestMode = True
                         ' With TestMode on, SetConnection is expected to copy the registry
                         ' test-mode strings into the program's settings.
                         Run(main, "SetConnection")
                         ' MySettings.Default is indexed by setting name to read each connection
                         ' string.
                         Dim settings = CType(Program.GetType("Torritix.Journal.My.MySettings").GetProperty("Default", All).GetValue(Nothing), Configuration.ApplicationSettingsBase)
                         Assert.Contains("TestMode20", CStr(settings("TorriTix_ClinicConnectionString")))
                         Assert.Contains("TestMode20", CStr(settings("TorriTix_BinariesConnectionString")))
                     Finally
                         Torritix.AppConfig.Settings.Application.TestMode = False
                         Using key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\TorriTix\Clinic")
                             key.DeleteValue("TestModeLanbetixClinic ConnectionString", False)
                             key.DeleteValue("TestModeLanbetixBinaries ConnectionString", False)
                         End Using
                         ' Back to the full-mode connections, as a start without the setting takes them.
                         Run(main, "SetConnection")
                     End Try
                 End Sub)
    End Sub

    <Fact>
    Public Sub TestModeConnectionEditorOpensOnTheDefaultTestString()
        Dim shown As New List(Of String)
        Dim answer As New Timer With {.Interval = 100}
        AddHandler answer.Tick, Sub()
                                    For Each f In Application.OpenForms.OfType(Of ConnectionDevExForm)().Where(Function(x) x.Visible).ToList()
                                        shown.Add(CType(Member(f, "m_Server"), TextBox).Text & " / " & CType(Member(f, "m_Database"), TextBox).Text)
                                        f.DialogResult = DialogResult.Cancel
                                    Next
                                End Sub
        ' The test connection the program stores when none is (SetTestConnection, which would also use it).
        Dim defaultString = GetType(ConfigureConnections).GetMethod("GetDefaultTestModeConnectionString", All).Invoke(Nothing, {Torritix.AppConfig.Enums.DatabaseEnum.Clinic})
        Using key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\TorriTix\Clinic")
            key.SetValue("TestModeLanbetixClinic ConnectionString", defaultString)
        End Using
        Try
            answer.Start()
            Using f As New TestModeConnectionForm
                f.Show()
                ' The button handler is called with Nothing sender and args. It opens the
                ' connection editor on the stored string, and the timer records the server and
                ' database shown, then cancels.
                Run(f, "ClinicConnectionStringRepositoryItemButtonEdit_ButtonClick", Nothing, Nothing)
            End Using
            ' The editor must show the server and database held in the default test string.
            Assert.Equal({"dbserver.example / Lanbetix Clinic"}, shown)
        Finally
            answer.Dispose()
            ' A requery an earlier window's timer ran in the dialog's message loop made the default window anew: drop it.
            Dim forms = Program.GetType("Torritix.Journal.My.MyProject").GetProperty("Forms", All).GetValue(Nothing)
            forms.GetType().GetProperty("Main", All).SetValue(forms, Nothing)
            Using key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\TorriTix\Clinic")
                key.DeleteValue("TestModeLanbetixClinic ConnectionString", False)
            End Using
        End Try
    End Sub

    <Fact>
    Public Sub LayoutsMenuScreenFocusAndPickedPatientRecordReachTheirHandlers()
        Dim userId = NewUser()
        Try
            WithMain(Sub(main)
                         Login.CompleteFormAuthenticationAndSetDepartment(Nothing, userId, Nothing)
                         ' The pointer off the screens' area: a move over it hides the panels (MDI_MouseMove).
                         Cursor.Position = main.PointToScreen(Drawing.Point.Empty)
                         ' The lab screen opens first and the address screen second, which leaves
                         ' the address screen active.
                         Dim lab = main.MainHandler.OpenSingleInstance(GetType(Torritix.PatientRecord.LabOverviewForm))
                         main.MainHandler.OpenSingleInstance(GetType(Torritix.Customers.AddressForm))
                         Application.DoEvents()
                         Dim expand = GetType(DevExpress.XtraBars.Docking.DockPanel).GetMethod("Expand", All)
                         expand.Invoke(Dock(main, "DockPanelBills"), Nothing)
                         Application.DoEvents()
                         Assert.True(Dock(main, "DockPanelBills").Visible)
                         ' Activating another screen must collapse the expanded bills panel.
                         lab.Activate()
                         Application.DoEvents()
                         Assert.False(Dock(main, "DockPanelBills").Visible)

                         Dim ribbon = CType(Member(main, "RibbonControl"), DevExpress.XtraBars.Ribbon.RibbonControl)
                         ' The Layouts container in the ribbon toolbar is shown through a
                         ' ToolStrip drop-down whose text contains its caption.
                         Dim layouts = ribbon.Toolbar.ItemLinks.Cast(Of DevExpress.XtraBars.BarItemLink).Single(Function(l) l.Item.Name = "BarLinkContainerItemLayouts")
                         Dim button = JournalTests.Descendants(ribbon).OfType(Of ToolStrip).SelectMany(Function(t) t.Items.OfType(Of ToolStripDropDownItem)).First(Function(i) i.Text.Contains(layouts.Item.Caption))
                         ' Opening and closing the drop-down triggers its filling. The save-layout
                         ' item's caption must then end with the active screen's title.
                         button.ShowDropDown()
                         button.HideDropDown()
                         Assert.EndsWith(main.ActiveMdiChild.Text, CType(Member(main, "BarButtonItemSaveCustomLayout"), DevExpress.XtraBars.BarItem).Caption)

                         expand.Invoke(Dock(main, "DockPanelPatientRecords"), Nothing)
                         Application.DoEvents()
                         Dim grid = Dock(main, "DockPanelPatientRecords").ControlContainer.Controls(0).Controls.OfType(Of DataGridView).Single()
                         ' OnCellDoubleClick is protected, so it is invoked by reflection on row
                         ' 0, column 0. Picking a record must select the Medical ribbon page and
                         ' hide the panel.
                         GetType(DataGridView).GetMethod("OnCellDoubleClick", All).Invoke(grid, {New DataGridViewCellEventArgs(0, 0)})
                         Application.DoEvents()
                         Assert.Same(Member(main, "RibbonPageMedical"), main.Ribbon.SelectedPage)
                         Assert.False(Dock(main, "DockPanelPatientRecords").Visible)
                     End Sub)
        Finally
            DeleteUser(userId)
        End Try
    End Sub

    <Fact>
    Public Sub ServiceCheckWithoutAClinicLeavesTheNextCheckFreeToRun()
        WithMain(Sub(main)
                     ' Nobody signed in, so no clinic: the check's worker cancels itself.
                     Run(main, "RunBackgroundServiceCheck", main, EventArgs.Empty)
                     WaitWhileBusy(CType(Member(main, "BackgroundWorkerMain"), System.ComponentModel.BackgroundWorker))
                     ' The activity item stays hidden. The worker is no longer busy, so the next
                     ' check can start.
                     Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Never, CType(Member(main, "BarStaticItemWebServiceActivity"), DevExpress.XtraBars.BarItem).Visibility)
                 End Sub)
    End Sub

    <Fact>
    Public Sub ScreenOfAFormOutsideBaseFormIsNotShownWithoutAccess()
        Dim seen As New List(Of String)
        Dim answering = AnswerDialogs("SimpleButtonCancel", seen)
        Try
            WithMain(Sub(main)
                         ' Reception (user) has no group with a plain form: the enterprise default, no access.
                         Login.CompleteFormAuthenticationAndSetDepartment(Nothing, 2, Nothing)
                         ' The CType(Nothing, Form) argument picks the three-parameter overload by
                         ' type. Both overloads must return Nothing for a plain Form, and no such
                         ' child may be opened.
                         Assert.Null(main.MainHandler.OpenSingleInstance(GetType(Form), Nothing, CType(Nothing, Form)))
                         Assert.Null(main.MainHandler.OpenSingleInstance(GetType(Form)))
                         Assert.Empty(main.MdiChildren.Where(Function(f) f.GetType() Is GetType(Form)))
                     End Sub)
        Finally
            answering.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub TestModeConnectionEditorOfAnEmptyListChangesNothing()
        Dim answer As New Timer With {.Interval = 100}
        AddHandler answer.Tick, Sub()
                                    For Each f In Application.OpenForms.OfType(Of ConnectionDevExForm)().Where(Function(x) x.Visible).ToList()
                                        f.DialogResult = DialogResult.OK
                                    Next
                                End Sub
        Try
            answer.Start()
            Using f As New TestModeConnectionForm
                f.Show()
                ' No test connection is stored: the "..." pressed is that of the new-item row, with no current row.
                Assert.Equal(0, CType(Member(f, "bsClinic"), BindingSource).Count + CType(Member(f, "bsBinaries"), BindingSource).Count)
                ' Both buttons are pressed with no current row, and the editor dialogs are
                ' answered OK. The test requires that neither call throws.
                Run(f, "ClinicConnectionStringRepositoryItemButtonEdit_ButtonClick", Nothing, Nothing)
                Run(f, "BinariesConnectionStringRepositoryItemButtonEdit_ButtonClick", Nothing, Nothing)
            End Using
        Finally
            answer.Dispose()
            Dim forms = Program.GetType("Torritix.Journal.My.MyProject").GetProperty("Forms", All).GetValue(Nothing)
            ' Any default Main window recreated during the dialog loops is dropped, as in the
            ' other editor test.
            forms.GetType().GetProperty("Main", All).SetValue(forms, Nothing)
        End Try
    End Sub

End Class
