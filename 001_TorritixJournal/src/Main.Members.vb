Imports System.Threading
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports Torritix.AppConfig
Imports Torritix.Common.Bll
Imports Torritix.Common.DevTypes
Imports Torritix.Security

Partial Public Class Main
    Implements IMainForm

    Private systemShutdown As Boolean

    Public ReadOnly Property IsSegmentationDesignMode As Boolean
        Get
            Return mIsSegmentationDesignMode
        End Get
    End Property

#Region "Wait form"

    ''' <summary>
    ''' Counterpart of HideWaitForm: each call adds one pending wait, shows the wait cursor and
    ''' the status-bar marquee, and the wait screen when the clinic asks for it.
    ''' </summary>
    Public Sub ShowWaitForm(pOwner As Form) Implements IMainForm.ShowWaitForm
        ' Calls from any thread not named "MainGUI" return here without counting a wait, so the UI
        ' thread must carry that name for the cursor, marquee and wait screen to appear at all.
        If Thread.CurrentThread.Name <> "MainGUI" Then Return
        m_WaitFormCount += 1
        Cursor = Cursors.WaitCursor
        If pOwner IsNot Nothing Then pOwner.Cursor = Cursors.WaitCursor
        BarEditItemMarquee.Visibility = BarItemVisibility.Always
        ' The clinic's LoadWaitMessage setting is read again on every call, so a change to it
        ' takes effect with the next wait rather than at startup.
        WaitFormType = CType(Settings.Clinic.LoadWaitMessage, Enums.LoadWaitMessageType)
        ' The splash screen opens only when none is showing yet, so nested waits share one wait
        ' screen instead of opening another each time.
        If WaitFormType.Value = Enums.LoadWaitMessageType.WaitForm AndAlso DevExpress.XtraSplashScreen.SplashScreenManager.Default Is Nothing Then
            DevExpress.XtraSplashScreen.SplashScreenManager.ShowForm(GetType(SplashScreen1), False, False)
        End If
        ' DoEvents lets the wait cursor, marquee and splash paint before the caller's long work
        ' blocks the UI thread.
        Application.DoEvents()
    End Sub

#End Region

#Region "Start"

    ''' <summary>Version, connection and mode in the status bar.</summary>
    Public Sub DisplayVersionData()
        BarStaticItemVersion.Caption = My.Application.Info.Version.ToString()
        ' The builder parses the configured connection string: "Data Source=SRV1;Initial
        ' Catalog=Clinic" gives the caption "SRV1 / Clinic".
        Dim builder As New SqlClient.SqlConnectionStringBuilder(My.Settings.TorriTix_ClinicConnectionString)
        BarStaticItemConnection.Caption = builder.DataSource & " / " & builder.InitialCatalog
        ' Its caption is in Main.resx; no designer line applies it. Given in test mode only: signing in shows the
        ' ApplicationMode item in either mode.
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(Main))
        If Settings.TestMode Then resources.ApplyResources(BarStaticItemTestMode, BarStaticItemTestMode.Name)
        BarStaticItemTestMode.Visibility = If(Settings.TestMode, BarItemVisibility.Always, BarItemVisibility.Never)
        ' The null-conditional call sends nothing when no splash screen is up, so this can run
        ' after startup too.
        DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SendCommand(SplashScreen1.SplashScreenCommand.UpdateVersion, My.Application.Info.Version.ToString())
    End Sub

    ''' <summary>
    ''' The business rules come from the clinic database; the enterprise and clinic settings decide
    ''' which ribbon items show and how the ribbon looks.
    ''' </summary>
    Private Sub ImplementRulesAndSettings()
        ' Only the provider delegate is assigned here; the rule sets fetch their rules through
        ' DataCache.GetBusinessRules whenever they ask for them.
        Torritix.Business.Rules.RuleSets.RuleSetProvider = AddressOf Torritix.Data.DataCache.GetBusinessRules
        If Not Settings.EnterpriseDataDeserialized Then Settings.Enterprise.DeserializeSettings(True)
        BarButtonItemSpeedLogins.Visibility = If(Settings.Enterprise.IsUsingSpeedLogin, BarItemVisibility.Always, BarItemVisibility.Never)
        ' Both conditions must hold: an alliance administrator outside test mode does not see the
        ' segmentation group.
        RibbonPageGroupSegmentation.Visible = User.IsAllianceAdministrator AndAlso Settings.TestMode
        ' Raised last, so listeners find the rule provider and the enterprise settings already in
        ' place.
        RaiseEvent BusinessRulesWereUpdated(Me, EventArgs.Empty)
    End Sub

    ''' <summary>The user's preferred skin is applied; the skin menu offers the skin gallery.</summary>
    Private Sub InitiateSkinningMenu()
        ' With no layouts loaded the current skin stays as it is.
        If User.Layouts IsNot Nothing Then User.Layouts.LoadPreferredSkin()
        ' Clearing first means repeated calls leave exactly one gallery link in the skin menu.
        SkinsLink.ClearLinks()
        SkinsLink.AddItem(BarButtonItemGallery)
    End Sub

#End Region

#Region "Licence"

    ''' <summary>What the program mode does not cover is hidden: the segmentation designers outside enterprise server mode.</summary>
    Private Sub HideUnlicencedFeaturesAndMenuItems()
        ' Ribbon items carry the name of the form they open in their Tag; this list collects the
        ' names to hide.
        Dim unlicensed As New List(Of String)
        Select Case Licensing.License.ProgramModus
            ' The empty case is deliberate: full and enterprise server modes hide nothing.
            Case ProgramModus.Unrestricted, ProgramModus.EnterpriseServer
            Case ProgramModus.EnterpriseReadOnly, ProgramModus.EnterpriseCashierProxy, ProgramModus.EnterpriseSchedulerOnly
                unlicensed.AddRange({"LicenseRestrictionDesignerForm", "LicensePackageDesignerForm", "LicenseShoppingForm"})
            Case Else
                unlicensed.AddRange({"LicenseRestrictionDesignerForm", "LicensePackageDesignerForm"})
        End Select
        ' Only visibility changes, and only for items whose string tag is listed; items with other
        ' or no tags keep their state.
        For Each bi As BarItem In RibbonControl.Items
            If TypeOf bi.Tag Is String AndAlso unlicensed.Contains(CStr(bi.Tag)) Then
                bi.Visibility = BarItemVisibility.Never
            End If
        Next
    End Sub

#End Region

#Region "Menu visibility"

    ''' <summary>
    ''' Every ribbon item outside the status bar is shown and enabled, then the licence, company
    ''' link and speed login rules are applied again so they win over the blanket unhide.
    ''' </summary>
    Private Sub UnhideAllMenuItems()
        Try
            RibbonControl.SuspendLayout()
            ' The status-bar items are copied to a list first; their visibility reports state such
            ' as connections or indexing and must not be forced on.
            Dim statusItems = RibbonStatusBar.ItemLinks.Cast(Of BarItemLink)().Select(Function(l) l.Item).ToList()
            For Each bi As BarItem In RibbonControl.Items
                If statusItems.Contains(bi) Then Continue For
                bi.Visibility = BarItemVisibility.Always
                bi.Enabled = True
            Next
            HideEmptyMenuGroups(False)
            BarButtonItemShowAll.Down = True
            BarButtonItemDisableNonAccessItems.Down = False
            BarButtonItemAccessibleItemsOnly.Down = False
            ' These calls must follow the loop; run before it, the loop would make unlicensed
            ' items visible again.
            HideUnlicencedFeaturesAndMenuItems()
            HideShowCompanyLink()
            SetSpeedLoginVisibility()
        Finally
            RibbonControl.ResumeLayout()
        End Try
    End Sub

    ''' <summary>The company's web link shows only while someone is signed in.</summary>
    Private Sub HideShowCompanyLink()
        BarButtonItemTorriTix.Visibility = If(User.UserId <> 0, BarItemVisibility.Always, BarItemVisibility.Never)
    End Sub

    Private Sub SetSpeedLoginVisibility()
        BarButtonItemSpeedLogins.Visibility = If(Settings.Enterprise.IsUsingSpeedLogin, BarItemVisibility.Always, BarItemVisibility.Never)
    End Sub

    Private Sub CatchClickedRibbonItem(pItem As BarItem)
        ' The clicked item is reported as "Ribbon|name|caption", for example
        ' "Ribbon|BarButtonItemGallery|Skins".
        If IsSegmentationDesignMode Then ShowFormName("Ribbon|" & pItem.Name & "|" & pItem.Caption)
    End Sub

    Private Sub CatchClickedDockPanel(pPanel As DevExpress.XtraBars.Docking.DockPanel)
        If IsSegmentationDesignMode AndAlso pPanel IsNot Nothing Then ShowFormName("Dock|" & pPanel.Name & "|" & pPanel.Text)
    End Sub

#End Region

#Region "Session"

    ''' <summary>The login item, the side panels, the title and the items the user may use follow the sign-in state.</summary>
    Public Sub ChangeLoginStatusInMain(pLoggedIn As Boolean)
        ' The designer's caption is captured on the first call, before it is replaced by Logout,
        ' so signing out can put it back.
        If m_LogInCaption Is Nothing Then m_LogInCaption = BarButtonItemLoginLogOut.Caption
        BarButtonItemLoginLogOut.Caption = If(pLoggedIn, Torritix.Common.Resources.StringsRes.Logout, m_LogInCaption)
        For Each panel As DevExpress.XtraBars.Docking.DockPanel In DockManager1.Panels
            panel.Enabled = pLoggedIn
        Next
        Text = My.Application.Info.ProductName & If(pLoggedIn, " - " & User.UserName & " (" & User.DepartmentName & ")", "")
        If pLoggedIn Then
            For Each panel As DevExpress.XtraBars.Docking.DockPanel In DockManager1.Panels
                ' On sign-in, panels that were hidden come back as auto-hide tabs rather than
                ' fully docked.
                If panel.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden Then panel.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
            Next
            EnableBarItemsAccessibleToUser()
            LoadUserSettings()
            ' The idle limit and a fresh activity time are read before the timer starts, so its
            ' first tick already judges this user.
            ReadLogoutInactiveTime()
            TimerAutoLogout.Start()
            ' The service monitor starts only when there is no timer or it is stopped, so repeated
            ' sign-ins do not start a second one.
            If WebServiceTimer Is Nothing OrElse Not WebServiceTimer.Enabled Then RunServiceMonitor()
        Else
            TimerAutoLogout.Stop()
            StopServiceMonitor()
            m_MainHandler_HideWebServiceActivity()
        End If
    End Sub

    Private m_LogInCaption As String

    Public Sub SetOyatelCredentials()
        o_authorize = New Communication.Oyatel.Authorize
    End Sub

    ''' <summary>Closes the modal dialogs still open over the main window.</summary>
    Public Sub CloseOpenSystemDialogs()
        ' The open forms are copied first because closing a form changes Application.OpenForms
        ' during the loop.
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            If f IsNot Me AndAlso f.Modal Then f.Close()
        Next
    End Sub

    Public Sub RaiseClearCachedPrices()
        RaiseEvent CachedPricesCleared(Me, EventArgs.Empty)
    End Sub

    Private Sub QuickLogin(pAccount As Torritix.Data.tbl_UserAccountClient)
        ' An existing session is signed out first, so the quick login replaces it.
        If User.UserId <> 0 Then MainHandler.LogOut(True)
        Dim department As New Torritix.Security.Authentication.Login.AccountClientDepartments With {.AccountClientId = pAccount.col_AccountClientID, .DepartmentId = pAccount.col_DepartmentID}
        Torritix.Security.Authentication.Login.CompleteFormAuthenticationAndSetDepartment(Me, pAccount.col_RefUserID, department)
    End Sub

#End Region

#Region "Alerts"

    ''' <summary>
    ''' A small window in the alert corner; a click opens pFormType (at pRecordId when given).
    ''' </summary>
    Private Sub ShowAlert(pMessage As String, pType As iMDIParent.AlertTypeEnums, pFormType As Type, pRecordId As Integer, pTag As Object)
        ' Alerts may be raised from worker threads; the call is re-run on the UI thread and this
        ' one returns, so the rest runs only on the UI thread.
        If InvokeRequired Then
            Invoke(New Action(Sub() ShowAlert(pMessage, pType, pFormType, pRecordId, pTag)))
            Return
        End If
        ' The count goes down again when an alert window closes.
        m_AlertCounts += 1
        ' The tuple becomes the alert's tag that the click handler reads: a record id of 0 opens
        ' the form as a single instance, any other id opens that record.
        AlertControl1.Show(Me, pType.ToString(), pMessage, String.Empty, Nothing, Tuple.Create(pFormType, pRecordId, pTag))
        mAlertForm = AlertControl1.AlertFormList.Last()
        ' An empty point means no alert has closed yet, so the control's own placement is kept.
        If Not RememberedAlertPosition.IsEmpty Then mAlertForm.Location = RememberedAlertPosition
    End Sub

#End Region

#Region "Help, language, restart"

    Private Sub ShowHelp(pFormName As String)
        ' Access control is skipped for help; when no form comes back, nothing is bound.
        Dim help = CType(MainHandler.OpenMdiChildInMain(GetType(HelpForm), pSkipAccessControl:=True), HelpForm)
        If help IsNot Nothing Then help.BindTreeview(ProductName, My.Application.Info.Version.ToString(), My.Application.UICulture.TwoLetterISOLanguageName, pFormName)
    End Sub

    ''' <summary>Asks for one line of text; Nothing when cancelled.</summary>
    Private Function ShowInputMask(pCaption As String) As String
        Using f As New Form With {.Text = pCaption, .FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterParent, .ClientSize = New Size(280, 64), .MinimizeBox = False, .MaximizeBox = False}
            ' The check ignores case, so a caption such as "Enter password" masks the input.
            Dim box As New TextBox With {.Dock = DockStyle.Top, .UseSystemPasswordChar = pCaption.IndexOf("Password", StringComparison.OrdinalIgnoreCase) >= 0}
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
            f.Controls.AddRange(New Control() {ok, box})
            f.AcceptButton = ok
            ' Enter presses OK through AcceptButton; closing the window any other way returns
            ' Nothing.
            Return If(f.ShowDialog(Me) = DialogResult.OK, box.Text, Nothing)
        End Using
    End Function

    Private Sub LanguageSelect_Click(sender As Object, e As ItemClickEventArgs)
        Dim code = CType(e.Item.Tag, Torritix.AppConfig.UICulture).LanguageCode
        ' The choice is stored for the user only while someone is signed in; before sign-in only
        ' the interface changes.
        If User.UserId <> 0 Then User.UserLanguageCode = code
        ChangeLanguage(code)
        ' The caption shows the parent culture's native name, so nb-NO is shown under its neutral
        ' culture "nb".
        BarLinkContainerItemLanguages.Caption = Globalization.CultureInfo.CurrentUICulture.Parent.NativeName
    End Sub

    ''' <summary>
    ''' The new UI culture applies to windows opened from now on; the ribbon is re-read from Main.resx, except the captions
    ''' the program has set since (the session's state: the sign-in item, the web service activity, the active window).
    ''' </summary>
    Private Sub ChangeLanguage(pLanguageCode As String)
        ' The code "no" is mapped to nb-NO; every other code passes unchanged, so "de" stays "de".
        Dim culture = Globalization.CultureInfo.GetCultureInfo(If(pLanguageCode = "no", "nb-NO", pLanguageCode))
        ' The previous culture is kept to find the caption the designer gave each item in the old
        ' language.
        Dim previous = Thread.CurrentThread.CurrentUICulture
        Thread.CurrentThread.CurrentUICulture = culture
        My.Application.ChangeUICulture(culture.Name)
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(Main))
        For Each bi As BarItem In RibbonControl.Items
            ' Items without a name have no resource keys to apply.
            If String.IsNullOrEmpty(bi.Name) Then Continue For
            Dim shown = bi.Caption
            Dim designed = resources.GetString(bi.Name & ".Caption", previous)
            resources.ApplyResources(bi, bi.Name, culture)
            ' A caption that differed from its designed text had been set by the program, so it is
            ' restored after the resources overwrite it: a shown "Logout" against a designed login
            ' caption stays "Logout".
            If designed IsNot Nothing AndAlso shown <> designed Then bi.Caption = shown
        Next
    End Sub

    Private Sub RestartLanbetix()
        Application.Exit()
        ' A new instance of the same executable is started after the exit request.
        Process.Start(Application.ExecutablePath)
    End Sub

    Private Sub RestartSanimalis()
        RestartLanbetix()
    End Sub

#End Region

#Region "Other windows and services"

    ''' <summary>
    ''' Shadows is not an override: a call through a Form-typed reference runs only the base method,
    ''' without the extra Activate.
    ''' </summary>
    Public Shadows Sub ActivateMdiChild(pForm As Form)
        MyBase.ActivateMdiChild(pForm)
        pForm.Activate()
    End Sub

    ''' <summary>Culture of the calling (worker) thread: the user's language.</summary>
    Private Shared Sub SetThreadCulture(pLanguageCode As String)
        ' An empty or missing code leaves the thread's cultures unchanged.
        If String.IsNullOrEmpty(pLanguageCode) Then Return
        Dim culture = Globalization.CultureInfo.GetCultureInfo(If(pLanguageCode = "no", "nb-NO", pLanguageCode))
        ' Unlike ChangeLanguage, this sets the formatting culture as well as the UI culture.
        Thread.CurrentThread.CurrentCulture = culture
        Thread.CurrentThread.CurrentUICulture = culture
    End Sub

    ''' <summary>The clinic's own knowledge base, opened as its screen.</summary>
    Private Sub OpenCustomKnowledgeBase()
        Dim form = MainHandler.OpenSingleInstance(GetType(KnowledgeBaseForm))
        ' Nothing means no form was opened; otherwise the title gets " - " and the enterprise's
        ' licence package.
        If form IsNot Nothing Then form.Text &= " - " & Settings.Enterprise.LicensePackage
    End Sub

    Private Sub OpenTelemedicineBrowserForm()
        MainHandler.OpenSingleInstance(GetType(TelemedicineBrowserForm), "RibbonPageGroupMedicalDHP")
    End Sub

    ''' <summary>The receipt export runs as the export background worker.</summary>
    Private Sub StartExporterService()
        ' The worker is created and wired once, on first use; later calls reuse it.
        If m_ExportWorker Is Nothing Then
            m_ExportWorker = New System.ComponentModel.BackgroundWorker
            AddHandler m_ExportWorker.DoWork, AddressOf BackgroundWorkerExport_DoWork
            AddHandler m_ExportWorker.RunWorkerCompleted, AddressOf BackgroundWorkerExport_RunWorkerCompleted
        End If
        ' A call while an export is still running is ignored, since RunWorkerAsync refuses to
        ' start a busy worker.
        If Not m_ExportWorker.IsBusy Then m_ExportWorker.RunWorkerAsync()
    End Sub

    Private m_ExportWorker As System.ComponentModel.BackgroundWorker

    Private Sub CheckOyatelConnectionStatus()
        ' Connected means an authorization object exists and holds a non-empty access token.
        Dim connected = o_authorize IsNot Nothing AndAlso Not String.IsNullOrEmpty(o_authorize.access_token)
        ' BeginInvoke posts the change to the UI thread without waiting, so this can be called
        ' from a worker thread.
        BeginInvoke(New Action(Sub() BarStaticItemOyatel.Visibility = If(connected, BarItemVisibility.Always, BarItemVisibility.Never)))
    End Sub

    Private Sub CheckZissonConnectionStatus()
        Dim connected = z_connect IsNot Nothing AndAlso Not String.IsNullOrEmpty(z_connect.ConnectedUser)
        BeginInvoke(New Action(Sub() BarStaticItemZisson.Visibility = If(connected, BarItemVisibility.Always, BarItemVisibility.Never)))
    End Sub

    ''' <summary>Index statistics are refreshed in the background while the status bar says so.</summary>
    Private Sub CallBackgroundReindex()
        ' The request flag is cleared before the work starts.
        m_StartReindexing = False
        BarStaticItemIndexing.Visibility = BarItemVisibility.Always
        ' The continuation runs whether the download succeeded or failed, so the indexing item is
        ' hidden either way, on the UI thread.
        Tasks.Task.Run(Sub() Torritix.Utility.Sql.Utility.DownloadIndexUpdates()).
            ContinueWith(Sub(t) BeginInvoke(New Action(Sub() BarStaticItemIndexing.Visibility = BarItemVisibility.Never)))
    End Sub

#End Region

#Region "IMessageFilter"

    ''' <summary>Any key or mouse input counts as activity for the automatic sign-out.</summary>
    Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        ' Only key presses, left clicks and wheel turns count; mouse moves and right clicks do not
        ' reset the idle time.
        Const WM_KEYDOWN As Integer = &H100
        Const WM_LBUTTONDOWN As Integer = &H201
        Const WM_MOUSEWHEEL As Integer = &H20A
        If m.Msg = WM_KEYDOWN OrElse m.Msg = WM_LBUTTONDOWN OrElse m.Msg = WM_MOUSEWHEEL Then m_LastUserActivity = Date.Now
        ' Returning False passes every message on to its control; the filter only observes.
        Return False
    End Function

    ''' <summary>
    ''' Starting at construction time means idle time counts from program start until a sign-in or
    ''' the warning resets it.
    ''' </summary>
    Private m_LastUserActivity As Date = Date.Now

#End Region

End Class
